' Stand-in for the Chilkat .NET library (ChilkatDotNet.dll): Chilkat.Xml, Chilkat.Zip, ZipEntry and
' the zip event arguments. Declarations only, so that the build lands; the Chilkat issue makes them real.
Namespace Chilkat

    Public Class Xml
        Public Property Encoding As String
        Public Property Content As String
        Public ReadOnly Property NumChildren As Integer
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property FirstChild As Xml
            Get
                Return Nothing
            End Get
        End Property
        Public Function LoadXml(ByVal xmlData As String) As Boolean
            Return False
        End Function
        Public Function LoadXmlFile(ByVal path As String) As Boolean
            Return False
        End Function
        Public Function GetXml() As String
            Return ""
        End Function
        Public Function GetAttrValue(ByVal name As String) As String
            Return Nothing
        End Function
        Public Function AddAttribute(ByVal name As String, ByVal value As String) As Boolean
            Return False
        End Function
        Public Function UpdateAttribute(ByVal name As String, ByVal value As String) As Boolean
            Return False
        End Function
        Public Function RemoveAttribute(ByVal name As String) As Boolean
            Return False
        End Function
        Public Function NewChild(ByVal tag As String, ByVal content As String) As Xml
            Return Nothing
        End Function
        Public Function AddChildTree(ByVal tree As Xml) As Boolean
            Return False
        End Function
        Public Sub RemoveFromTree()
        End Sub
        Public Function ExtractChildByName(ByVal tag As String, ByVal attrName As String, ByVal attrValue As String) As Xml
            Return Nothing
        End Function
        Public Function FindChild(ByVal tag As String) As Xml
            Return Nothing
        End Function
        Public Function GetChild(ByVal index As Integer) As Xml
            Return Nothing
        End Function
        Public Function GetChildWithTag(ByVal tag As String) As Xml
            Return Nothing
        End Function
        Public Function GetNthChildWithTag(ByVal tag As String, ByVal n As Integer) As Xml
            Return Nothing
        End Function
        Public Function GetParent() As Xml
            Return Nothing
        End Function
        Public Function GetRoot() As Xml
            Return Nothing
        End Function
        Public Function NumChildrenHavingTag(ByVal tag As String) As Integer
            Return 0
        End Function
        Public Function SearchForAttribute(ByVal after As Xml, ByVal tag As String, ByVal attr As String, ByVal value As String) As Xml
            Return Nothing
        End Function
        Public Function SearchForTag(ByVal after As Xml, ByVal tag As String) As Xml
            Return Nothing
        End Function
        Public Sub SortByAttribute(ByVal attr As String, ByVal ascending As Boolean)
        End Sub
    End Class

    Public Class ZipEntry
        Public Property LastErrorText As String
        Public Function Extract(ByVal dir As String) As Boolean
            Return False
        End Function
        Public Function InflateToString2() As String
            Return ""
        End Function
        Public Function Inflate() As Byte()
            Return New Byte() {}
        End Function
    End Class

    Public Class WriteZipPercentDoneEventArgs
        Inherits EventArgs
        Public Property PercentDone As Integer
    End Class

    Public Class ToBeUnzippedEventArgs
        Inherits EventArgs
        Public Property FileName As String
        Public Property Exclude As Boolean
    End Class

    Public Class UnzipPercentDoneEventArgs
        Inherits EventArgs
        Public Property PercentDone As Integer
    End Class

    Public Class Zip
        Implements IDisposable
        Public Event OnWriteZipPercentDone(ByVal sender As Object, ByVal args As WriteZipPercentDoneEventArgs)
        Public Event OnToBeUnzipped(ByVal sender As Object, ByVal args As ToBeUnzippedEventArgs)
        Public Event OnUnzipPercentDone(ByVal sender As Object, ByVal args As UnzipPercentDoneEventArgs)
        Public Property LastErrorText As String = ""
        Public Property Encryption As Integer
        Public Property EnableEvents As Boolean
        Public ReadOnly Property NumEntries As Integer
            Get
                Return 0
            End Get
        End Property
        Public Function UnlockComponent(ByVal code As String) As Boolean
            Return False
        End Function
        Public Function OpenZip(ByVal path As String) As Boolean
            Return False
        End Function
        Public Sub SetPassword(ByVal password As String)
        End Sub
        Public Function GetEntryByName(ByVal name As String) As ZipEntry
            Return Nothing
        End Function
        Public Function GetEntryByIndex(ByVal index As Integer) As ZipEntry
            Return Nothing
        End Function
        Public Function GetDirectoryAsXML() As String
            Return ""
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
