' Wraps file-system, dialog and HTTP transfer work for the rest of the program, and mostly reports
' outcomes as small integer or string codes instead of raising errors. Moves and copies avoid
' overwriting by trying numbered names such as name(1). They can also compare content hashes
' through HashInfo, so an identical destination lets the source be deleted instead. Text loads and
' saves go through loadString and saveString, and saveString refuses anything isValidXML rejects.
' Uploads and document views hand their parameters to the shared UploadForm or DownloadForm and
' wait on the modal dialog, while DownloadDocumentToFile and DownloadStandardFile fetch bytes with
' WebClient. The fileExistsSpecial and folderExistsSpecial probes call each other once, guarded by
' avoidRecursion, and can publish their result through MainForm.sf for threaded callers.
Option Explicit On

#Region "REQUIRED Namespaces"
Imports System
Imports System.Xml
Imports System.IO


#End Region


Namespace Terrapene
Module FileAccess


#Region "Public Function movePath"
    ''' <summary>
    ''' Returns a numeric code as a string. "6" means the source matched pathDest by hash and was
    ''' deleted. "1" means it matched a numbered candidate or was moved under a new name. "0" means
    ''' it was moved to pathDest as given. "2" to "5" cover a too-long path, denied access, other IO
    ''' errors and any other exception. pathDest is ByRef and is rewritten to the path actually used
    ''' whenever the code is "1".
    ''' </summary>
    Public Function movePath(ByRef pathSource As String, ByRef pathDest As String, ByRef isFolder As Boolean, Optional ByRef checkHashes As Boolean = True) As String
        Try


            ' OrElse short-circuits, so with checkHashes False no hashing or deletion happens at
            ' all before the collision search.
            If Not (checkHashes) OrElse Not (checkHashesAndDeleteIfMatches(pathSource, pathDest, isFolder)) Then
                ' Only check checkHashesAndDeleteIfMatches( ) if requested
                ' File/folder don't match (or we didn't bother to check), move/rename it:

                Dim i As Integer = 1
                ' tempPath holds the current candidate name; if nothing exists at pathDest the
                ' loops below never run and the move targets pathDest itself.
                Dim tempPath As String = pathDest

                If isFolder Then
                    ' Folder: increment appending ' (2)...' style
                    Do While IO.Directory.Exists(tempPath)
                        ' The suffix is always appended to the original name, never to the
                        ' previous candidate, and i starts at 1: "C:\a\b" gives "C:\a\b(1)", then
                        ' "C:\a\b(2)".
                        tempPath = pathDest & "(" & i.ToString & ")"
                        i += 1
                        ' Each new candidate is hash-checked before the loop tests it again; a
                        ' candidate that does not exist makes the check return False, so the loop
                        ' ends and the move goes there.
                        If checkHashes AndAlso CBool(checkHashesAndDeleteIfMatches(pathSource, tempPath, isFolder)) Then
                            pathDest = tempPath
                            Return CStr(1)
                        End If
                    Loop
                Else
                    ' File: increment appending ' (2)...' style
                    Do While IO.File.Exists(tempPath)
                        ' The counter goes before the extension: pathDest "C:\a\r.txt" yields
                        ' "C:\a\r(1).txt", then "C:\a\r(2).txt".
                        tempPath = IO.Path.GetDirectoryName(pathDest) & strDirSep & IO.Path.GetFileNameWithoutExtension(pathDest) & "(" & i.ToString & ")" & IO.Path.GetExtension(pathDest)
                        i += 1
                        If checkHashes AndAlso CBool(checkHashesAndDeleteIfMatches(pathSource, tempPath, isFolder)) Then
                            pathDest = tempPath
                            Return CStr(1)
                        End If
                    Loop
                End If
                ' Rename/move the folder once safe:
                IO.Directory.Move(pathSource, tempPath)


                ' Equal strings mean no collision occurred and the caller's pathDest is already
                ' right; otherwise pathDest is replaced by the numbered name.
                Select Case pathDest

                    Case tempPath
                        Return CStr(0)
                    Case Else
                        pathDest = tempPath

                        Return CStr(1)

                End Select
            Else
                Return CStr(6)
            End If

        Catch ex1 As System.IO.PathTooLongException
            ' PathTooLongException derives from IOException, so its handler must stay before the
            ' IOException handler or code "2" would turn into "4".
            Return CStr(2)
        Catch ex2 As System.UnauthorizedAccessException
            Return CStr(3)
        Catch ex3 As System.IO.IOException
            Return CStr(4)
        Catch ex As Exception

            Return CStr(5)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns True only after deleting the source, which needs both paths to exist as the kind
    ''' isFolder names and their HashInfo hash strings to be equal; folders are deleted with all
    ''' their contents. AndAlso means hashing only runs when both paths exist. Any missing side or
    ''' differing hash returns False and leaves both paths untouched.
    ''' </summary>
    Public Function checkHashesAndDeleteIfMatches(ByVal pathSource As String, ByVal pathDest As String, ByVal isFolder As Boolean)
        Dim hi As New HashInfo
        If (isFolder) AndAlso (IO.Directory.Exists(pathSource) AndAlso IO.Directory.Exists(pathDest)) AndAlso (hi.generateFolderHashString(pathSource) = hi.generateFolderHashString(pathDest)) Then
            ' Destination folder exists and matches:
            IO.Directory.Delete(pathSource, True)
            Return True

        ElseIf Not (isFolder) AndAlso IO.File.Exists(pathSource) AndAlso IO.File.Exists(pathDest) AndAlso (hi.generateFileHashString(pathSource) = hi.generateFileHashString(pathDest)) Then
            ' Destination file exists and matches source:
            IO.File.Delete(pathSource)
            Return True

        Else
            ' Else not everything matched:
            Return False

        End If
    End Function

#Region " Public Function createFolder( ByRef foldername As String ) As Boolean "

    ''' <summary>
    ''' Returns True both when the folder already existed and when it was created, and
    ''' DirectoryInfo.Create also builds any missing parent folders. Any exception is reported
    ''' through showErrorMessage with the folder name and yields False.
    ''' </summary>
    Public Function createFolder(ByRef foldername As String) As Boolean
        Dim fi As IO.DirectoryInfo


        Try

            fi = New IO.DirectoryInfo(foldername)

            If Not (fi.Exists) Then
                fi.Create()
            End If

            Return True
        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(foldername), Nothing, 0)
            Return False
        End Try
    End Function

