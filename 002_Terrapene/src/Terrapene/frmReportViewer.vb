Namespace Terrapene
''' <summary>
''' Shows the document of the last report run, with a button that saves it as PDF. One shared
''' instance (TerrapeneFormsClass.ReportForm): a new report replaces the one shown.
''' </summary>
Friend Class frmReportViewer
    Inherits System.Windows.Forms.Form

    Public arvMain As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents cmdPDF As System.Windows.Forms.Button
    Friend tipPDF As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' languageID (from getTwoLetterCode) chose the renderer viewer's own interface language; the
    ''' stand-in viewer has no texts of its own, so the form's texts come from the language engine.
    ''' </summary>
    Public Sub New(ByVal languageID As String)
        MyBase.New()
        Me.arvMain = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.cmdPDF = New System.Windows.Forms.Button
        Me.tipPDF = New System.Windows.Forms.ToolTip
        Me.arvMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPDF.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmdPDF.Height = 28
        Me.ClientSize = New System.Drawing.Size(760, 640)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Controls.Add(Me.arvMain)
        Me.Controls.Add(Me.cmdPDF)
    End Sub

    Private Sub frmReportViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormReportViewerLanguageValues(Me)
    End Sub

    Private Sub cmdPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPDF.Click
        Try
            Dim dlgSave As New System.Windows.Forms.SaveFileDialog
            dlgSave.Filter = "PDF (*.pdf)|*.pdf"
            dlgSave.DefaultExt = "pdf"
            If dlgSave.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                pdf.Export(Me.arvMain.Document, dlgSave.FileName)
            End If
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(New Object() {sender, e}), Nothing, 0)
        End Try
    End Sub
End Class
End Namespace
