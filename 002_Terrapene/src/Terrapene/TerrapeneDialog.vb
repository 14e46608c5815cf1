Namespace TerrapeneDialog.Dialog
''' <summary>
''' The program's own message box (showMessage): the text with an OK button under the given title.
''' </summary>
Public Class MsgBox
    Public Shared Function Show(ByVal messageText As String, ByVal messageTitle As String) As DialogResult
        Return MessageBox.Show(messageText, messageTitle)
    End Function
End Class
End Namespace