#End Region

#Region " Public Function deleteFile( ByRef Filename As String ) As Boolean "

    ''' <summary>
    ''' A file that is already absent counts as success, so True means the file is gone, not that
    ''' something was deleted.
    ''' </summary>
    Public Function deleteFile(ByRef Filename As String) As Boolean
        Dim fi As IO.FileInfo


        Try

            fi = New IO.FileInfo(Filename)

            If fi.Exists Then
                fi.Delete()
            End If

            Return True
        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(Filename), Nothing, 0)
            Return False
        End Try
    End Function

#End Region

#Region " Public Function deleteFolder( ByRef foldername As String ) As Boolean "

    ''' <summary>
    ''' Delete(True) removes the folder with everything inside it; as in deleteFile, a missing
    ''' folder returns True.
    ''' </summary>
    Public Function deleteFolder(ByRef foldername As String) As Boolean
        Dim fi As IO.DirectoryInfo

        Try

            fi = New IO.DirectoryInfo(foldername)

            If fi.Exists Then
                fi.Delete(True)
            End If

            Return True
        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(foldername), Nothing, 0)
            Return False
        End Try
    End Function

#End Region

#Region " Public Sub copyFile( ByRef Source As String, ByRef destination As String ) "

    ''' <summary>
    ''' Copies only when the source exists and otherwise does nothing; errors are reported but not
    ''' returned, so the caller gets no result either way.
    ''' </summary>
    Public Sub copyFile(ByRef Source As String, ByRef destination As String)
        Dim fi As IO.FileInfo

        Try

            fi = New IO.FileInfo(Source)

            If fi.Exists Then

                Dim lastFolderIndex As Integer = destination.LastIndexOf(strDirSep)
                ' The parent folder is created only when a separator is found past position 0; a
                ' bare name such as "out.txt" gives -1 and is copied relative to the current
                ' directory.
                If lastFolderIndex > 0 Then

                    Dim folderLocation As New IO.DirectoryInfo(destination.Substring(0, lastFolderIndex))
                    If Not folderLocation.Exists Then
                        folderLocation.Create()
                    End If
                End If
                ' True makes CopyTo overwrite an existing destination file.
                fi.CopyTo(destination, True)

            End If

        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(Source, destination), Nothing, 0)
        End Try
    End Sub

#End Region

#Region " Public Sub copyFileReturnExists( ByRef Source As String, ByRef destination As String ) "

    ''' <summary>
    ''' Runs the same copy steps as copyFile but returns True after copying, and False when the
    ''' source is missing or any error other than a too-long path was reported.
    ''' </summary>
    Public Function copyFileReturnExists(ByRef Source As String, ByRef destination As String) As Boolean
        Dim fi As IO.FileInfo

        Try

            fi = New IO.FileInfo(Source)

            If fi.Exists Then

                Dim lastFolderIndex As Integer = destination.LastIndexOf(strDirSep)
                If lastFolderIndex > 0 Then

                    Dim folderLocation As New IO.DirectoryInfo(destination.Substring(0, lastFolderIndex))
                    If Not folderLocation.Exists Then
                        folderLocation.Create()
                    End If

                End If

                fi.CopyTo(destination, True)

                Return True
            Else
                Return False
            End If
        Catch ex1 As System.IO.PathTooLongException

            ' A too-long path goes back to the caller as a new exception instead of being shown,
            ' and the original exception's message is not carried along.
            Throw New PathTooLongException
        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(Source, destination), Nothing, 0)
            Return False
        End Try
    End Function

#End Region

