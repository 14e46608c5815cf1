' Imports a zipped project package into an offline folder from a form. Load opens the zip with
' Chilkat, retrying with filePassword when the error text mentions a password. It checks that
' projects.txml carries a 36-character ProjectID and then starts a worker thread on
' ImportPackageOffline. That method extracts the entries, gives the project, its processes and the
' documents new GUIDs through the shared mIDNew map, and rewrites projects.txml and
' documents.txml. The result is left in globalImportPackageErrorNumber, and Closing holds the form
' open while an error is pending and the thread is still alive.
Imports System.Xml
Namespace Terrapene
Partial Friend Class frmImportPackage
	Inherits System.Windows.Forms.Form

	Private WithEvents ckzip As New Chilkat.Zip()
	''' <summary>
	''' mIDNew maps each package ID to the GUID that replaces it. It is rebuilt at the start of
	''' every ImportPackageOffline, so a mapping only holds within one import.
	''' </summary>
	Dim mIDNew, mIDReplaced As Scripting.Dictionary
	'Progress stuff for unpacking and checking zip
	Dim mZIPProgress As Short
	Dim mZIPEntries As Short
	''' <summary>
	''' Load opens the zip with fileName and filePassword, so they must be set before the form is
	''' shown. mPostPage is the destination folder. projectName keeps a value set by the caller;
	''' only an empty one is filled from the package.
	''' </summary>
	Public mPostPage, projectName, mUserID, fileName, filePassword As String
	Public importThread As Threading.Thread
    ''' <summary>
    ''' When True, Closing lets the form close even while an error is pending and the import thread
    ''' is alive.
    ''' </summary>
    Public overrideClose As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and calls the import on the form held in
    ''' TerrapeneFormsClass.ImportPackageForm, not on the instance that started it, so that
    ''' reference must point at this form.
    ''' </summary>
    Public Shared Sub startThread()
        TerrapeneFormsClass.ImportPackageForm.ImportPackageOffline()
        Application.DoEvents()
    End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Me.Close()
	End Sub

	Private Sub frmImportPackage_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try

			Me.lblTitle.Text = liLanguageEngine.GetListItem("e4f5b65b-1fcb-4691-ae55-7b4be4b51454")

			Me.Text = liLanguageEngine.GetListItem("b1fc5a26-ba1f-45d5-9cbc-0248201dcd91")
			ckzip.EnableEvents = True
            Dim zippass As Boolean = True : zippass = ckzip.OpenZip(fileName) 'Try to open zipfile without password. If it fails due to it being password protected it will be retried with password below
            ' Only a failure whose error text mentions a password gets a second try. Any other
            ' open failure falls through to CheckIfValidPackage, which then reports the file as
            ' not a package.
            If zippass = False And ckzip.LastErrorText.IndexOf("password") <> -1 Then
                ckzip.SetPassword(filePassword)
                ' A wrong password ends here with result 2, not as an invalid package.
                If Not ckzip.OpenZip(fileName) Then globalImportPackageErrorNumber = 2 : Me.Close() : Exit Sub
            ElseIf zippass = True And ckzip.Encryption <> 0 And filePassword <> "" Then
                ckzip.SetPassword(filePassword)
            End If

			' The thread is started only for a valid package. On the invalid path no thread
			' exists, so Closing lets the form close at once.
			If CheckIfValidPackage() Then
				importThread = New System.Threading.Thread(AddressOf startThread)
                importThread.Start()
            Else
                MsgBox(liLanguageEngine.GetListItem("77134b88-f993-4717-9925-11f01c82634a"))
                globalImportPackageErrorNumber = 6
                Me.Close()
			End If
		Catch ex As Exception
			showErrorMessage(ex, createParameterObjectArray(eventSender, eventArgs))
		End Try
	End Sub

	''' <summary>
	''' Reads projects.txml straight from the zip without extracting it. The package counts as valid
	''' only when the first element's ProjectID has the 36-character length of GUID text. Any
	''' runtime error, such as a missing entry, jumps to the label and returns False.
	''' </summary>
	Function CheckIfValidPackage() As Boolean
        Dim ValidXml As Boolean = False
        Dim projectID As String
        Dim xmlProjects As Chilkat.Xml = New Chilkat.Xml()
        Dim projectdir = ckzip.GetDirectoryAsXML()
        On Error GoTo ERR_CHECKIFVALIDPACKAGE
        xmlProjects.LoadXml(contentInflate(ckzip.GetEntryByName("projects.txml")))
        projectID = xmlProjects.FirstChild.GetAttrValue("ProjectID")
        If projectID.Length = 36 Then
            ValidXml = True
        End If
        Return ValidXml
ERR_CHECKIFVALIDPACKAGE:
        Err.Clear()
        Return ValidXml
    End Function
    '*******************************************************************************
    ' Function: extractZipToFolder()
    '
    ' Description: Extract the zip to client's folder
    '
    ' Returns: True/False
    '
    '
    ' Parameters :
    ' Name           Type                Description
    ' objZip         Zip                 The Zip object
    ' strDest        String              Destination folder
    '
    '*******************************************************************************
    Private Function extractZipToFolder(ByRef objZip As Chilkat.Zip, ByVal strDest As String)
        Dim projectdir As String
        Dim xmlDirTree As Chilkat.Xml
        Dim xmlDirTreeNode As Chilkat.Xml
        Dim xmlFileTreeNode As Chilkat.Xml
        Dim xmlDocuments As Chilkat.Xml
        Dim xmlDocumentNode As Chilkat.Xml
        Dim xmlSubDirTreeNode As Chilkat.Xml
        Dim xmlFileTreeNodeContent, xmlDirTreeNodeName, xmlSubDirTreeNodeName As String
        Dim intx, inty, zipEntryProgress, docEntryProgress As Integer
        Dim ProgressStep As Integer
        Dim subDirDocumentLink As String
        Dim documentLink As String
        Dim extractResult As Integer

        Try
            xmlDirTree = New Chilkat.Xml
            xmlDocuments = New Chilkat.Xml
            projectdir = ckzip.GetDirectoryAsXML()
            xmlDirTree.LoadXml(projectdir)

            ' The Double quotient is rounded into an Integer. For example, a Maximum of 100 over 8
            ' entries gives 12.5, which rounds to 12. updateProgress clamps any overshoot at
            ' Maximum.
            ProgressStep = pb.Maximum / objZip.NumEntries
            If xmlDirTree.NumChildrenHavingTag("file") > 0 Then

                For intx = 0 To xmlDirTree.NumChildrenHavingTag("file") - 1
                    updateProgress(ProgressStep)
                    xmlFileTreeNode = xmlDirTree.GetNthChildWithTag("file", intx)
                    xmlFileTreeNodeContent = xmlFileTreeNode.Content
                    ' projects.txml is never written to disk; ImportPackageOffline reads it from
                    ' the zip. Entries that would resolve outside strDest are skipped silently.
                    If xmlFileTreeNodeContent.ToLower() <> "projects.txml" AndAlso IsWithinFolder(strDest, xmlFileTreeNodeContent) Then
                        'Unpack file to temp folder
                        lblProgress.Text = liLanguageEngine.GetListItem("ff29782f-c2fc-4e3a-bdea-8f3f18160747") & " " & xmlFileTreeNodeContent
                        extractResult = extractItemFromZip(ckzip, xmlFileTreeNodeContent, strDest)
                        If extractResult <> 1 Then '1 = Success
                            gFailedFilename = xmlFileTreeNodeContent
                            extractZipToFolder = extractResult
                            Exit Function
                        End If
                    End If
                    updateProgress(ProgressStep)
                Next intx

                ' documents.txml must come out before the folder loop, because files are matched
                ' against its Document rows. A failure here aborts the whole extraction.
                extractResult = extractItemFromZip(ckzip, "documents" & strDirSep & "documents.txml", strDest)
                If extractResult <> 1 Then '1 = Success
                    gFailedFilename = "documents.txml"
                    extractZipToFolder = extractResult
                    Exit Function
                End If
                xmlDocuments.LoadXmlFile(strDest & "documents" & strDirSep & "documents.txml")

                For intx = 0 To xmlDirTree.NumChildrenHavingTag("dir") - 1
                    xmlDirTreeNode = xmlDirTree.GetNthChildWithTag("dir", intx)
                    xmlDirTreeNodeName = xmlDirTreeNode.GetAttrValue("name")
                    updateProgress(ProgressStep)

                    For inty = 0 To xmlDirTreeNode.NumChildrenHavingTag("file") - 1
                        xmlFileTreeNode = xmlDirTreeNode.GetNthChildWithTag("file", inty)
                        xmlFileTreeNodeContent = xmlFileTreeNode.Content
                        If xmlFileTreeNodeContent.ToLower() = "documents.txml" And xmlDirTreeNodeName.ToLower = "documents" Then
                            'Do not process documents.txml for the documents directory
                        ElseIf Not IsWithinFolder(strDest, xmlDirTreeNodeName & strDirSep & xmlFileTreeNodeContent) Then
                            'Entries resolving outside the destination folder are not extracted
                        Else

                            xmlDocumentNode = Nothing
                            ' Takes the first Document whose decoded DocumentLink contains the
                            ' file name as a substring. For example, "a.pdf" also matches a link
                            ' ending in "data.pdf".
                            For zipEntryProgress = 0 To xmlDocuments.NumChildrenHavingTag("Document") - 1
                                documentLink = UrlDecode(xmlDocuments.GetNthChildWithTag("Document", zipEntryProgress).GetAttrValue("DocumentLink"))
                                If documentLink IsNot Nothing Then
                                    If documentLink.IndexOf(xmlFileTreeNodeContent) <> -1 Then
                                        xmlDocumentNode = xmlDocuments.GetNthChildWithTag("Document", zipEntryProgress)
                                        Exit For
                                    End If
                                End If
                            Next zipEntryProgress
                            lblProgress.Text = liLanguageEngine.GetListItem("ff29782f-c2fc-4e3a-bdea-8f3f18160747") & " " & xmlDirTreeNodeName & strDirSep & xmlFileTreeNodeContent
                            If xmlDocumentNode IsNot Nothing Then
                                extractResult = extractItemFromZip(ckzip, xmlDirTreeNodeName & strDirSep & xmlFileTreeNodeContent, strDest, UrlDecode(xmlDocumentNode.GetAttrValue("Title")), xmlDocumentNode.GetAttrValue("fkTurtleBoxID"), xmlDocumentNode.GetAttrValue("fkTurtleBoxSectionID"), xmlDocumentNode.GetAttrValue("fkProcessID"))
                            Else
                                extractResult = extractItemFromZip(ckzip, xmlDirTreeNodeName & strDirSep & xmlFileTreeNodeContent, strDest)
                            End If
                            If extractResult <> 1 Then
                                ' Inside the "documents" folder a failed file does not stop the
                                ' loop. In any other folder it ends extraction with that code and
                                ' file name.
                                If xmlDirTreeNodeName.ToLower <> "documents" Then
                                    gFailedFilename = xmlFileTreeNodeContent
                                    extractZipToFolder = extractResult
                                    Exit Function
                                End If
                            End If
                            updateProgress(ProgressStep)
                        End If
                    Next inty

                    For inty = 0 To xmlDirTreeNode.NumChildrenHavingTag("dir") - 1
                        xmlSubDirTreeNode = xmlDirTreeNode.GetNthChildWithTag("dir", inty)
                        xmlSubDirTreeNodeName = xmlSubDirTreeNode.GetAttrValue("name")
                        updateProgress(ProgressStep)
                        ' In subfolders the Document row is matched by the subfolder name, not the
                        ' file name. The extractItemFromZip results are not checked, so failures
                        ' here never abort the extraction.
                        For zipEntryProgress = 0 To xmlSubDirTreeNode.NumChildrenHavingTag("file") - 1
                            xmlFileTreeNode = xmlSubDirTreeNode.GetNthChildWithTag("file", zipEntryProgress)
                            xmlFileTreeNodeContent = xmlFileTreeNode.Content
                            xmlDocumentNode = Nothing
                            For docEntryProgress = 0 To xmlDocuments.NumChildrenHavingTag("Document") - 1
                                subDirDocumentLink = UrlDecode(xmlDocuments.GetNthChildWithTag("Document", docEntryProgress).GetAttrValue("DocumentLink"))
                                If subDirDocumentLink IsNot Nothing Then
                                    If subDirDocumentLink.IndexOf(xmlSubDirTreeNodeName) <> -1 Then
                                        xmlDocumentNode = xmlDocuments.GetNthChildWithTag("Document", docEntryProgress)
                                        Exit For
                                    End If
                                End If
                            Next docEntryProgress

                            lblProgress.Text = liLanguageEngine.GetListItem("ff29782f-c2fc-4e3a-bdea-8f3f18160747") & " " & xmlDirTreeNodeName & strDirSep & xmlSubDirTreeNodeName & strDirSep & xmlFileTreeNodeContent
                            If Not IsWithinFolder(strDest, xmlDirTreeNodeName & strDirSep & xmlSubDirTreeNodeName & strDirSep & xmlFileTreeNodeContent) Then
                                'Entries resolving outside the destination folder are not extracted
                            ElseIf xmlDocumentNode IsNot Nothing Then
                                extractItemFromZip(ckzip, xmlDirTreeNodeName & strDirSep & xmlSubDirTreeNodeName & strDirSep & xmlFileTreeNodeContent, strDest, UrlDecode(xmlDocumentNode.GetAttrValue("Title")), xmlDocumentNode.GetAttrValue("fkTurtleBoxID"), xmlDocumentNode.GetAttrValue("fkTurtleBoxSectionID"), xmlDocumentNode.GetAttrValue("fkProcessID"))
                            Else
                                extractItemFromZip(ckzip, xmlDirTreeNodeName & strDirSep & xmlSubDirTreeNodeName & strDirSep & xmlFileTreeNodeContent, strDest)
                            End If
                            updateProgress(ProgressStep)
                        Next zipEntryProgress
                    Next inty
                Next intx
            End If
            xmlDocuments.SortByAttribute("CreateDate", 0)
            extractZipToFolder = 1
        Catch ex As Exception
            ' After a caught exception the return value stays Nothing, which ImportPackageOffline
            ' turns into error 5.
            showErrorMessage(ex, createParameterObjectArray(objZip, strDest), createParameterObjectArray(projectdir))
        End Try
    End Function

	''' <summary>
	''' Resolves both paths to full form and requires the entry's path to start with the destination
	''' plus a trailing separator. For example, strDest "C:\off\" with "..\x.txt" gives "C:\x.txt"
	''' and returns False. The separator also stops "C:\offX\a" from matching "C:\off". Paths that
	''' cannot be resolved return False.
	''' </summary>
	Private Function IsWithinFolder(ByVal strDest As String, ByVal relativePath As String) As Boolean
		Try
			Dim basePath As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(strDest), ".", strDest))
			If Not basePath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then basePath &= System.IO.Path.DirectorySeparatorChar
			' The concatenation assumes strDest already ends with a separator, which
			' ImportPackageOffline ensures.
			Dim fullPath As String = System.IO.Path.GetFullPath(strDest & relativePath)
			Return fullPath.StartsWith(basePath, System.StringComparison.OrdinalIgnoreCase)
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Post-order recursion: every child node of xml3d is flattened first, then xml3d is detached
	''' and appended to xmlflat. For P1 containing P2, xmlflat receives P2 with ParentProcessID set
	''' to P1's ProcessID, then P1 with that attribute removed.
	''' </summary>
	Function FlattenProcess(ByRef xml3d As Chilkat.Xml, ByRef xmlflat As Chilkat.Xml, ByRef parentprocessid As String)
		Try
			' The loop ends because each recursive call detaches the child it was given, so child
			' 0 is always a new node.
			Do Until xml3d.NumChildren = 0
				Call FlattenProcess(xml3d.GetChild(0), xmlflat, xml3d.GetAttrValue("ProcessID"))
			Loop

			If parentprocessid = "" Then
				xml3d.RemoveAttribute("ParentProcessID")
			Else 'First child
				xml3d.UpdateAttribute("ParentProcessID", parentprocessid)
			End If

			xml3d.RemoveFromTree()
			xmlflat.AddChildTree(xml3d)

		Catch ex As Exception
			showErrorMessage(ex, createParameterObjectArray(xml3d.GetXml, xmlflat.GetXml, parentprocessid))
		End Try

	End Function

	''' <summary>
	''' Swaps the attribute's value for its mapped GUID, so repeated IDs across the project,
	''' processes, report and documents all receive the same replacement.
	''' </summary>
	Function ReID(ByRef xmlnode As Chilkat.Xml, ByRef attributename As String)
		Dim id As String
		Try
			id = NewID(xmlnode.GetAttrValue(attributename))
			xmlnode.UpdateAttribute(attributename, id)
		Catch ex As Exception
			showErrorMessage(ex, createParameterObjectArray(xmlnode.GetXml, attributename))
		End Try

	End Function

	Private Sub updateProgress(ByVal progress As Integer)
		' Clamps at Maximum. For example, a Value of 90 plus 12 against a Maximum of 100 sets the
		' bar to 100.
		If pb.Value + progress < pb.Maximum Then
			pb.Value += progress
		Else
			pb.Value = pb.Maximum
		End If
	End Sub

	Public Sub UpdateProjectName()
		Try
			Dim xmlProjects As Chilkat.Xml = New Chilkat.Xml

			xmlProjects.LoadXml(contentInflate(ckzip.GetEntryByName("projects.txml")))

			Dim newProjectName As String
			newProjectName = xmlProjects.FirstChild.GetAttrValue("ProjectName")

			' A name the caller set wins over the package's ProjectName.
			If projectName = "" Then projectName = newProjectName

		Catch ex As Exception
			showErrorMessage(ex, createParameterObjectArray())
		End Try
	End Sub


	Private Sub ckzip_OnToBeUnzipped(ByVal sender As System.Object, ByVal args As Chilkat.ToBeUnzippedEventArgs) Handles ckzip.OnToBeUnzipped
		Try
			' The comparison is case-insensitive through LCase. Whenever the zip raises this
			' event, projects.txml is excluded from extraction.
			If LCase(args.FileName) = "projects.txml" Then 'Don't extract this
				args.Exclude = True
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub ckzip_OnUnzipPercentDone(ByVal sender As System.Object, ByVal args As Chilkat.UnzipPercentDoneEventArgs) Handles ckzip.OnUnzipPercentDone
		' Scales percent to the bar's range. For example, a Maximum of 200 at 40 percent gives 80.
		pb.Value = (pb.Maximum / 100) * args.PercentDone
		System.Windows.Forms.Application.DoEvents()
	End Sub

	Private Sub frmImportPackage_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Closing is allowed with no error, with no thread (as in the early closes from Load),
		' with a finished thread, or when overrideClose is set. The zip is disposed only when the
		' close goes ahead.
		If globalImportPackageErrorNumber = 0 OrElse importThread Is Nothing OrElse Not importThread.IsAlive OrElse overrideClose Then
			If importThread IsNot Nothing Then abortThread(importThread)
			e.Cancel = False
			ckzip.Dispose()
		Else 'Error number indicates all is not well and we should wait until user clicks ok. Unresumed threads won't die properly.
			e.Cancel = True
		End If
	End Sub
	''' <summary>
	''' Imports the package into the offline folder mPostPage: extracts it (extractZipToFolder),
	''' gives the project and its processes new IDs, flattens the processes (each names its
	''' ParentProcessID) and writes them as projects.txml there; documents.txml follows the new
	''' process IDs, and a document whose name and content are already there is kept once.
	''' Extraction failures go in the document error report (GETDOCUMENTERRORS). Result in
	''' globalImportPackageErrorNumber: 0 imported, else the extraction code of gFailedFilename
	''' (Load gives 2 for a wrong password, 6 for a file that is not a package).
	''' </summary>
	Public Sub ImportPackageOffline()
		Try
			' Paths below are built by plain concatenation, so the destination must end with a
			' separator.
			Dim destination As String = mPostPage
			If Not destination.EndsWith(strDirSep) Then destination &= strDirSep
			mIDNew = New Scripting.Dictionary
			UpdateProjectName()
			initDocumentErrorReport(3, fileName)
			documentErrorXML.UpdateAttribute("ProjectName", projectName)
			' extractZipToFolder has no declared return type, so its result is held as Object.
			' Nothing means it caught an exception and is mapped to 5.
			Dim result As Object = extractZipToFolder(ckzip, destination)
			If result Is Nothing Then result = 5
			If result <> 1 Then
				globalImportPackageErrorNumber = result
				Exit Sub
			End If

			Dim package As New Chilkat.Xml
			' projects.txml is read from the zip again, since it was never extracted.
			package.LoadXml(contentInflate(ckzip.GetEntryByName("projects.txml")))
			Dim project As Chilkat.Xml = package.FirstChild
			ReID(project, "ProjectID")
			project.UpdateAttribute("ProjectName", projectName)
			Dim flat As New Chilkat.Xml
			' Each call detaches one top-level Process together with its subtree, so the count
			' falls until every process sits in flat, children before their parents.
			Do While project.NumChildrenHavingTag("Process") > 0
				FlattenProcess(project.GetChildWithTag("Process"), flat, "")
			Loop
			' The order within flat does not matter for the links. For P1 ("a") with child P2
			' ("b"), P2 comes first: "b" maps to G1 and its parent "a" maps to G2, and P1 then
			' finds "a" already mapped to G2.
			Do While flat.NumChildren > 0
				Dim process As Chilkat.Xml = flat.GetChild(0)
				process.RemoveFromTree()
				ReID(process, "ProcessID")
				' Top-level processes lost ParentProcessID in FlattenProcess, so this check leaves
				' them without one.
				If process.GetAttrValue("ParentProcessID") IsNot Nothing Then ReID(process, "ParentProcessID")
				project.AddChildTree(process)
			Loop
			' The report's rows were written during extraction, with the package's process IDs.
			For i As Integer = 0 To documentErrorXML.NumChildrenHavingTag("Document") - 1
				ReID(documentErrorXML.GetNthChildWithTag("Document", i), "ProcessID")
			Next
			saveString(destination & "projects.txml", package.GetXml())

			Dim documentsFile As String = destination & "documents" & strDirSep & "documents.txml"
			Dim documents As New Chilkat.Xml
			documents.LoadXmlFile(documentsFile)
			Dim hashes As New HashInfo
			For i As Integer = 0 To documents.NumChildrenHavingTag("Document") - 1
				Dim document As Chilkat.Xml = documents.GetNthChildWithTag("Document", i)
				' fkProcessID goes through the same map, so each document keeps pointing at its
				' renamed process. An ID not seen before gets a fresh GUID.
				ReID(document, "fkProcessID")
				Dim file As String = destination & UrlDecode(document.GetAttrValue("DocumentLink"))
				' When hashes reports the file as already seen, the copy is deleted and the
				' document takes the link from getCurrentLink. Otherwise the file is registered
				' together with its link.
				If hashes.fileExists(file) Then
					deleteFile(file)
					document.UpdateAttribute("DocumentLink", hashes.getCurrentLink())
				Else
					hashes.addFile(file, document.GetAttrValue("DocumentLink"))
				End If
			Next
			saveString(documentsFile, documents.GetXml())
			' Zero is set only after both files have been saved.
			globalImportPackageErrorNumber = 0
		Catch ex As Exception
			globalImportPackageErrorNumber = 5
			showErrorMessage(ex, createParameterObjectArray(fileName, mPostPage))
		Finally
			' Closed once this thread has ended, as Closing waits for it while an error is pending.
			Me.BeginInvoke(New MethodInvoker(Sub()
				' This sits in Finally, so it also runs after the early Exit Sub on an extraction
				' failure. Join runs on the UI thread and waits for this worker to finish before
				' Close.
				importThread.Join()
				Close()
			End Sub))
		End Try
	End Sub

	''' <summary>
	''' A new GUID for an ID of the package, the same one each time the ID comes again, so that
	''' references (ParentProcessID, fkProcessID) follow their process. "" stays "".
	''' </summary>
	Private Function NewID(ByVal oldID As String) As String
		If oldID = "" Then Return oldID
		' A linear search over the keys. Scripting.Dictionary keeps insertion order, so a new pair
		' lands at Count - 1 and Keys and Items share indexes. For example, the first "x" is added
		' at index 0, and a later "x" is found there.
		Dim index As Integer = Array.IndexOf(mIDNew.Keys, oldID)
		If index = -1 Then
			mIDNew.Add(oldID, System.Guid.NewGuid().ToString())
			index = mIDNew.Count - 1
		End If
		Return mIDNew.Items(index)
	End Function
End Class
End Namespace
