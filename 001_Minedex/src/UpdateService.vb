Namespace UpdateService

    Public Class UpdateOffline
        Public Event OnDownloadBegin()
        Public Event OnDownloadComplete(ByVal nResultCode As Integer)
        Public Event OnUpdateBegin()
        Public Event OnUpdateComplete()
        Public Event OnProgressChanged(ByVal bytesRead As Integer, ByVal totalBytes As Integer)

        Public Function CheckForUpdate(ByVal serverLocation As String, ByVal version As String) As Integer
            Return 0
        End Function
        Public Function UpdateTitle(ByVal index As Integer) As String
            Return ""
        End Function
        Public Function UpdateDescription(ByVal index As Integer) As String
            Return ""
        End Function
        Public Sub DownloadUpdate(ByVal index As Integer)
        End Sub
        Public Sub InstallUpdate()
        End Sub
    End Class

    Public Class UpdateOnline
        Public Event OnDownloadBegin()
        Public Event OnDownloadComplete(ByVal nResultCode As Integer)
        Public Event OnUpdateBegin()
        Public Event OnUpdateComplete()
        Public Event OnProgressChanged(ByVal nPercent As Integer, ByVal strTimeRemaining As String)

        Public Sub New(ByVal productCode As String)
        End Sub
        Public Function CheckForUpdate() As Integer
            Return 0
        End Function
        Public Function UpdateTitle(ByVal index As Integer) As String
            Return ""
        End Function
        Public Function UpdateDescription(ByVal index As Integer) As String
            Return ""
        End Function
        Public Sub DownloadUpdate(ByVal index As Integer)
        End Sub
        Public Sub InstallUpdate()
        End Sub
        Public Sub CancelUpdate()
        End Sub
        Public Function GetErrorDescription() As String
            Return ""
        End Function
    End Class

End Namespace