#Region " Public Sub uploadFile( ByRef Filename As String, ByVal oSock As clsSocket ) "

    ''' <summary>
    ''' Return codes: 0 uploaded, 1 file missing, 2 larger than maxUpload, 3 empty file, 4 dialog
    ''' closed with another result or an error, 5 cancelled. maxUpload is a byte count: the default 536870912 is
    ''' 512 MiB, and "-1" removes the limit.
    ''' </summary>
    Public Function uploadFile(ByRef docid As String, ByRef Filename As String, ByRef strURL As String, Optional ByVal maxUpload As String = "536870912") As Integer
        Dim filesize As Long
        Dim rc As DialogResult
        Dim fullURL As String

        Dim targetDomain As String
        Dim targetPort As String
        Dim targetProtocol As String
        Dim targetScript As String

        Try
            targetProtocol = mHTTP.GetProtoFromURL(strURL)
            targetDomain = mHTTP.GetDomainFromURL(strURL)
            targetPort = CStr(mHTTP.GetPortFromURL(strURL))
            targetScript = mHTTP.GetScriptFromURL(strURL)

            fullURL = LCase(targetProtocol) & "://" & targetDomain & ":" & targetPort & targetScript & "?docid=" & docid

            ' Check to make sure that there is a file to upload
            If Not (IO.File.Exists(Filename)) Then

                Return 1

            Else
                ' FileLen gives the size in bytes for the maxUpload test. With the default limit,
                ' a 600000000-byte file returns 2, while "-1" skips the limit. A non-numeric
                ' maxUpload makes Convert.ToInt64 throw, and the general handler turns that into
                ' 4.
                filesize = FileLen(Filename)

                ' Now compare the filesize against the maxUpload
                If filesize > Convert.ToInt64(maxUpload) And Convert.ToInt64(maxUpload) <> -1 Then

                    Return 2

                ElseIf (filesize = 0) Then

                    Return 3

                Else

                    ' The form's filename and fullURL are set before ShowDialog, which blocks
                    ' until the form closes; only its DialogResult is read back and mapped to 0, 5
                    ' or 4.
                    TerrapeneForms.FormInitialize(TerrapeneForms.UploadForm)
                    'Next, pass some parameters to the form
                    TerrapeneForms.UploadForm.filename = Filename
                    TerrapeneForms.UploadForm.fullURL = fullURL

                    rc = TerrapeneForms.UploadForm.ShowDialog()
                    TerrapeneForms.UploadForm.Hide()
                    TerrapeneForms.UploadForm.Close()

                    If (rc = DialogResult.OK) Then
                        Return (0)
                    ElseIf (rc = DialogResult.Cancel) Then
                        Return (5)
                    Else
                        Return (4)
                    End If
                End If
            End If

        Catch ex1 As System.Threading.ThreadAbortException

        Catch ex As Exception

            ' An aborted thread never reaches this handler because the empty ThreadAbortException
            ' handler catches it first, and the runtime raises the abort again when that handler
            ' ends unless it is reset.
            showErrorMessage(ex, createParameterObjectArray(Filename), Nothing, 0)
            Return 4
        End Try

    End Function

#End Region

#Region " Public Function loadString( ByRef Filename As String, ByRef data As String ) As Integer "

    ''' <summary>
    ''' Reads the whole file into the ByRef data. It returns 1 for content that is not blank, 3 when
    ''' the content is empty or only whitespace, 4 when the folder or file is missing, 2 when access
    ''' is denied, 5 for other IO errors and 0 for anything else. data keeps its previous value if
    ''' opening or reading fails.
    ''' </summary>
    Public Function loadString(ByRef Filename As String, ByRef data As String) As Integer
        '' Use for loading text-based files
        Dim fs As FileStream
        Dim sReader As StreamReader

        Dim rc As Integer = 1

        Try

            Try
                fs = IO.File.OpenRead(Filename)
                sReader = New StreamReader(fs)
                data = sReader.ReadToEnd()
                If data.Trim = "" Then
                    rc = 3
                End If
            Catch dirnf As System.IO.DirectoryNotFoundException
                ' Both not-found handlers must stay ahead of the IOException handler because both
                ' exception types derive from IOException; reordering would turn code 4 into 5.
                rc = 4
            Catch filenf As System.IO.FileNotFoundException
                rc = 4
            Catch uae As System.UnauthorizedAccessException
                rc = 2
            Catch ioe As IO.IOException
                rc = 5
            Catch ex As Exception

                rc = 0
            Finally

                ' Closing in Finally releases the file handle on every path; the outer Try only
                ' reports errors raised while closing.
                If Not (fs Is Nothing) Then

                    fs.Close()
                End If
                If Not (sReader Is Nothing) Then

                    sReader.Close()
                End If
            End Try

        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(Filename), Nothing, 0)
        End Try

        Return rc

    End Function

#End Region

#Region " Public Function loadBinary( ByRef Filename As String ) As String "

    ''' <summary>
    ''' Reads the file through the Visual Basic file-number API. A string of LOF null characters is
    ''' sized to the file length and FileGet fills it from the file. On error the number is closed,
    ''' the error is shown, and the result is whatever strFileData holds, which is Nothing if the
    ''' failure came before the buffer was created.
    ''' </summary>
    Public Function loadBinary(ByRef Filename As String) As String
        '' Use for loading binary files
        Dim FileNumber As Integer
        Dim strFileData As String

        Try

            FileNumber = FreeFile() ' get the free file number
            FileOpen(FileNumber, Filename, OpenMode.Binary, OpenAccess.Read)
            ' CInt limits the buffer to Integer range, so a file longer than Integer.MaxValue
            ' bytes throws here and ends in the handler.
            strFileData = New String(CChar(vbNullChar), CInt(LOF(FileNumber)))
            FileGet(FileNumber, strFileData)
            FileClose(FileNumber)
        Catch ex As Exception
            FileClose(FileNumber)

            showErrorMessage(ex, createParameterObjectArray(Filename), Nothing, 0)
        End Try

        Return strFileData

    End Function

#End Region

#Region " Public Function saveString( ByRef Filename As String, ByRef data As String ) As Integer "

    ''' <summary>
    ''' Returns 1 after writing, 3 for a rejected base name or empty data, 6 when data is not
    ''' well-formed XML, 4 for a too-long path, 2 for denied access, 5 for other IO errors and 0
    ''' after reporting any other exception.
    ''' </summary>
    Public Function saveString(ByRef Filename As String, ByRef data As String) As Integer
        Try
            ' Get the filename

            Dim sBaseName As String = System.IO.Path.GetFileNameWithoutExtension(Filename)

            ' The target folder is created before the name checks, so a rejected name such as
            ' "undefined.xml" can still leave its folder behind. A Filename without strDirSep
            ' makes LastIndexOf return -1 and Substring throw, which ends in the last handler with
            ' 0.
            Dim sLocation As String = Filename.Substring(0, Filename.LastIndexOf(strDirSep))
            createFolder(sLocation)
            ' Check the filename

            Select Case sBaseName
                Case "undefined"
                    Return 3


                Case "-1"
                    Return 3


                Case ""
                    Return 3

            End Select

            If Not (isValidXML(data)) Then
                Return (6)
            Else

                If Len(data) > 0 Then
                    ' A StreamWriter opened on a path replaces any existing file and writes UTF-8,
                    ' and Using closes it before 1 is returned.
                    Using sr As New StreamWriter(Filename)
                        sr.Write(data)
                    End Using
                    Return 1

                Else
                    Return 3
                End If
            End If

        Catch ex1 As System.IO.PathTooLongException
            ' As in movePath, PathTooLongException is caught before its base IOException so that
            ' it keeps its own code.
            Return 4
        Catch ex2 As System.UnauthorizedAccessException
            Return 2
        Catch ex3 As IO.IOException
            Return 5
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(Filename, data), Nothing, 0)
            Return (0)
        End Try


    End Function

