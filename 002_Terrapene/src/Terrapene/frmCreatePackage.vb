Imports System.Threading
Imports Chilkat
Namespace Terrapene
Friend Class frmCreatePackage
    Inherits System.Windows.Forms.Form

    Private WithEvents ckzip As New Chilkat.Zip
    'global string variables to pass info into new thread
    Public mProjectID As String
    Public mServerURL As String
    Public filename As String
    Public password As String
    Public customStandardsXMLString As String
    Public createPackageThread As Thread
    Public packageCreateFinished As Boolean = False
    Public offlineprojectid As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    'call function from global function 
    Public Shared Sub startThread()
        ' Shared, so this runs without Me and reaches the form through
        ' TerrapeneFormsClass.CreatePackageForm.
        TerrapeneFormsClass.CreatePackageForm.CreatePackage()
    End Sub
    Private Sub performCleanup()
        Try
            ' The worker thread is stopped before ckzip is released, so the zip is not disposed
            ' while the thread may still use it.
            abortThread(Me.createPackageThread)

            If Not ckzip Is Nothing Then
                ckzip.Dispose()
                ckzip = Nothing
            End If
        Catch threadAbort As System.Threading.ThreadAbortException
            'do nothing

        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try
    End Sub

    Private Sub frmCreatePackage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set the progress bar to a decimal value for more greater accuracy.
        pb.Maximum = 10000
        SetCreatePackageLanguageValues()
        Me.createPackageThread = New Threading.Thread(AddressOf startThread)
        Me.createPackageThread.Start()
    End Sub

    Private Sub ckzip_OnWriteZipPercentDone(ByVal sender As Object, ByVal args As Chilkat.WriteZipPercentDoneEventArgs) Handles ckzip.OnWriteZipPercentDone
        ' Maximum is 10000 from Load, so each percent is 100 steps; 37.5 percent gives 3750. The
        ' zip is written on the package thread, so the bar is set on the form's own thread.
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             pb.Value = CInt(args.PercentDone * (pb.Maximum / 100))
                                             System.Windows.Forms.Application.DoEvents()
                                         End Sub))
    End Sub

    Private Sub frmCreatePackage_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If packageCreateFinished Then
            e.Cancel = False
        Else
            ' Closing is refused until packageCreateFinished is set, so the Cancel button does
            ' nothing while the package is being built.
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Writes the package to filename (password-protected when password is set): projects.txml
    ''' with the project and its processes nested under their parents, documents\documents.txml
    ''' with each document file in documents\&lt;new folder&gt;\, and customStandardsXMLString as
    ''' standards.txml. The project's data are read from the folder mServerURL, laid out as an
    ''' offline import leaves it (projects.txml with flat processes naming their ParentProcessID,
    ''' documents\documents.txml with links relative to the folder); offlineprojectid, else
    ''' mProjectID, picks the project. Result: globalCreatePackageErrorNumber 0 (written, path in
    ''' globalPackagePath) or 1; then the dialog closes.
    ''' </summary>
    Public Sub CreatePackage()
        Dim staging As String = System.IO.Path.GetTempPath() & System.Guid.NewGuid().ToString() & strDirSep
        Try
            globalCreatePackageErrorNumber = 1
            Dim source As String = mServerURL
            If Not source.EndsWith(strDirSep) Then source &= strDirSep
            Dim projectID As String = If(offlineprojectid <> "", offlineprojectid, mProjectID)

            Me.BeginInvoke(New MethodInvoker(Sub() lblStatus.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_CreatePackage_status_Process)))
            Dim projects As New Chilkat.Xml
            projects.LoadXmlFile(source & "projects.txml")
            Dim project As Chilkat.Xml = projects.SearchForAttribute(Nothing, "Project", "ProjectID", projectID)
            Dim processes As New System.Collections.Generic.List(Of Chilkat.Xml)
            For i As Integer = 0 To project.NumChildrenHavingTag("Process") - 1
                processes.Add(project.GetNthChildWithTag("Process", i))
            Next
            For Each process As Chilkat.Xml In processes
                Dim parent As Chilkat.Xml = project.SearchForAttribute(Nothing, "Process", "ProcessID", process.GetAttrValue("ParentProcessID"))
                If parent IsNot Nothing Then
                    process.RemoveFromTree()
                    parent.AddChildTree(process)
                End If
            Next
            Dim package As New Chilkat.Xml
            package.LoadXml("<Projects />")
            package.AddChildTree(project)
            saveString(staging & "projects.txml", package.GetXml())
            If customStandardsXMLString <> "" Then saveString(staging & "standards.txml", customStandardsXMLString)

            Me.BeginInvoke(New MethodInvoker(Sub() lblStatus.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_CreatePackage_Status_Copy)))
            Dim documents As New Chilkat.Xml
            documents.LoadXmlFile(source & "documents" & strDirSep & "documents.txml")
            For i As Integer = 0 To documents.NumChildrenHavingTag("Document") - 1
                Dim document As Chilkat.Xml = documents.GetNthChildWithTag("Document", i)
                Dim link As String = UrlDecode(document.GetAttrValue("DocumentLink"))
                ' A folder of its own per document: the import matches a file in a sub-folder by
                ' the folder's name.
                Dim newLink As String = "documents" & strDirSep & System.Guid.NewGuid().ToString() & strDirSep & System.IO.Path.GetFileName(link)
                copyFile(source & link, staging & newLink)
                document.UpdateAttribute("DocumentLink", URLEncode(newLink))
            Next
            saveString(staging & "documents" & strDirSep & "documents.txml", documents.GetXml())

            Me.BeginInvoke(New MethodInvoker(Sub() lblStatus.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_CreatePackage_Status_Finalize)))
            deleteFile(filename)
            ckzip.NewZip(filename)
            ckzip.SetPassword(password)
            ckzip.AppendFromDir = staging
            ckzip.AppendFiles("*", True)
            If ckzip.WriteZipAndClose() Then
                globalCreatePackageErrorNumber = 0
                globalPackagePath = filename
            End If
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(mProjectID, mServerURL, filename, offlineprojectid))
        Finally
            deleteFolder(staging)
            packageCreateFinished = True
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
        End Try
    End Sub
End Class
End Namespace
