' Stand-in for the COM Scripting Runtime's Scripting.Dictionary (scrrun.dll). CreateObject finds it by
' its full name. Keys and Items come back as object arrays that pair by index, in the order added.
Namespace Scripting

    Public Class Dictionary
        Private ReadOnly m_keys As New ArrayList
        Private ReadOnly m_items As New ArrayList

        Public ReadOnly Property Count() As Integer
            Get
                Return m_keys.Count
            End Get
        End Property

        ''' <summary>Adding a key that is already there throws, as the COM dictionary does.</summary>
        Public Sub Add(ByVal Key As Object, ByVal Item As Object)
            If m_keys.Contains(Key) Then Throw New ArgumentException("This key is already associated with an element of this collection")
            m_keys.Add(Key)
            m_items.Add(Item)
        End Sub

        Public Function Keys() As Object()
            Return m_keys.ToArray()
        End Function

        Public Function Items() As Object()
            Return m_items.ToArray()
        End Function
    End Class

End Namespace