#End Region


#Region "Helper subs for saves"

    ''' <summary>
    ''' Only well-formedness is checked: any string LoadXml parses returns True, while "undefined"
    ''' and "-1" are rejected before parsing. An empty string fails LoadXml and returns False.
    ''' </summary>
    Public Function isValidXML(ByRef data As String) As Boolean
        ' Given string data, this determines if data is valid xml:
        If data = "undefined" Or data = "-1" Then Return False

        Dim xmlDoc As XmlDocument

        Try


            xmlDoc = New XmlDocument
            ' With no resolver, external DTDs and entities referenced by the data are not fetched
            ' while parsing.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(data)
            Return True

        Catch ex As Exception
            ' this contains invalid XML data
            Return False

        End Try

    End Function

#End Region


#Region " Public Function selectFile( ByRef strFilter As String, Optional ByRef currentPath As String = "" ) As String "

    ''' <summary>
    ''' Shows an open-file dialog and returns the chosen path, or "" on cancel or error. MainForm is
    ''' disabled while the dialog is up and re-enabled in Finally on every path. currentPath is
    ''' ByRef, so the caller's variable comes back with forward slashes turned into backslashes.
    ''' </summary>
    Public Function selectFile(ByRef strFilter As String, Optional ByRef currentPath As String = "") As String
        Try
            Dim openDialog As New OpenFileDialog

            ' Set the filter appropriately
            ' Filter is of the form: *.vb|*.vb
            If strFilter = "" Then
                openDialog.Filter = liLanguageEngine.GetListItem("fd07f326-cdb3-4a48-9f37-8119033431eb") & " (*.*)|*.*"
            Else
                openDialog.Filter = strFilter
            End If
            TerrapeneForms.MainForm.Enabled = False

            'set the current path
            currentPath = currentPath.Replace("/", "\")
            ' For "C:/docs/a.txt" the normalized path is "C:\docs\a.txt", strIndex is 7 and
            ' newCurrentDir is "C:\docs\". The whole path is tried as a folder first, then its
            ' parent. A path with no backslash past position 0 leaves InitialDirectory unset.
            Dim strIndex = currentPath.LastIndexOf("\")
            If strIndex > 0 Then
                Dim newCurrentDir As String = currentPath.Substring(0, strIndex + 1)
                If IO.Directory.Exists(currentPath & "\") Then
                    openDialog.InitialDirectory = currentPath & "\"

                ElseIf IO.Directory.Exists(newCurrentDir) Then


                    openDialog.InitialDirectory = newCurrentDir

                End If
            End If

            openDialog.Title = liLanguageEngine.GetListItem("710b6718-77a2-43df-99de-5f4050d2aa35")
            openDialog.ReadOnlyChecked = True
            If openDialog.ShowDialog() = DialogResult.OK Then
                Return openDialog.FileName
            Else
                Return ""
            End If
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(strFilter, currentPath), Nothing, 0)
            Return ""

        Finally
            TerrapeneForms.MainForm.Enabled = True
        End Try
    End Function

#End Region

#Region " Public Function selectFolder( Optional ByRef currentPath As String = "" ) As String"

    ''' <summary>
    ''' Follows the same flow as selectFile with a folder browser and returns the chosen folder or
    ''' "". A NotSupportedException is swallowed without a message, while other errors are reported.
    ''' </summary>
    Public Function selectFolder(Optional ByRef currentPath As String = "") As String
        Try

            Dim fbDialog As New System.Windows.Forms.FolderBrowserDialog

            TerrapeneForms.MainForm.Enabled = False

            'set the current path
            currentPath = currentPath.Replace("/", "\")
            Dim strIndex = currentPath.LastIndexOf("\")
            If strIndex > 0 Then
                Dim newCurrentDir As String = currentPath.Substring(0, strIndex + 1)
                ' The whole path is tested without an added backslash, and its parent with a
                ' trailing backslash is the fallback. For "D:\work\new" with only "D:\work"
                ' present, the browser starts at "D:\work\".
                If IO.Directory.Exists(currentPath) Then
                    fbDialog.SelectedPath = currentPath
                ElseIf IO.Directory.Exists(newCurrentDir) Then
                    fbDialog.SelectedPath = newCurrentDir
                End If
            End If

            If fbDialog.ShowDialog = DialogResult.OK Then
                Return fbDialog.SelectedPath
            Else
                Return ""
            End If
        Catch ex As System.NotSupportedException
            Return ""
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(currentPath), Nothing, 0)
            Return ""

        Finally
            TerrapeneForms.MainForm.Enabled = True
        End Try
    End Function

#End Region


#Region " Public Function selectFileToSave End Sub "

    ''' <summary>
    ''' Returns the chosen save path or "", and disables MainForm the same way selectFile does.
    ''' CheckFileExists and CreatePrompt are off, so a new name is accepted without prompting. An
    ''' empty DialogTitle or strFilter falls back to text from liLanguageEngine.
    ''' </summary>
    Public Function selectFileToSave(ByRef strFilter As String, Optional ByRef DialogTitle As String = "", Optional ByRef DefaultFileName As String = "", Optional ByRef DefaultFileExtension As String = "", Optional ByRef currentPath As String = "") As String
        Try

            Dim saveFile As New SaveFileDialog
            ' Filter is of the form: *.vb|*.vb
            saveFile.CheckFileExists = False

            If strFilter = "" Then
                saveFile.Filter = liLanguageEngine.GetListItem("3d29e05e-767c-42bc-902a-dc02bd399229") & " (*.*)|*.*"
            Else
                saveFile.Filter = strFilter
            End If

            TerrapeneForms.MainForm.Enabled = False

            saveFile.CreatePrompt = False
            saveFile.FileName = DefaultFileName
            saveFile.DefaultExt = DefaultFileExtension
            If DialogTitle = "" Then
                saveFile.Title = liLanguageEngine.GetListItem("e969c544-f017-4cbe-a436-894d5c9157f2")
            Else
                saveFile.Title = DialogTitle
            End If

            'set the current path
            currentPath = currentPath.Replace("/", "\")

            ' Unlike selectFile, only the part up to the last backslash is tried: "C:\out\r.xml"
            ' opens in "C:\out\" when that folder exists.
            Dim strIndex = currentPath.LastIndexOf("\")
            If strIndex > 0 Then
                Dim newCurrentDir As String = currentPath.Substring(0, strIndex + 1)
                If IO.Directory.Exists(newCurrentDir) Then
                    saveFile.InitialDirectory = newCurrentDir
                End If
            End If
            If saveFile.ShowDialog() = DialogResult.OK Then
                Return saveFile.FileName
            Else
                Return ""
            End If
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(strFilter, DialogTitle, DefaultFileName, DefaultFileExtension, currentPath), Nothing, 0)
            Return ""
        Finally
            TerrapeneForms.MainForm.Enabled = True
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns 1 when all parts were written and the file is non-empty. Returns 0 when a part came
    ''' back empty, a request failed or the file ended up empty. localFilename is ByRef and receives
    ''' the name actually used.
    ''' </summary>
    Public Function DownloadDocumentToFile(ByVal URL As String, ByRef localFilename As String, ByVal documentID As String, ByVal NumParts As Integer, Optional ByVal progressControl As Terrapene.mkccontrols.windows.forms.control.evnora_ProgressBar = Nothing, Optional ByVal progressIncrement As Integer = 0) As Integer
        Dim contents() As Byte
        Dim i As Integer
        ' originalFilename keeps the requested name so that each numbered attempt is built from it
        ' rather than from the previous attempt.
        Dim originalFilename As String = localFilename
        i = 0
        Do While IO.File.Exists(localFilename)
            i = i + 1
            Dim fndpos = originalFilename.LastIndexOf(".")

            ' A dot counts as the start of the extension only when it lies after the last slash or
            ' backslash. "C:\d\rep.pdf" becomes "C:\d\rep(1).pdf", while "C:\d.x\rep" becomes
            ' "C:\d.x\rep(1)".
            If fndpos > originalFilename.LastIndexOfAny(New Char() {"\"c, "/"c}) Then
                localFilename = originalFilename.Insert(fndpos, "(" & i.ToString & ")")
            Else
                localFilename = originalFilename & "(" & i.ToString & ")"
            End If
            ' After 1000 numbered attempts the loop stops, and File.Create below then overwrites
            ' the last name tried.
            If i > 1000 Then
                Exit Do
            End If
        Loop

        ' The file is created outside the Try, so a failure to create it reaches the caller as an
        ' exception instead of a 0 return.
        Dim fs As System.IO.FileStream = System.IO.File.Create(localFilename)
        Dim myWebClient As New System.Net.WebClient()

        Try
            ' Initialize the target

            Dim partURL As String

            Dim part As Integer
            For part = 1 To NumParts


                ' Parts are requested in order from 1 to NumParts and appended as they arrive, and
                ' Rnd() adds a random value so repeated requests differ in URL. A NumParts of 0 or
                ' less sends no request, leaves an empty file and returns 0.
                partURL = URL & "?docid=" & documentID & "&part=" & part & "&" & Rnd()

                contents = myWebClient.DownloadData(partURL)

                ' An empty part returns 0 at once and leaves the bytes already written in the
                ' file; Finally still closes the stream.
                If contents.Length <= 0 Then
                    Return 0
                Else
                    fs.Write(contents, 0, contents.Length)
                    ' The download runs on the dialog's worker thread; the bar is set on its own.
                    If Not (progressControl Is Nothing) Then
                        ' BeginInvoke queues the increment on the bar's own thread without waiting
                        ' for it to run.
                        progressControl.BeginInvoke(New MethodInvoker(Sub() progressControl.Value += progressIncrement))
                    End If

                    ' DoEvents lets pending window messages be processed between parts.
                    Application.DoEvents()

                End If
            Next
            ' The stream is closed before FileLen so that all written bytes are flushed and
            ' counted; closing an already closed FileStream again in Finally has no effect.
            fs.Close()

            ' Check that the file wasn't 0 KB
            If (FileLen(localFilename) = 0) Then
                Return (0)
            Else
                Return (1)
            End If
        Catch ex1 As System.Threading.ThreadAbortException

        Catch ex As Exception
            Return (0)
        Finally

            If Not (fs Is Nothing) Then
                fs.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Fetches one file in a single request, passing filename as the file query parameter, and
    ''' writes it to localFilename. It returns 1 for non-empty content and 0 for empty content or
    ''' any error. localFilename is created or overwritten before the request, so an empty file
    ''' stays there after a failure.
    ''' </summary>
    Public Function DownloadStandardFile(ByVal URL As String, ByVal localFilename As String, ByVal filename As String) As Integer
        Dim contents() As Byte
        Dim myWebClient As New System.Net.WebClient()
        Dim fs As System.IO.FileStream = System.IO.File.Create(localFilename)
        Try

            ' Initialize the target
            URL = URL & "?file=" & filename

            contents = myWebClient.DownloadData(URL)

            If contents.Length <= 0 Then
                Return 0
            Else
                fs.Write(contents, 0, contents.Length)
                fs.Close()

                ' Check that the file wasn't 0 KB
                If (FileLen(localFilename) = 0) Then
                    Return (0)
                Else
                    Return (1)
                End If
            End If
        Catch ex1 As System.Threading.ThreadAbortException

        Catch ex As Exception
            Return (0)
        Finally

            If Not (fs Is Nothing) Then
                fs.Close()
            End If
        End Try

    End Function

    Public Function DownloadFileTo(ByRef URL As String, ByRef LocalFilename As String) As Integer
    End Function

#Region " Public Function fileView( ByRef docid As String, ByRef strURL As String, ByRef strFilename As String ) "

    Public Function fileView(ByRef docid As String, ByRef strURL As String, ByRef strFilename As String, ByRef numParts As Integer, ByRef maxUpload As Long, ByRef allowEdit As Boolean) As Integer

        ' This function starts the file load process to view a file
        TerrapeneForms.FormInitialize(TerrapeneForms.DownloadForm)
        'Next, pass some parameters to the form
        TerrapeneForms.DownloadForm.docid = docid
        TerrapeneForms.DownloadForm.strURL = strURL
        TerrapeneForms.DownloadForm.strFilename = strFilename
        TerrapeneForms.DownloadForm.numParts = numParts
        TerrapeneForms.DownloadForm.maxUpload = maxUpload
        TerrapeneForms.DownloadForm.allowEdit = allowEdit
        ' The DownloadForm properties must be assigned before ShowDialog, which blocks until the
        ' form closes.
        TerrapeneForms.DownloadForm.ShowDialog()
        TerrapeneForms.DownloadForm.Hide()
        TerrapeneForms.DownloadForm.Close()
        ' Once the modal dialog is closed, return the global value that was set by the form:

        Return globalDownloadReturnValue

    End Function

#End Region

#Region " Public Function fileEdit( ByRef docid As String, ByRef strURL As String, ByRef strFilename As String ) "

    Public Function fileEdit(ByRef docid As String, ByRef strURL As String, ByRef strFilename As String, ByRef numParts As Integer) As String

    End Function

#End Region


#Region " Public Sub LoadHelpFile( sFileName as string ) "

    ''' <summary>
    ''' Opens sFile through cmdExecute. When sFile is missing, it shows a notice and opens sAltFile
    ''' instead, and when neither exists it only shows a message. A response of 1 from cmdExecute
    ''' brings up a message ending in the file's extension, such as ".chm" for "guide.chm".
    ''' </summary>
    Public Sub LoadHelpFile(ByVal sFile As String, ByVal sAltFile As String)
        Dim lResponse As Integer
        Dim sAppCmdLine As String
        Dim sMsg As String

        If File.Exists(sFile) Then
            sAppCmdLine = ""
            lResponse = cmdExecute(sFile, sAppCmdLine)
            If lResponse = 1 Then
                sMsg = liLanguageEngine.GetListItem("2ed5a125-6755-46e6-a590-606b4850c53a") & sFile.Substring(sFile.LastIndexOf("."))
                showMessage(sMsg, liLanguageEngine.GetListItem("64570395-9538-40b9-861d-242e032ff901"))
            End If
        ElseIf File.Exists(sAltFile) Then
            'At least try to load something
            sMsg = liLanguageEngine.GetListItem("9d833761-aee0-4e9b-b2d8-ed70d049ae4a")
            showMessage(sMsg, liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44"))
            sAppCmdLine = ""
            lResponse = cmdExecute(sAltFile, sAppCmdLine)
            If lResponse = 1 Then
                sMsg = liLanguageEngine.GetListItem("2ed5a125-6755-46e6-a590-606b4850c53a") & sAltFile.Substring(sAltFile.LastIndexOf("."))
                showMessage(sMsg, liLanguageEngine.GetListItem("64570395-9538-40b9-861d-242e032ff901"))
            End If
        Else
            sMsg = liLanguageEngine.GetListItem("c8da1ec2-db4c-472d-acd6-39d61fe4091a")
            showMessage(sMsg, liLanguageEngine.GetListItem("267ac5ab-3131-4985-a368-c2190c37edfa"))
        End If
    End Sub

#End Region


#Region " Public Function fileExistsSpecial( ByVal fileName as string ) as integer "

    ''' <summary>
    ''' Takes no parameters so it can serve as a thread entry point. The path comes from
    ''' gPathLocationForThread, which must be set before the thread starts, and the result reaches
    ''' callers only through MainForm.sf because the return value is dropped.
    ''' </summary>
    Public Sub fileExistsSpecialThreaded()
        'We assume here that gPathLocationForThread contains the filename to look for
        Call fileExistsSpecial(gPathLocationForThread, True)
    End Sub
    ''' <summary>
    ''' Reports whether fileName is an existing file and what access it allows, or, when there is no
    ''' such file, whether a folder has that name. Codes 1 to 4 come only from an existing file, 5
    ''' and 6 only through folderExistsSpecial, and 0 otherwise.
    ''' </summary>
    Public Function fileExistsSpecial(ByVal fileName As String, Optional ByVal isThreaded As Boolean = False, Optional ByVal avoidRecursion As Boolean = False) As Integer

        'Return values of this function tell you the status of the file:
        Const FILE_NOT_FOUND = 0
        Const FULL_PERMISSIONS = 1
        Const READ_ONLY = 2
        Const NO_READ = 3
        Const NO_FULL_PERMISSIONS = 4
        Const FILE_MATCH_FOLDER = 5
        Const FILE_MATCH_FOLDER_NO_PERMISSIONS = 6
        Dim myFileStreamR As FileStream
        Dim myFileStreamW As FileStream
        Dim rc As Integer = FILE_NOT_FOUND
        Try
            Dim file_check_read As Boolean = True
            Dim file_check_write As Boolean = True
            If (System.IO.File.Exists(fileName)) Then

                Try
                    ' Only UnauthorizedAccessException marks the file unreadable; any other
                    ' failure, such as a sharing conflict, leaves file_check_read True.
                    myFileStreamR = System.IO.File.OpenRead(fileName)
                Catch ex1 As UnauthorizedAccessException

                    file_check_read = False
                    rc = FILE_NOT_FOUND
                Catch ex As Exception

                Finally
                    If Not (myFileStreamR Is Nothing) Then
                        myFileStreamR.Close()
                    End If
                End Try

                Try
                    ' OpenWrite opens an existing file without truncating it, so a successful
                    ' probe leaves the contents unchanged.
                    myFileStreamW = System.IO.File.OpenWrite(fileName)

                Catch ex1 As UnauthorizedAccessException

                    file_check_write = False
                    rc = FILE_NOT_FOUND
                Catch ex As Exception

                Finally
                    If Not (myFileStreamW Is Nothing) Then
                        myFileStreamW.Close()
                    End If

                End Try

                ' Exactly one of these four tests matches, so an existing file always ends with 1
                ' to 4, and the FILE_NOT_FOUND values set in the handlers are overwritten.
                If file_check_read And file_check_write Then
                    rc = FULL_PERMISSIONS
                End If


                If Not file_check_read And file_check_write Then
                    rc = NO_READ
                End If

                If file_check_read And Not file_check_write Then
                    rc = READ_ONLY
                End If

                If Not file_check_read And Not file_check_write Then
                    ' Scenario where we have no permissions
                    rc = NO_FULL_PERMISSIONS
                End If

            Else
                If Not (avoidRecursion) Then
                    ' Passing avoidRecursion True stops folderExistsSpecial from calling back
                    ' here. Folder codes 1 and 2 become 5 and 6, and any other folder code leaves
                    ' 0.
                    Dim folderStatus As Integer = folderExistsSpecial(fileName, False, True)
                    If folderStatus = 1 Then
                        rc = FILE_MATCH_FOLDER
                    ElseIf folderStatus = 2 Then
                        rc = FILE_MATCH_FOLDER_NO_PERMISSIONS
                    End If
                End If
            End If
            If isThreaded Then
                ' Threaded callers read the result from the FILEEXISTSTHREADED variable.
                TerrapeneForms.MainForm.sf.SetVariable("FILEEXISTSTHREADED", rc)
            End If
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(fileName, isThreaded), Nothing, 0)
        End Try
        Return rc

    End Function

    ''' <summary>
    ''' Thread entry like fileExistsSpecialThreaded, reading the same gPathLocationForThread global
    ''' and publishing through FOLDEREXISTSTHREADED.
    ''' </summary>
    Public Sub folderExistsSpecialThreaded()
        'We assume here that gPathLocationForThread contains the filename to look for
        Call folderExistsSpecial(gPathLocationForThread, True)
    End Sub
    ''' <summary>
    ''' Reports whether folderName is an existing folder and whether a file can be created in it,
    ''' or, when there is no such folder, whether a file has that name. Codes 1 and 2 describe a
    ''' folder, 3 to 6 map fileExistsSpecial codes 1 to 4, and 0 means neither was found.
    ''' </summary>
    Public Function folderExistsSpecial(ByVal folderName As String, Optional ByVal isThreaded As Boolean = False, Optional ByVal avoidRecursion As Boolean = False) As Integer

        'Return values of this function tell you the status of the folder:
        Const FOLDER_NOT_FOUND = 0
        Const FOLDER_THAT_EXISTS_FULL_PERMISSIONS = 1
        Const FOLDER_THAT_EXISTS_NO_PERMISSIONS = 2
        Const FOLDER_TO_FILE_MATCH_FULL_PERMISSIONS = 3
        Const FOLDER_TO_FILE_MATCH_READ_ONLY = 4
        Const FOLDER_TO_FILE_MATCH_NO_READ = 5
        Const FOLDER_TO_FILE_MATCH_NO_PERMISSIONS = 6

        Dim mystream As System.IO.FileStream
        Dim rc As Integer = FOLDER_NOT_FOUND
        Try
            ' Slashes are normalized and a single trailing backslash is ensured: "C:/data" becomes
            ' "C:\data\", while "C:\data\" stays as it is.
            folderName = folderName.Trim.Replace("/", "\")
            Dim lastdirsep As Object = folderName.LastIndexOf("\")
            If (Not lastdirsep = folderName.Length - 1) Then
                folderName = folderName & "\"

            End If
            If System.IO.Directory.Exists(folderName) Then
                rc = FOLDER_THAT_EXISTS_FULL_PERMISSIONS
                Try
                    ' Write access is tested by creating and deleting a file with a fixed name
                    ' inside the folder. Only UnauthorizedAccessException lowers the result to 2;
                    ' other failures keep 1.
                    mystream = System.IO.File.Create(folderName & "7ACA6883-23B5-43c9-9FA8-5B676B890306")
                    mystream.Close()
                    System.IO.File.Delete(folderName & "7ACA6883-23B5-43c9-9FA8-5B676B890306")

                Catch ex1 As UnauthorizedAccessException
                    rc = FOLDER_THAT_EXISTS_NO_PERMISSIONS

                Catch ex As Exception

                Finally
                    If Not (mystream Is Nothing) Then
                        mystream.Close()
                    End If
                End Try

            Else
                If Not (avoidRecursion) Then
                    ' The trailing backslash is stripped so the name can be tested as a file, and
                    ' avoidRecursion True keeps fileExistsSpecial from probing folders again.
                    Dim fileStatus As Integer = fileExistsSpecial(folderName.TrimEnd("\"c), False, True)
                    If fileStatus = 1 Then
                        rc = FOLDER_TO_FILE_MATCH_FULL_PERMISSIONS
                    ElseIf fileStatus = 2 Then
                        rc = FOLDER_TO_FILE_MATCH_READ_ONLY
                    ElseIf fileStatus = 3 Then
                        rc = FOLDER_TO_FILE_MATCH_NO_READ
                    ElseIf fileStatus = 4 Then
                        rc = FOLDER_TO_FILE_MATCH_NO_PERMISSIONS
                    End If
                End If

            End If
            If isThreaded Then
                TerrapeneForms.MainForm.sf.SetVariable("FOLDEREXISTSTHREADED", rc)
            End If

        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(folderName, isThreaded), Nothing, 0)
        End Try
        Return rc

    End Function

#End Region

End Module
End Namespace
