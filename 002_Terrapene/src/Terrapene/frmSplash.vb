Namespace Terrapene
''' <summary>
''' Shown by frmMain while mainThread loads; closed by mainLoadFinished, or early by an error or
''' message box. Its texts come from the splash collection, loaded here by LoadValuesForSplashForm.
''' </summary>
Friend Class frmSplash
    Inherits System.Windows.Forms.Form

    Public lblTitle As New Label
    Public lblVersion As New Label
    Public lblSimulation As New Label

    Public Sub New()
        MyBase.New()
        LoadValuesForSplashForm()
        lblTitle.Text = terrapeneTitle
        lblTitle.Font = New System.Drawing.Font(Me.Font.FontFamily, 16)
        lblTitle.SetBounds(16, 40, 368, 40)
        lblVersion.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_Splash_Version) & " " & Application.ProductVersion
        lblVersion.SetBounds(16, 96, 368, 20)
        lblSimulation.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_Splash_Simulation)
        lblSimulation.SetBounds(16, 120, 368, 20)
        lblSimulation.Visible = globalIsSimulation
        Me.Controls.AddRange(New Control() {lblTitle, lblVersion, lblSimulation})
        Me.ClientSize = New System.Drawing.Size(400, 180)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.BackColor = System.Drawing.Color.White
        Me.Text = terrapeneTitle
    End Sub
End Class
End Namespace
