' Runs a document import on a background thread behind a progress dialog. Activating the form
' starts a thread that reaches importDocuments through the shared form instance in
' General.TerrapeneFormsClass. That worker records each document's outcome on its XML element,
' then sets importFinished and DialogResult. Closing while importFinished is False pauses the
' worker and asks for confirmation: yes aborts it and cancels the dialog, no resumes it.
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
    ''' Being Shared, this runs importDocuments on whichever form
    ''' General.TerrapeneFormsClass.ImportDocumentsForm holds, not necessarily the instance that
    ''' started the thread.
    ''' </summary>
    Public Shared Sub startThread()
        General.TerrapeneFormsClass.ImportDocumentsForm.importDocuments()
    End Sub

    ''' <summary>
    ''' Clamps at Maximum because rounded per-document steps can overshoot. For example, 7 documents
    ''' give CInt(100000 / 7) = 14286 each, which totals 100002, so the seventh step is clamped to
    ''' 100000.
    ''' </summary>
    Private Sub updateProgress(ByVal progress As Integer)
        If pb.Value + progress < pb.Maximum Then
            pb.Value += progress
        Else
            pb.Value = pb.Maximum
        End If
    End Sub
    Private Sub frmImport_OnClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not importFinished Then
            ' The worker is held still while the question is open, so it cannot move on to further
            ' documents.
            pauseThread(importThread)
            If MessageBox.Show(liLanguageEngine.GetListItem("afa3a4c9-37ba-45ec-a8b0-5dbb0121c9a4"), liLanguageEngine.GetListItem("b6290b4f-0594-4262-85b2-3ba8a65226ba"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                performCleanup()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                ' importFinished is read again after the dialog; if it became True meanwhile, the
                ' close proceeds without resuming the thread.
                If Not importFinished Then
                    e.Cancel = True
                    resumeThread(importThread)
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Other errors from stopping the thread are reported, and the close still goes ahead.
    ''' </summary>
    Private Function performCleanup()
        Try
            abortThread(importThread)
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try
    End Function

    ''' <summary>
    ''' Activated fires every time the form regains focus, so this flag keeps the import thread from
    ''' being started more than once.
    ''' </summary>
    Public formActivatedOnce = False
    Private Sub frmImportDocuments_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If formActivatedOnce = False Then
            formActivatedOnce = True
            Me.ckzip = Nothing
            ' The large range keeps per-document steps above zero for big batches; for example,
            ' 200 documents step by 500 each.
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

    ''' <summary>
    ''' The worker. documentString lists the documents as Document rows (as in a package's
    ''' documents.txml) under one root, each DocumentLink the url-encoded path of a local file.
    ''' Each gets a DocumentID (a new GUID unless it has one). Online it is uploaded to ServerPath,
    ''' the upload URL, by uploadFile; offline it is copied to ServerPath\DocumentID\file name and
    ''' DocumentLink points at the copy. importDocumentsXMLString hands back the list, each Document
    ''' with DocumentID, NumParts (128 KiB parts, as uploaded) and ErrorType (uploadFile's codes: 0
    ''' imported, 1 missing, 2 larger than maxUpload, 3 empty, 4 failed, 5 cancelled).
    ''' </summary>
    Public Sub importDocuments()
        Dim xmlDocuments As New Xml.XmlDocument
        Dim documentPath, documentID, copyPath As String
        Dim result As Integer
        Try
            importDocumentsXMLString = ""
            lblStatus.Text = liLanguageEngine.GetListItem("766749c5-5799-4de7-9263-0399c374d0b6")
            ' Malformed XML, or anything else that throws in the loop, skips to the general catch,
            ' which ends the dialog with Abort and discards partial results.
            xmlDocuments.LoadXml(documentString)
            Dim documentNodes As Xml.XmlNodeList = xmlDocuments.DocumentElement.SelectNodes("Document")
            For Each documentNode As Xml.XmlElement In documentNodes
                documentPath = UrlDecode(documentNode.GetAttribute("DocumentLink"))
                documentID = documentNode.GetAttribute("DocumentID")
                If documentID = "" Then documentID = Guid.NewGuid.ToString
                lblStatus.Text = liLanguageEngine.GetListItem("c966a8b0-425f-4ee1-a450-824cd4842618") & " " & UrlDecode(documentNode.GetAttribute("Title"))
                If Not IO.File.Exists(documentPath) Then
                    result = 1
                ElseIf globalIsOnline Then
                    lblStatus.Text = liLanguageEngine.GetListItem("556dd8af-ae77-465f-9c43-2254e237be94") & " " & IO.Path.GetFileName(documentPath)
                    ' uploadFile shows the upload dialog, so it runs on the UI thread.
                    result = CInt(Invoke(New Func(Of Integer)(Function() uploadFile(documentID, documentPath, ServerPath, CStr(maxUpload)))))
                Else
                    lblStatus.Text = liLanguageEngine.GetListItem("41c9d07b-693a-4bcf-9836-3b83f19b5562") & " " & IO.Path.GetFileName(documentPath)
                    ' For example, a ServerPath of D:\Store, an ID of abc and a file C:\x\a.pdf
                    ' give D:\Store\abc\a.pdf; overwrite is on, so re-importing with the same ID
                    ' replaces the copy.
                    copyPath = IO.Path.Combine(IO.Path.Combine(ServerPath, documentID), IO.Path.GetFileName(documentPath))
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(copyPath))
                    IO.File.Copy(documentPath, copyPath, True)
                    documentNode.SetAttribute("DocumentLink", URLEncode(copyPath))
                    result = 0
                End If
                If result <> 0 Then lblStatus.Text = liLanguageEngine.GetListItem("bb641b6b-fb3f-43c5-bc6e-5d83794b653d") & " " & IO.Path.GetFileName(documentPath)
                documentNode.SetAttribute("DocumentID", documentID)
                ' Uses ceiling division by 131072 bytes, so a 307200-byte file gives 2.34 and
                ' therefore 3 parts. Every non-zero result records 0 parts.
                documentNode.SetAttribute("NumParts", If(result = 0, CStr(Math.Ceiling(FileLen(documentPath) / (128 * 1024))), "0"))
                documentNode.SetAttribute("ErrorType", CStr(result))
                ' Runs only inside the loop, so Count is at least 1 and the division is safe.
                updateProgress(CInt(pb.Maximum / documentNodes.Count))
            Next
            importDocumentsXMLString = xmlDocuments.OuterXml
            importFinished = True
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
            importFinished = True
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub
End Class
End Namespace
