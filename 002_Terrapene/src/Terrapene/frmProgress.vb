Namespace Terrapene
''' <summary>
''' Progress of a long command, 0 to 100 in pbar; shown and hidden by ShowProgress/HideProgress.
''' </summary>
Friend Class frmProgress
    Inherits System.Windows.Forms.Form

    Public pbar As New mkccontrols.windows.forms.control.evnora_ProgressBar

    Public Sub New()
        MyBase.New()
        pbar.Maximum = 100
        pbar.SetBounds(12, 12, 300, 20)
        Me.Controls.Add(pbar)
        Me.ClientSize = New System.Drawing.Size(324, 44)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_Progress_Title)
    End Sub
End Class
End Namespace
