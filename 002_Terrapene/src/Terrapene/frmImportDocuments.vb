Namespace Terrapene
Public Class frmImportDocuments
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public documentString As String
    Public ServerPath As String
    Public importThread As Threading.Thread
    Public importFinished As Boolean
    Public maxUpload As Long

    ''' <summary>
    ''' Runs on the import thread against the form held in
    ''' General.TerrapeneFormsClass.ImportDocumentsForm, so that must be this window.
    ''' </summary>
    Public Shared Sub startThread()
        General.TerrapeneFormsClass.ImportDocumentsForm.importDocuments()
    End Sub

    Private Sub updateProgress(ByVal progress As Integer)
        ' Clamps at Maximum, which is 100000 once activated: Value 99990 plus 50 gives 100000.
        If pb.Value + progress < pb.Maximum Then
            pb.Value += progress
        Else
            pb.Value = pb.Maximum
        End If
    End Sub
    Private Sub frmImport_OnClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not importFinished Then
            pauseThread(importThread)
            If MessageBox.Show(liLanguageEngine.GetListItem("afa3a4c9-37ba-45ec-a8b0-5dbb0121c9a4"), liLanguageEngine.GetListItem("b6290b4f-0594-4262-85b2-3ba8a65226ba"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                performCleanup()
                ' Tells the caller the import was aborted.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                ' Checked again because the import may have finished while the question was open;
                ' then the close goes ahead.
                If Not importFinished Then
                    e.Cancel = True
                    resumeThread(importThread)
                End If
            End If

        End If
    End Sub
    Private Function performCleanup()
        Try
            abortThread(importThread)
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try
    End Function

    Public formActivatedOnce = False
    Private Sub frmImportDocuments_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires each time the window regains focus, so this flag keeps the import to a
        ' single thread.
        If formActivatedOnce = False Then
            formActivatedOnce = True
            Me.ckzip = Nothing
            pb.Maximum = 100000
            importThread = New Threading.Thread(AddressOf startThread)
            importThread.Start()
        End If
    End Sub

    Private Sub frmImportDocuments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblImportDocuments.Text = liLanguageEngine.GetListItem("abe90f9e-1352-4d45-9520-20407d5c94ae")
        Me.Text = liLanguageEngine.GetListItem("30948eb4-d781-44ee-a54c-1cf76b5f490e")
        btnCancel.Text = liLanguageEngine.GetListItem("c23025b1-35e0-48ca-9184-12c9af50a7d4")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub
    Public WithEvents ckzip As Chilkat.Zip
    ' Declaration until the server documents issue writes the worker.
    Public Sub importDocuments()
    End Sub
End Class
End Namespace
