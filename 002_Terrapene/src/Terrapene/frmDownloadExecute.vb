Namespace Terrapene
Friend Class frmDownloadExecute
	Inherits System.Windows.Forms.Form

    Private Sub cmdDontUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDontUpdate.Click

        'SET MAIN FORM AS ENABLED
        TerrapeneFormsClass.MainForm.Enabled = True

        'UNLOAD THE FORM
        Me.Close()

    End Sub
	
	''' <summary>
	''' The upload is called before the main form is enabled and this dialog closes.
	''' </summary>
	Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click

        'UPLOAD CURRENT FILE AS A MODIFICATION
        uploadFile(globalExecutedDocID, globalExecutedFile, globalExecutedUploadURL, "536870912")

        'SET MAIN FORM AS ENABLED
        TerrapeneFormsClass.MainForm.Enabled = True

        'UNLOAD THE FORM
        Me.Close()

    End Sub
	
	''' <summary>
	''' Runs on every close, including the title-bar close box, so the main form is re-enabled even
	''' when neither button was pressed.
	''' </summary>
	Private Sub frmDownloadExecute_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        'SET MAIN FORM AS ENABLED
        TerrapeneFormsClass.MainForm.Enabled = True

    End Sub
	
	Private Sub frmDownloadExecute_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'SET ALL LANGUAGE VALUES ON THE FORM
        SetFormDownloadExecuteLanguageValues()

    End Sub
End Class
End Namespace
