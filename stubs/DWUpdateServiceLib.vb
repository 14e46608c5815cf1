' Stand-in for the update service agent (DWUpdateServiceLib.Agent, agent.exe).
' Declarations only until the updater issue makes it real.
Namespace DWUpdateServiceLib

    Public Class Agent
        Public Function IsConnectedEx(ByVal productCode As String) As Boolean
            Return False
        End Function

        Public Function EnumUpdates(ByVal productCode As String) As Updates
            Return New Updates
        End Function
    End Class

    Public Class Updates
        Public ReadOnly Property Count() As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

End Namespace
