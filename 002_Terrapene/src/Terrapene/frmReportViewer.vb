Namespace Terrapene
''' <summary>
''' Shows a report's document. Declaration only until the reports issue gives it its viewer window.
''' </summary>
Friend Class frmReportViewer
    Inherits System.Windows.Forms.Form

    Public arvMain As New DataDynamics.ActiveReports.Viewer.Viewer

    Public Sub New(ByVal languageID As String)
        MyBase.New()
    End Sub
End Class
End Namespace
