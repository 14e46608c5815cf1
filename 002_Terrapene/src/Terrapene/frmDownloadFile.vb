Imports System.IO
Imports System.Threading

Namespace Terrapene
''' <summary>
''' form that downloads a document, opens it and offers to upload the changes
''' </summary>
Public Class frmDownloadFile

    ''' <summary>
    ''' Worker thread that runs the download; Closing pauses, resumes or aborts it through the
    ''' helper routines it calls.
    ''' </summary>
    Public downloadThread As Thread
    ''' <summary>
    ''' The worker sets this before it reports any result, so Closing can tell a running download
    ''' from one that has already ended.
    ''' </summary>
    Public downloadFinished As Boolean
    Public allowEdit As Boolean
    ''' <summary>
    ''' numParts is the number of segments the download is split into, and zero means there is
    ''' nothing to fetch; maxUpload is passed unchanged to uploadFile.
    ''' </summary>
    Public numParts, maxUpload As Long
    Public retVal As DialogResult
    Public strFilename, docid, strURL As String

    ''' <summary>
    ''' Activated fires each time the form regains focus, so this flag makes the worker start only
    ''' on the first activation.
    ''' </summary>
    Public formActivatedOnce As Object = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Thread entry point; it runs DownloadFile on whichever form TerrapeneFormsClass.DownloadForm
    ''' refers to, not necessarily the instance whose Activated started the thread.
    ''' </summary>
    Public Shared Sub startThread()
        TerrapeneFormsClass.DownloadForm.DownloadFile()
    End Sub

    Private Sub frmDownloadFile_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'start thread
        If formActivatedOnce = False Then
            ' Progress is measured in a fixed scale of one million units, and DownloadFile splits
            ' it evenly across the segments.
            pb.Maximum = 1000000
            formActivatedOnce = True
            downloadFinished = False
            downloadThread = New Thread(AddressOf startThread)
            downloadThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Adds progress but never exceeds the maximum; for example, a value of 900000 plus 250000 is
    ''' clamped to 1000000.
    ''' </summary>
    Private Sub updateProgress(ByVal progress As Long)
        If (pb.Value + progress) < pb.Maximum Then
            pb.Value += progress
        Else
            pb.Value = pb.Maximum
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' While the download runs, the worker is paused during the question; Yes aborts it and records
    ''' 4, while No keeps the form open and resumes the worker. Once finished, closing only ends the
    ''' worker, whose abort handler keeps the recorded result.
    ''' </summary>
    Private Sub frmDownloadFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not downloadFinished Then
            pauseThread(downloadThread)
            If MessageBox.Show(liLanguageEngine.GetListItem("b5d3a04c-e2ce-447d-bf5b-552f7c88583d"), liLanguageEngine.GetListItem("651f5c8e-a789-4ece-a01d-894576f0e557"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                performCleanup()
                globalDownloadReturnValue = 4
                Me.DialogResult = Windows.Forms.DialogResult.OK
            ElseIf Not downloadFinished Or allowEdit = True Then
                e.Cancel = True
                resumeThread(downloadThread)
            End If
        Else
            performCleanup()
        End If
    End Sub


    ''' <summary>
    ''' A ThreadAbortException here is ignored; any other failure is shown to the user.
    ''' </summary>
    Private Function performCleanup()
        Try
            abortThread(downloadThread)
        Catch threadex As System.Threading.ThreadAbortException

        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try
    End Function

    Private Sub btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'This isn't a confirmation message since the confirmation message appears when the form is cancelled this is just a way to cause the form to be closed.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts in a compact layout showing only the progress bar and cancel button; DownloadFile
    ''' later reveals the upload prompt and enlarges the form.
    ''' </summary>
    Private Sub frmDownloadFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 360
        Me.Height = 128
        btnUpdate.Visible = False
        btnDontUpdate.Visible = False
        lblMessage1.Visible = False
        lblMessage2.Visible = False
        btnUpdate.Text = liLanguageEngine.GetListItem("781b7a43-e172-4c37-bb6e-293299abf98d")
        btnDontUpdate.Text = liLanguageEngine.GetListItem("9609a435-c392-4acb-9aca-8921d0600833")
        lblMessage1.Text = liLanguageEngine.GetListItem("86fc3651-04ee-4214-b04f-d16730a0abe1")
        lblMessage2.Text = liLanguageEngine.GetListItem("3d5bb3e4-0c19-4129-ad06-74f0e47d55a4")
        lblDownload.Text = liLanguageEngine.GetListItem("4360f787-0149-4f5f-9e10-a9b770ca8325")
        Me.Text = liLanguageEngine.GetListItem("0c8a8a44-394b-405f-be47-a4016915a6bd")
        btnCancel.Text = liLanguageEngine.GetListItem("1bcdc861-ae70-4682-8d03-1aff136c4b82")
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Maps uploadFile results 0 to 5 onto return values 5 to 10 (result plus five). Any other
        ' result leaves the earlier value, which is 0 after a successful open. It reads the
        ' globals that DownloadFile stored, not this form's fields.
        Select Case uploadFile(globalExecutedDocID, globalExecutedFile, globalExecutedUploadURL, maxUpload)
            Case 0
                globalDownloadReturnValue = 5
            Case 1
                globalDownloadReturnValue = 6
            Case 2
                globalDownloadReturnValue = 7
            Case 3
                globalDownloadReturnValue = 8
            Case 4
                globalDownloadReturnValue = 9
            Case 5
                globalDownloadReturnValue = 10
        End Select
        Me.Close()
    End Sub

    Private Sub btnDontUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDontUpdate.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and touches the form only through BeginInvoke and setResult. It
    ''' records 0 when the file opened, 1 when the Open With fallback failed, 2 when nothing was
    ''' downloaded, 3 on an error, and 4 when cancelled.
    ''' </summary>
    Public Function DownloadFile()
        'handle any uncaught exceptions
        Try
            Dim strTempDL As String
            Dim numBytesPerSegment As Long
            Dim retVal As Integer

            'download file to temp folder
            strTempDL = System.IO.Path.GetTempPath & "ServerDownload" & strDirSep
            ' Keeps only the file name and places it in the temporary download folder, dropping
            ' any folder path the incoming value had.
            strFilename = Path.Combine(strTempDL, Path.GetFileName(strFilename))
            'check temp folder out
            Try
                'Make sure the folder is empty before starting to download.  This is because there could be multiple files from the same transaction by the same user
                If IO.Directory.Exists(strTempDL) Then
                    ' Empties the folder by deleting and recreating it. An IOException, for
                    ' example from a file still in use, is ignored and the download goes into the
                    ' folder as it stands.
                    IO.Directory.Delete(strTempDL, True)
                    IO.Directory.CreateDirectory(strTempDL)
                Else
                    IO.Directory.CreateDirectory(strTempDL)
                End If
            Catch ioex As IO.IOException

            Catch Ex As Exception
                showErrorMessage(Ex, createParameterObjectArray(), Nothing, 0)
            End Try


            ' Zero parts gives the same result code, 2, as a download that returns 0.
            If numParts = 0 Then
                downloadFinished = True
                globalDownloadReturnValue = 2
                setResult(Windows.Forms.DialogResult.OK)
            Else
                ' Each segment's share of the bar; for example, 3 parts gives 1000000 / 3 =
                ' 333333.33, which converts to 333333.
                numBytesPerSegment = CType(pb.Maximum / numParts, Long)
                retVal = downloadDocumentToFile(strURL, strFilename, docid, CType(numParts, Integer), pb, CType(numBytesPerSegment, Integer))
                If retVal = 0 Then
                    downloadFinished = True
                    globalDownloadReturnValue = 2
                    setResult(Windows.Forms.DialogResult.OK)
                Else
                    ' Marked finished before the file is opened, so closing the form while the
                    ' document is being edited no longer asks to cancel.
                    downloadFinished = True
                    'execute file
                    retVal = cmdExecute(strFilename, "")
                    ' 0 means the file opened. 1 falls back to the Windows Open With dialog, and
                    ' Shell waits until that process exits. Anything else is treated as code 3.
                    If retVal = 0 Then
                        'this means that everything worked
                        globalDownloadReturnValue = 0
                    ElseIf retVal = 1 Then
                        Try
                            Shell("rundll32.exe shell32.dll, OpenAs_RunDLL " & strFilename, AppWinStyle.NormalFocus, True)
                            globalDownloadReturnValue = 0
                        Catch ioex As Exception
                            globalDownloadReturnValue = 1
                            setResult(Windows.Forms.DialogResult.OK)
                            Return Nothing
                        End Try
                    Else
                        'this means that there was an error treated as a download failure
                        globalDownloadReturnValue = 3
                        setResult(Windows.Forms.DialogResult.OK)
                        Return Nothing
                    End If
                    ' With editing allowed, the form switches to the upload prompt on its own
                    ' thread and stays open with no result until a button is pressed. The upload
                    ' URL replaces every "download" with "upload", for example ".../download?id=1"
                    ' becomes ".../upload?id=1".
                    If allowEdit = True Then
                        Me.BeginInvoke(New MethodInvoker(Sub()
                                                             lblDownload.Visible = False
                                                             btnCancel.Visible = False
                                                             pb.Visible = False
                                                             btnDontUpdate.Visible = True
                                                             btnUpdate.Visible = True
                                                             lblMessage1.Visible = True
                                                             lblMessage2.Visible = True
                                                             Me.Width = 336
                                                             Me.Height = 176
                                                         End Sub))
                        globalExecutedDocID = docid
                        globalExecutedFile = strFilename
                        globalExecutedUploadURL = Replace(strURL, "download", "upload")
                    Else
                        ' Without editing, the form closes at once.
                        setResult(Windows.Forms.DialogResult.OK)
                    End If
                End If
            End If
            Return Nothing
        Catch threadex As System.Threading.ThreadAbortException
            ' Closing also ends a thread whose download has finished; its result stands.
            If Not downloadFinished Then globalDownloadReturnValue = 4
            ' Marking it finished stops the Closing handler from prompting again when setResult
            ' closes the form.
            downloadFinished = True
            setResult(Windows.Forms.DialogResult.OK)
            Return Nothing
        Catch ex As Exception
            ' Any other failure is shown and recorded as code 3.
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
            globalDownloadReturnValue = 3
            downloadFinished = True
            setResult(Windows.Forms.DialogResult.OK)
            Return Nothing
        End Try
    End Function

    ''' <summary>Sets DialogResult on the form's own thread; the download thread calls this.</summary>
    Private Sub setResult(ByVal result As DialogResult)
        ' Setting DialogResult closes a modal form, and its Closing then ends this thread. If the
        ' handle does not exist yet, the result is dropped.
        If IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(Sub() Me.DialogResult = result))
    End Sub

End Class
End Namespace
