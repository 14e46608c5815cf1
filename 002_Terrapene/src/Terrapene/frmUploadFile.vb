Imports System.IO
Imports System.Web
Imports System.ComponentModel
Imports System.Threading
Imports System.IO.FileStream

Namespace Terrapene
Public Class frmUploadFile
    Inherits System.Windows.Forms.Form

    'If you want to use this form for a purpose other than uploading pictures,
    'publicly declare the following variables, and initialise them to reasonable
    'values before loadeing the form using ShowDialog.
    '=================================================================================
    Public filename As String
    Public fullURL As String
    Public uploadThread As Thread       'The thread that handles the uploading.
    Public uploadFinished As Boolean = False
    '=================================================================================
    Public formActivatedOnce = False    'make sure the form and controls are initialised once.

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " PUBLIC stuff "

    ''' <summary>
    ''' Starts the upload in a new thread.
    ''' </summary>
    Public Shared Sub startThread()
        'Start the upload.  This sub is needed to start the upload inside an own thread.  We can't really create a new tread from
        'startUpload because it's part of the form, so this sub points to the form,so we can create a new thread.
        General.TerrapeneFormsClass.UploadForm.startUpload()
    End Sub

#End Region


#Region " PRIVATE stuff "

    ''' <summary>
    ''' Starts the upload
    ''' </summary>
    Private Function startUpload()
        Const bufSize As Long = 128 * 1024  '128 KB 

        Dim wcUpload As New Net.WebClient 'instantiate a web client to upload file
        Dim buf() As Byte                ' Temporary buffer
        Dim partNumber As Long = 1       ' Number of the part being sent
        Dim LenFile As Long
        Dim br As BinaryReader
        Dim fs As System.IO.FileStream
        Dim ProgToInc As Long

        Try

            Dim strCurPath As String = System.IO.Path.GetTempPath & "ServerUpload"
            Dim extractString As String = System.IO.Path.GetFileName(filename)
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 lblFilename.Text = liLanguageEngine.GetListItem("4358a142-a809-4361-8cf6-165c64448791") & " " & extractString
                                                 lblStatus.Text = liLanguageEngine.GetListItem("116b0798-22fa-42bb-ac2c-5057925799d2")
                                             End Sub))

            LenFile = FileLen(filename)

            ' Progress is on a scale of 0 to 1000000, set on Activated before the thread starts. A
            ' 512 KB file is 4 parts, so each adds 250000. A 300 KB file is 2.34 parts, so each
            ' adds about 427350, and the third part is clamped by updateProgress.
            If LenFile > 0 Then ProgToInc = pb.Maximum / (LenFile / bufSize)


            'open the file for reading
            fs = New FileStream(filename, FileMode.Open, IO.FileAccess.Read)

            'use binary reader for a filestream
            br = New BinaryReader(fs)

            'Read the entire data until it's empty or error occurs
            br.BaseStream.Position = 0
            buf = br.ReadBytes(bufSize)

            While buf.Length <> 0


                ' Parts are numbered from 1. fullURL must already hold a query string, since
                ' "&part=" is appended.
                Dim fullURLpart As String = fullURL & "&part=" & partNumber.ToString

                'Tell the server what kind of file we upload
                wcUpload.Headers.Add("Content-Type", "application/octet-stream ")
                ' Until the first part is sent, Cancel stays disabled, and the closing handler
                ' then refuses to close without asking.
                Me.BeginInvoke(New MethodInvoker(Sub() btn_Cancel.Enabled = True))
                Dim strReply As String = System.Text.Encoding.ASCII.GetString(wcUpload.UploadData(fullURLpart, "POST", buf))
                Me.BeginInvoke(New Action(Of Long)(AddressOf updateProgress), ProgToInc)
                ' The server must answer each part with exactly "DONE" in ASCII. Any other reply
                ' stops the upload with Abort.
                If strReply <> "DONE" Then
                    ' Set uploadFinished before DialogResult, because setting DialogResult closes
                    ' the form and the closing handler must not ask to abort. The result is set on
                    ' the form's own thread.
                    uploadFinished = True
                    setResult(Windows.Forms.DialogResult.Abort)
                    Throw New Exception("File failed to upload.  Error information: " & strReply)
                Else
                    ' The next part is read only after a DONE. An empty read ends the loop, so an
                    ' empty file sends no parts and still returns OK.
                    buf = br.ReadBytes(bufSize)
                End If

                partNumber += 1

            End While


            ' Close all to enable file access
            br.Close()
            fs.Close()
            uploadFinished = True
            setResult(Windows.Forms.DialogResult.OK)


        Catch wex As Net.WebException
            ' Network failures and aborts both report Cancel. Only a rejected part or another
            ' error reports Abort.
            uploadFinished = True
            setResult(Windows.Forms.DialogResult.Cancel)
        Catch ex As System.Threading.ThreadAbortException
            uploadFinished = True
            setResult(Windows.Forms.DialogResult.Cancel)
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
            uploadFinished = True
            setResult(Windows.Forms.DialogResult.Abort)
        Finally
            ' clean up if necessary
            If Not fs Is Nothing Then
                fs.Close()
            End If
            If Not br Is Nothing Then
                br.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Sets DialogResult on the form's own thread; the upload thread calls this.
    ''' </summary>
    Private Sub setResult(ByVal result As DialogResult)
        If IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(Sub() Me.DialogResult = result))
    End Sub

    ''' <summary>
    ''' Init form and icons.
    ''' </summary>
    Private Sub frmUploadFile_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires every time the form regains focus, so this guard makes sure only one
        ' upload thread starts.
        If formActivatedOnce = False Then
            Me.btn_Cancel.Enabled = False
            pb.Maximum = 1000000
            formActivatedOnce = True
            uploadThread = New Thread(AddressOf startThread)
            uploadThread.Start()

            Me.btn_Cancel.Text = liLanguageEngine.GetListItem("076ec7d9-821a-4a83-b481-1afcac184c0e")
            Me.Text = liLanguageEngine.GetListItem("65203d3d-fb36-432e-ba01-9525039ab3ff")
        End If
    End Sub

    ''' <summary>
    ''' Update the progress bar.
    ''' </summary>
    ''' <param name="progress">Progress to add to the bar's value.</param>
    Private Sub updateProgress(ByVal progress As Long)
        If (pb.Value + progress) < pb.Maximum Then
            pb.Value += progress
        Else
            pb.Value = pb.Maximum
        End If
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Called whenever the form is closing
    ''' </summary>
    Private Sub frmUpload_OnClosing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Pause the thread that does the uploading.
        If uploadFinished = False Then
            ' Pause before prompting so no further parts go out while the user decides. The
            ' default answer is No.
            pauseThread(uploadThread)
            If btn_Cancel.Enabled = True AndAlso MessageBox.Show(liLanguageEngine.GetListItem("cd16fbb8-d39e-42ee-bb74-983d4922d754"), liLanguageEngine.GetListItem("c55252e3-8e58-4a68-962f-d23641e556ec"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                performCleanup()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                ' The upload may have finished before it was paused, and then the close goes
                ' ahead.
                If uploadFinished = False Then
                    e.Cancel = True
                    resumeThread(uploadThread)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clean up: abort the thread that does the uploading.
    ''' </summary>
    Private Function performCleanup()

        Try
            abortThread(uploadThread)
        Catch ex As System.Threading.ThreadAbortException
            'skip that
        Catch ex As System.Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try

    End Function

#End Region

#Region " Control-specific "

    ''' <summary>
    ''' Called when the cancel-button is clicked
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
