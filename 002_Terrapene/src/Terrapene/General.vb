Option Explicit On 

Imports Terrapene.FileAccess
Imports nsTerrapeneSupport
Imports Chilkat

Namespace Terrapene
Module General
    Public Const SM_CYMENU As Int32 = 15
    Public Const SM_CYCAPTION As Int32 = 4
    Public Const SM_CXFRAME As Int32 = 32
    Private Const dictKey As Int16 = 1
    Private Const dictItem As Int16 = 2
    Public strDirSep As String = System.IO.Path.DirectorySeparatorChar

    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Int32) As Int16
    Public Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Int32) As Int32

    ''' <summary>
    ''' Cdecl matches the C runtime export. The DLL must be loadable from the application's search
    ''' path.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("msvcr71.dll", CallingConvention:=System.Runtime.InteropServices.CallingConvention.Cdecl)> _
    Public Function _controlfp(ByVal n As Int32, ByVal mask As Int32) As Int32
    End Function

    Public TerrapeneForms As TerrapeneFormsClass
    Public ConfigData As Scripting.Dictionary
    Public bFirstRun As Boolean = False
    Public globalExecutedFile As String
    Public globalExecutedDocID As String
    Public globalExecutedUploadURL As String
    Public documentErrorString As String
    Public importDocumentsXMLString As String
    Public globalDownloadReturnValue As Int32
    Public globalbCheckForUpdates As Boolean = True
    Public globalCreatePackageErrorNumber As Integer
    Public globalImportPackageErrorNumber As Integer
    Public documentErrorXML As Chilkat.Xml
    Public globalPackagePath As String
    Public globalCurrentLanguageID As String
    Public globalCurrentCountryID As String
    Public globalCurrentLanguageName As String
    Public globalIsSimulation As Boolean
    Public globalIsOnline As Boolean
    Public liLanguageEngine As clsLanguageClient
    Public liStandards As IDictionary
    Public globalHKLMKey As String
    'This variable tells terrapene what key to write its settings to in the registry
    Public globalHKCUKey As String
    'This variable tells terrapene what key to write its other settings to in the registry
    Public terrapeneTitle As String
    'This variable tells terrapene what title to display on its tab at the top
    Public gFlashStandardObject As String
    Public gFailedFilename As String
    Public gFailedFoldername As String
    Public fSplash As frmSplash
    Public splashOverride As Boolean = False
    Public gPathLocationForThread As String
    Public gStandardsDownloadQueueWaitIndex As Int32 = 0
    Public gStandardFileCheckXML As String
    Public gStandardFileCheckURL As String
    Public gStandardsDownloadQueue As clsQueue
    Public gStandardsFileCheckThread As Threading.Thread
    Public gCurrentProcessID As Integer
    Public gCurrentTextX As Integer
    Public gCurrentTextWidth As Integer
    Public gTerrapeneSupport As clsTerrapeneSupport
    Public logThread As System.Threading.Thread
    Public simLanguageID As String
    Public simCountryID As String

    Public Sub makeError(ByVal languageEngine As Object, ByVal someString As String, ByVal someNumber As Integer)
        Dim progressForm As frmProgress
        Try
            progressForm.Show()
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(languageEngine, someString, someNumber), createParameterObjectArray("some additional info", "Here is a number for you : 46", Nothing), 0)
        End Try
    End Sub

    Public Sub startLogThread()
        ' ShowDialog blocks the calling thread until the log window is closed.
        TerrapeneForms.LogForm.ShowDialog()
        TerrapeneForms.LogForm.WindowState = FormWindowState.Normal
    End Sub

    Public Sub ResetFPCR()
        'set floating point control register to pending-error
        _controlfp(589855, 1048575)
    End Sub

    ''' <summary>
    ''' Windows Forms and the COM objects used here, such as Scripting.Dictionary, need a
    ''' single-threaded apartment.
    ''' </summary>
    <System.STAThread()> _
    Sub Main()
        ' setting the floating point control register to pending-error
        ResetFPCR()
        ' ResetFPCR runs before the error handlers are loaded and outside any Try. A failure to
        ' load msvcr71.dll is therefore not routed through showErrorMessage.
        gLoadErrorEventHandlers()
        Dim liMainForm As frmMain
        Try
            'check and only allow one instance of this app.
            Dim objProc As System.Diagnostics.Process
            gCurrentProcessID = System.Diagnostics.Process.GetCurrentProcess.Id
            Dim objProcesses() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcesses
            For Each objProc In objProcesses
                ' Any other live process named "Terrapene" is brought to the front and this
                ' instance ends. A match that has already exited is passed over.
                If objProc.ProcessName = "Terrapene" And Not objProc.Id = gCurrentProcessID Then
                    If Not objProc.HasExited Then
                        AppActivate(objProc.Id)
                        End
                    End If
                End If
            Next
        Catch eArgumentException As ArgumentException
            End
        Catch eException As Exception
            'Unable to get list of running processes. Ignore this exception... no big deal.
        End Try

        Try
            Randomize() 'hmmm this worked, but should only call this at the beginning of the app
            ConfigData = CreateObject("Scripting.Dictionary")

            'set up folders, client language and init app specific variables.... revert to english if can't find folder
            'do not create language engine here, wait for the onlinestate...
            globalIsSimulation = False

            ' Must run after globalIsSimulation is set, because the registry keys are chosen from
            ' it.
            initClientGlobals()

            'get configuration file location (next time around it will be online
            SetConfigurationData()

            liLanguageEngine = New clsLanguageClient(True)

            TerrapeneForms = New TerrapeneFormsClass

            'setup engine interface before anything else because language is VERY important
            If liLanguageEngine.SetUpEngineInterface(Application.StartupPath & "\System\LanguagePacks\") > 0 Then
                'Otherwise language engine is setup and we're ready to rock and roll.
                'get language value for main form title
                Dim languageValuesSet As Boolean = setAllLanuageValues()
                If languageValuesSet = False Then
                    Dim errorString As String = "Unable to get Language values from the Language Engine."
                    showMessage(errorString, "Terrapene Process Management Suite - Error") 'use the tradtitle with an error added.
                End If

                If globalIsSimulation = True Then
                    terrapeneTitle = liLanguageEngine.GetListItem("871d5bde-61c3-46b9-beb9-dff730a1af2b")
                Else
                    terrapeneTitle = liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44")
                End If


                'do any setup associated with doing something offline and return to the old process
                Dim result As Integer = setupOfflineSettings()
                ' Zero from setupOfflineSettings ends startup without creating the main window.
                If result = 0 Then
                    Exit Sub
                End If
                liMainForm = New frmMain
                gTerrapeneSupport = New clsTerrapeneSupport
                ' The filter is registered before Application.Run so it sees messages from the
                ' first one the main window receives.
                Application.AddMessageFilter(New MessageFilter)
                Application.Run(liMainForm)
            Else
                Throw New Exception("Failed to setup language engine.")
            End If
        Catch ex As Exception
            'catch all errors at this level
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try
    End Sub


    ''' <summary>
    ''' The language comes from the user's key (LanguageID, CountryID; English by default), for
    ''' simulation too. ConfigData gets the key=value lines of Terrapene.ini beside the program (a
    ''' line starting with ; is a comment); GetAppSettings hands them to the movie.
    ''' </summary>
    Public Sub SetConfigurationData()
        globalCurrentLanguageID = CStr(QueryValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey, "LanguageID"))
        globalCurrentCountryID = CStr(QueryValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey, "CountryID"))
        If globalCurrentLanguageID = "" Or globalCurrentCountryID = "" Then
            globalCurrentLanguageID = "eng"
            globalCurrentCountryID = "us"
        End If
        simLanguageID = globalCurrentLanguageID
        simCountryID = globalCurrentCountryID
        For Each line As String In System.IO.File.ReadAllLines(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Terrapene.ini"))
            If line.IndexOf("="c) > 0 And Not line.StartsWith(";") Then ConfigData.Add(line.Substring(0, line.IndexOf("="c)).Trim, line.Substring(line.IndexOf("="c) + 1).Trim)
        Next
    End Sub

    ''' <summary>
    ''' The program starts offline, without a project; the movie goes online itself and MenuUpdate
    ''' records it. Returns 1, so the start goes on.
    ''' </summary>
    Public Function setupOfflineSettings() As Integer
        globalIsOnline = False
        Return 1
    End Function

    ''' <summary>
    ''' Both keys follow globalIsSimulation as it is when this runs. The HKLM and HKCU paths are
    ''' always the same string.
    ''' </summary>
    Public Sub initClientGlobals()
        If globalIsSimulation = True Then
            globalHKLMKey = "Software\Minedex\TerrapeneSimulation161"
            globalHKCUKey = "Software\Minedex\TerrapeneSimulation161"
        Else
            globalHKLMKey = "Software\Minedex\Terrapene"
            globalHKCUKey = "Software\Minedex\Terrapene"
        End If
    End Sub

    Public Sub log(ByRef data As String, Optional ByRef loglevel As Int16 = 5)
        Try
            ' Entries are kept only while the log window is visible. Calling this still creates a
            ' hidden log form if none exists.
            If TerrapeneForms.LogForm.Visible Then
                ' Milliseconds are padded to three digits, so 7 ms shows as "007".
                TerrapeneForms.LogForm.addLog(New clsLogObj(data, loglevel, Now.GetDateTimeFormats()(110) & ":" & Now.Millisecond.ToString.PadLeft(3, "0"c)))
                TerrapeneForms.LogForm.updateLogText()
            End If
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(data, loglevel), Nothing, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Values are clamped to 0-100. CInt rounds halves to even, so 50.5 shows as 50.
    ''' </summary>
    Public Sub ShowProgress(ByRef n As Single)
        Try
            If n > 100 Then
                TerrapeneForms.ProgressForm.pbar.Value = 100
            ElseIf n < 0 Then
                TerrapeneForms.ProgressForm.pbar.Value = 0
            Else
                TerrapeneForms.ProgressForm.pbar.Value = CInt(n)
            End If
            TerrapeneForms.ProgressForm.Show()
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(n), Nothing, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Hidden first, then reset, so the next ShowProgress never flashes the old value.
    ''' </summary>
    Public Sub HideProgress()
        TerrapeneForms.ProgressForm.Hide()
        TerrapeneForms.ProgressForm.pbar.Value = 0
    End Sub

    Public Function getRegSetting(ByRef id As String) As String
        Try
            ' The registry value is handed to the main form's sf object under the name
            ' FSReturnValue.
            TerrapeneForms.MainForm.sf.SetVariable("FSReturnValue", CStr(mdlRegistry.QueryValue(Microsoft.Win32.RegistryHive.LocalMachine, globalHKLMKey, id)))
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(id), Nothing, 0)
        End Try
    End Function

    ''' <summary>
    ''' Moves every direct child named oldnode under a child named newnode that has the same attrkey
    ''' value. The newnode child is created when none exists. Example: two &lt;m id="1"/&gt;
    ''' children with newnode "g" and attrkey "id" end up together inside one &lt;g id="1"&gt;.
    ''' </summary>
    Public Sub ExpandXML(ByRef xmldata As Chilkat.Xml, ByRef oldnode As String, ByRef newnode As String, ByRef attrkey As String)
        '----------------------------------------------------------------------------
        ' Desc:  Expand xml tags to attributes.
        '----------------------------------------------------------------------------
        Dim oldnodexml As Chilkat.Xml, newnodexml As Chilkat.Xml

        Try
            oldnodexml = xmldata.FindChild(oldnode)
            ' TypeName returns "Nothing" for a null reference, so this is the loop's null test.
            Do While TypeName(oldnodexml) <> "Nothing"
                newnodexml = xmldata.SearchForAttribute(xmldata, newnode, attrkey, oldnodexml.GetAttrValue(attrkey))
                If TypeName(newnodexml) = "Nothing" Then
                    newnodexml = xmldata.NewChild(newnode, "")
                    newnodexml.UpdateAttribute(attrkey, oldnodexml.GetAttrValue(attrkey))
                End If
                'REMOVE OLD NODE
                oldnodexml.RemoveFromTree()
                'COPY MEMBER INFO TO NEWNODEXML
                newnodexml.AddChildTree(oldnodexml)
                ' Each pass removes one matching direct child, and FindChild starts again from the
                ' first child, so the loop ends once none are left.
                oldnodexml = xmldata.FindChild(oldnode)
            Loop
        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(xmldata.GetXml, oldnode, newnode, attrkey), Nothing, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Keys are joined with ", ". An empty dictionary gives "".
    ''' </summary>
    Public Function StringOfKeys(ByRef objDict As Scripting.Dictionary) As String
        'Creates a string containing all of the keys in the passed
        'dictionary.
        Dim i As Int32
        Dim strOut As String

        Try
            strOut = ""
            For i = 0 To objDict.Count - 1
                If i > 0 Then strOut = strOut & ", "

                strOut = strOut & Convert.ToString(objDict.Keys(i))
                'This line converts the key to a string and stores it to the string output variable
            Next
            StringOfKeys = strOut
        Catch ex As Exception

            showErrorMessage(ex, createParameterObjectArray(objDict), createParameterObjectArray(objDict.Count & " items"), 0)
        End Try

    End Function

    ''' <summary>
    ''' Returns 0 for an unencrypted zip, 1 for encrypted when the password was not checked, 2 for a
    ''' correct password, and 3 for a wrong one. It returns 4 when the file is missing, 5 when it is
    ''' unreadable, and 7 on any exception. Pass "DO_NOT_CHECK" as the password to learn whether the
    ''' zip is encrypted without testing a password.
    ''' </summary>
    Public Function checkFileEncryption(ByVal filename As String, ByVal password As String) As Integer
        Dim fileStatus As Integer
        Dim lbSuccess As Boolean
        checkFileEncryption = 0 'unencrypted zipped file
        Try
            Dim lckZip As New Chilkat.Zip
            'unlock the Chilkat Zip object
            If Not lckZip.UnlockComponent("CHILKAT-ZIP-UNLOCK-CODE") Then
                Throw New Exception(liLanguageEngine.GetListItem("7b37d80e-1c04-46ac-8a20-adfcb69f6aa4") & vbNewLine & "LastErrorText: " & lckZip.LastErrorText)
            End If

            'check if the file is valid
            fileStatus = fileExistsSpecial(filename, False, False)
            If fileStatus = 0 Then
                checkFileEncryption = 4 'file does not exist
                Exit Function
            End If
            If fileStatus = 3 OrElse fileStatus = 4 Then
                checkFileEncryption = 5 'file not readable
                Exit Function
            End If

            'Open the zip file
            lbSuccess = lckZip.OpenZip(filename)
            ' Two routes detect encryption: the first open fails with "password" in the error
            ' text, or it succeeds but reports a nonzero Encryption.
            If Not lbSuccess = True And Not lckZip.LastErrorText.IndexOf("password") = -1 Then
                'the zip file is encrypted.... and I want to know if its ok
                If Not password = "DO_NOT_CHECK" Then
                    lckZip.SetPassword(password)
                    'open again
                    If lckZip.OpenZip(filename) = True Then
                        checkFileEncryption = 2 'correct password
                    Else
                        checkFileEncryption = 3 'incorrect password
                        Exit Function
                    End If
                Else
                    'dont check to see if the password is correct
                    checkFileEncryption = 1 'encrypted zipped file
                    Exit Function
                End If
            ElseIf lbSuccess = True And Not lckZip.Encryption = 0 Then 'there are weird bugs if chilkat checks for password entries when the zip file is unencrypted. You get crashes etc....
                'the zip file is encrypted... but we may not know it yet.

                If Not password = "DO_NOT_CHECK" Then
                    lckZip.SetPassword(password)
                    'check the first entry in the zip file
                    Dim checkString As Object = contentInflate(lckZip.GetEntryByIndex(0))
                    ' The password is judged by inflating the first entry. An empty first entry
                    ' therefore also reads as a wrong password.
                    If checkString = "" Then
                        checkFileEncryption = 3 'incorrect password
                        Exit Function
                    Else
                        checkFileEncryption = 2 'correct password
                        Exit Function
                    End If
                Else
                    'dont check to see if the password is correct
                    checkFileEncryption = 1 'encrypted zipped file
                    Exit Function
                End If
            Else
                checkFileEncryption = 0 'unencrypted zipped file
                Exit Function
            End If

        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(filename, password), Nothing, 0)
            checkFileEncryption = 7 'failed
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 and fills processFileXML on success. It returns 1 when the file is missing, 2 for
    ''' a wrong password or for content that is not XML, 3 when unreadable, 4 when unzippable or
    ''' when processData.txml is absent, and 5 on any exception. processFileXML is only written on
    ''' success.
    ''' </summary>
    Public Function importProcessFile(ByVal filename As String, ByRef processFileXML As String, Optional ByVal password As String = "") As Int32
        Dim fileStatus As Integer
        Dim lbSuccess As Boolean
        importProcessFile = 0 'successful
        Try
            Dim lckZip As New Chilkat.Zip
            'unlock the Chilkat Zip object
            If Not lckZip.UnlockComponent("CHILKAT-ZIP-UNLOCK-CODE") Then
                Throw New Exception(liLanguageEngine.GetListItem("7b37d80e-1c04-46ac-8a20-adfcb69f6aa4") & vbNewLine & "LastErrorText: " & lckZip.LastErrorText)
            End If

            'check if the file is valid
            fileStatus = fileExistsSpecial(filename, False, False)
            If fileStatus = 0 Then
                importProcessFile = 1 'file does not exist
                Exit Function
            End If
            If fileStatus = 3 OrElse fileStatus = 4 Then
                importProcessFile = 3 'file not readable
                Exit Function
            End If

            Dim importXML As New Chilkat.Xml
            ' The loaded XML and the string returned through processFileXML are built with this
            ' encoding.
            importXML.Encoding = "iso-8859-1"

            'Open the zip file
            lbSuccess = lckZip.OpenZip(filename)

            If Not lbSuccess = True Then
                If Not lckZip.LastErrorText.IndexOf("password") = -1 Then
                    'the zip file is encrypted
                    lckZip.SetPassword(password)
                    If lckZip.OpenZip(filename) = True Then
                        'correct password
                    Else
                        importProcessFile = 2 'incorrect password
                        Exit Function
                    End If
                Else
                    ' we have some other error at this point
                    importProcessFile = 4 'Unzippable
                    Exit Function
                End If
            Else
                'file opened properly
                If Not lckZip.Encryption = 0 Then
                    lckZip.SetPassword(password)
                End If
            End If
            Dim entry As Chilkat.ZipEntry
            entry = lckZip.GetEntryByName("processData.txml")
            If entry Is Nothing Then
                importProcessFile = 4 'file is not an export package
                Exit Function
            Else
                Dim contents As String = contentInflate(entry)

                lbSuccess = importXML.LoadXml(contents)
                If Not lbSuccess Then
                    importProcessFile = 2 'file is not an export package
                    Exit Function
                Else
                    processFileXML = importXML.GetXml
                End If
            End If
        Catch ex As Exception
            importProcessFile = 5 'unknown error
            showErrorMessage(ex, createParameterObjectArray(filename, processFileXML, password), Nothing, 0)
        End Try
    End Function

    Public Sub standardFileCheckThreaded()
        ' A parameterless entry point for a thread. gStandardFileCheckXML and
        ' gStandardFileCheckURL must be set before the thread starts.
        standardFileCheck(gStandardFileCheckXML, gStandardFileCheckURL)
    End Sub

    ''' <summary>
    ''' xml lists the standards files, one child element each:
    ''' &lt;File Filename="name on the server" LocalFilename="full local path" HashValue="SHA-1 hex"
    ''' LanguageID="eng" CountryID="us"/&gt;. A file whose local copy is missing or has another hash
    ''' is queued with its language's priority, the current language first, and downloaded from
    ''' url. After each download the UI thread checks the level the loading screen waits for.
    ''' </summary>
    Public Sub standardFileCheck(ByVal xml As String, ByVal url As String)
        Dim fileNode As Chilkat.Xml
        Try
            Dim fileList As New Chilkat.Xml
            fileList.LoadXml(xml)
            Dim i As Integer
            For i = 0 To fileList.NumChildren - 1
                fileNode = fileList.GetChild(i)
                If Not hashMatchesFile(fileNode.GetAttrValue("HashValue"), fileNode.GetAttrValue("LocalFilename")) Then
                    SyncLock gStandardsDownloadQueue
                        gStandardsDownloadQueue.enqueue(fileNode, standardLanguagePriority(fileNode.GetAttrValue("LanguageID"), fileNode.GetAttrValue("CountryID")))
                    End SyncLock
                End If
            Next
            SyncLock gStandardsDownloadQueue
                gStandardsDownloadQueue.prioritize(standardLanguagePriority(globalCurrentLanguageID, globalCurrentCountryID))
            End SyncLock

            Do Until gStandardsDownloadQueue.isEmpty
                SyncLock gStandardsDownloadQueue
                    fileNode = gStandardsDownloadQueue.dequeue
                End SyncLock
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(fileNode.GetAttrValue("LocalFilename")))
                DownloadStandardFile(url, fileNode.GetAttrValue("LocalFilename"), fileNode.GetAttrValue("Filename"))
                TerrapeneForms.MainForm.Invoke(New MethodInvoker(AddressOf standardFileDownloaded))
            Loop
        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(xml, url), Nothing, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The download queue priority of a language: its language menu index + 1, 0 for a file of no
    ''' listed language.
    ''' </summary>
    Public Function standardLanguagePriority(ByVal languageID As String, ByVal countryID As String) As Integer
        Dim i As Integer
        For i = 0 To liLanguageEngine.GetNumberOfLanguages - 1
            If liLanguageEngine.GetLanguageID(i) = languageID And liLanguageEngine.GetCountryID(i) = countryID Then Return i + 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Runs on the UI thread after each standards download. Once no file of the level that
    ''' LanguageItem_Click waits for is left in the queue, the loading screen ends and the movie
    ''' is told that the language has changed.
    ''' </summary>
    Public Sub standardFileDownloaded()
        If gStandardsDownloadQueueWaitIndex <> 0 AndAlso gStandardsDownloadQueue.getNumItemsForPriorityLevel(gStandardsDownloadQueueWaitIndex) = 0 Then
            gStandardsDownloadQueueWaitIndex = 0
            TerrapeneForms.MainForm.endLoading("")
            TerrapeneForms.MainForm.fsmenu("CHANGEDLANGUAGE")
        End If
    End Sub

    Public Function hashMatchesFile(ByVal hashValue As String, ByVal Filename As String) As Boolean
        If Not System.IO.File.Exists(Filename) Then Return False
        ' A missing file gives False, and the hashes are compared case-insensitively.
        Return hashValue.ToLower = (New HashInfo).generateFileHashString(Filename).ToLower
    End Function

    ''' <summary>
    ''' A thread paused by pauseThread is resumed first so that it can receive the abort.
    ''' </summary>
    Public Sub abortThread(ByVal theThread As System.Threading.Thread)
        Try
            If theThread.IsAlive() Then
                If (theThread.ThreadState And Threading.ThreadState.Suspended) <> 0 Then theThread.Resume()
                theThread.Abort()
            End If
        Catch ex As System.Threading.ThreadInterruptedException
        Catch ex As System.Threading.ThreadAbortException
            'do nothing. message is useless.
        Catch ex As Threading.ThreadStateException
            'problem threads are throwing these exceptions. don't know why, but we catch them here so they don't kill the app
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)

        End Try
    End Sub

    Public Sub resumeThread(ByVal theThread As System.Threading.Thread)
        Try
            If theThread.IsAlive() Then
                theThread.Resume()
            End If
        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)

        End Try
    End Sub

    ''' <summary>
    ''' A thread paused here stays paused until resumeThread or abortThread is called on it.
    ''' </summary>
    Public Sub pauseThread(ByVal theThread As System.Threading.Thread)
        Try
            If theThread.IsAlive() Then
                theThread.Suspend()
            End If
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)

        End Try
    End Sub

    ''' <summary>
    ''' Strips every GUID-shaped run from the string in place. Text without GUIDs comes back
    ''' unchanged, and an empty string stays empty. A Nothing string throws, because nothing here is
    ''' caught.
    ''' </summary>
    Public Sub removeGuids(ByRef inputString As String)

        Dim processedString As String = ""
        Dim intLoop As Integer = 0
        Dim possibleGuid As String
        While intLoop < inputString.Length
            ' The candidate is the next 36 characters, or whatever remains when fewer are left.
            If inputString.Length > intLoop + 36 Then
                possibleGuid = inputString.Substring(intLoop, 36)
            Else
                possibleGuid = inputString.Substring(intLoop)
            End If
            If Not LooksLikeGUID(possibleGuid) Then
                processedString = processedString + inputString.Substring(intLoop, 1)
                intLoop = intLoop + 1
            Else
                ' A match skips 37 characters: the GUID plus the one after it, so a separator
                ' following each GUID is dropped too. Example: "ab" + GUID + ";c" is 40 characters
                ' and becomes "abc".
                intLoop = intLoop + 37
            End If
        End While
        inputString = processedString
    End Sub

    ''' <summary>
    ''' Checks shape only: exactly 36 characters, dashes at 1-based positions 9, 14, 19 and 24, and
    ''' 0-9 or A-F everywhere else. Braces, spaces or any other length make it return False.
    ''' </summary>
    Public Function LooksLikeGUID(ByRef sMayBeGUID As String) As Boolean
        'This function only tests for the correct
        'format of a GUID, ie 8-4-4-4-12.  A valid
        'GUID also only includes hexadecimal characters.
        'This function goes one stage further by testing
        'if only the valid characters are included.
        'This prevents a string of the correct length
        'being seen as a GUID when it is only broadly
        'similar in composition.

        'Let's first test for the correct length...
        If sMayBeGUID.Length = 36 Then
            'Now test for the correct format
            'This involves checking the position of
            'the separators
            If Mid(sMayBeGUID, 9, 1) = "-" And Mid(sMayBeGUID, 14, 1) = "-" And Mid(sMayBeGUID, 19, 1) = "-" And Mid(sMayBeGUID, 24, 1) = "-" Then
                'Now we test the characters...
                Dim bInvalid As Boolean = False
                Dim i As Integer = 1
                Do While i <= 36
                    If Mid(sMayBeGUID, i, 1) >= "A" And Mid(sMayBeGUID, i, 1) <= "F" Or Mid(sMayBeGUID, i, 1) >= "0" And Mid(sMayBeGUID, i, 1) <= "9" Or i = 9 Or i = 14 Or i = 19 Or i = 24 Then
                        'Continue with the routine
                    Else
                        'This is not a correct GUID
                        bInvalid = True
                    End If
                    If bInvalid Then
                        LooksLikeGUID = False
                    Else
                        LooksLikeGUID = True
                    End If
                    i = i + 1
                Loop
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns 1 on success, 3 when access is denied, 4 when the path is missing, 5 for other
    ''' failures, 6 when the entry is not in the zip, and 11 when the file is in use. Every
    ''' non-success status is also written to the document error report under the same number.
    ''' </summary>
    Public Function extractItemFromZip(ByRef ckzip As Chilkat.Zip, ByRef source As String, ByRef destination As String, Optional ByRef docTitle As String = "", Optional ByRef turtleBoxID As String = "", Optional ByRef turtleBoxSectionID As String = "", Optional ByRef processID As String = "") As Int32
        Dim extractionStatus As Int32 = 1 'successful
        Try
            Dim entry As Chilkat.ZipEntry = ckzip.GetEntryByName(source)
            Dim lbFailOutput As System.IO.FileStream
            If Not entry Is Nothing Then
                If Not entry.Extract(destination) Then
                    ' Failures are classified by matching English phrases in the library's error
                    ' text. Text that matches none of them falls through to 5.
                    Dim errorText As String = entry.LastErrorText.ToLower
                    If errorText.ToLower.IndexOf("access is denied") <> -1 Then
                        'log the error
                        addDocumentError(3, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                        extractionStatus = 3 'file lacking read rights
                    Else
                        If errorText.ToLower.IndexOf("system cannot find the path specified") <> -1 Then
                            'log the error
                            addDocumentError(4, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                            extractionStatus = 4 'file path does not exist
                        Else
                            If errorText.ToLower.IndexOf("process cannot access the file") <> -1 Then
                                addDocumentError(11, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                                extractionStatus = 11 'file in use
                            Else
                                addDocumentError(5, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                                extractionStatus = 5 'failed
                            End If
                        End If
                    End If
                Else
                    'Check that the file actually exists
                    If Not System.IO.File.Exists(destination & source) Then
                        'If the file is missing then it is probably an error... write this down and check on the outcome...
                        extractionStatus = 5 'failed
                        ' In this case the caller gets 1 and a zero-length placeholder file, while
                        ' the report records type 10. Only an exception while creating the
                        ' placeholder changes the returned status.
                        Try
                            lbFailOutput = System.IO.File.Create(destination & source)
                            If Not lbFailOutput Is Nothing Then
                                lbFailOutput.Close()
                            End If
                            System.IO.File.Delete(destination & source)
                            'LOG DISK FULL DUE TO ZERO K FILE ERROR 
                            'LOG THE ERROR
                            addDocumentError(10, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)

                            lbFailOutput = System.IO.File.Create(destination & source)
                            If Not lbFailOutput Is Nothing Then
                                lbFailOutput.Close()
                            End If
                            extractionStatus = 1 'successful
                        Catch ex2 As System.IO.PathTooLongException
                            'LOG THE ERROR
                            addDocumentError(4, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                            extractionStatus = 4 'file path does not exist
                        Catch ex2 As UnauthorizedAccessException
                            'LOG THE ERROR
                            addDocumentError(3, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                            extractionStatus = 3 'file lacking read rights
                        Catch ex2 As System.IO.IOException
                            'log the error
                            addDocumentError(11, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                            extractionStatus = 11 'file in use
                        Catch ex2 As Exception
                            'log error
                            addDocumentError(5, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
                            extractionStatus = 5 'failed
                        Finally
                            If Not lbFailOutput Is Nothing Then
                                lbFailOutput.Close()
                            End If
                        End Try
                    End If
                End If
            Else
                ' Only this path records the source as given. Every other path URL-decodes it
                ' first.
                addDocumentError(6, source, docTitle, turtleBoxID, turtleBoxSectionID, processID)
                extractionStatus = 6 'file is not an export package
            End If
        Catch ex As Exception
            extractionStatus = 5 'failed
            addDocumentError(5, UrlDecode(source), docTitle, turtleBoxID, turtleBoxSectionID, processID)
        End Try
        Return extractionStatus
    End Function

    ''' <summary>
    ''' Does nothing until initDocumentErrorReport has created the report. ErrorType uses the same
    ''' numbers as the extraction status.
    ''' </summary>
    Public Sub addDocumentError(ByVal ErrorType As Int32, ByVal documentSource As String, ByVal documentTitle As String, ByVal turtleBoxID As String, ByVal turtleBoxSectionID As String, ByVal processID As String)
        If Not documentErrorXML Is Nothing Then
            Dim nodeRoot As Chilkat.Xml = documentErrorXML.GetRoot
            Dim nodeError As Chilkat.Xml = nodeRoot.NewChild("Document", "")
            nodeError.AddAttribute("ErrorType", ErrorType)
            nodeError.AddAttribute("DocumentLink", documentSource)
            nodeError.AddAttribute("DocumentTitle", documentTitle)
            nodeError.AddAttribute("TurtleBoxID", turtleBoxID)
            nodeError.AddAttribute("TurtleBoxSectionID", turtleBoxSectionID)
            nodeError.AddAttribute("ProcessID", processID)
        End If
    End Sub

    ''' <summary>
    ''' Replaces any earlier report. The filename is escaped for use inside an XML attribute.
    ''' reportType is an integer and needs no escaping.
    ''' </summary>
    Public Sub initDocumentErrorReport(ByRef reportType As Int32, ByVal filename As String)
        documentErrorXML = Nothing
        documentErrorXML = New Chilkat.Xml
        documentErrorXML.Encoding = "iso-8859-1"
        documentErrorXML.LoadXml("<DocumentErrors ReportType='" & reportType & "' Filename='" & System.Security.SecurityElement.Escape(filename) & "' />")
    End Sub

    ''' <summary>
    ''' Edits filename in place, removing ? : \ / * " &lt; &gt; |. Example: "a/b:c.txt" becomes
    ''' "abc.txt".
    ''' </summary>
    Public Function makeFilenameValid(ByRef filename As String) As String
        filename = System.Text.RegularExpressions.Regex.Replace(filename, "[?:\\/*""<>|]", "")
    End Function

    ''' <summary>
    ''' An empty term, or any failure to look it up, gives defaultString.
    ''' </summary>
    Public Function replaceBlankTermWithValue(ByRef termID As String, ByVal defaultString As String) As String
        Try
            Dim value As String = liLanguageEngine.GetListItem(termID)
            If value = "" Then
                value = defaultString
            End If
            replaceBlankTermWithValue = value
        Catch ex As Exception
            replaceBlankTermWithValue = defaultString
        End Try
    End Function


    Public gInvalidCharArrayIndexed As Hashtable = Nothing
    ''' <summary>
    ''' Entries must be written exactly as StringToHex produces them: uppercase hex, at least two
    ''' digits. Hashtable keys are case-sensitive, so any other form never matches.
    ''' indexInvalidCharacterArray copies this array only once.
    ''' </summary>
    Public gInvalidCharArray() As String = _
         {"01", "02", "03", "04", "05", "06", "07", "08", "0B", "0C", "0E", "0F", "10", "11", "12", _
          "13", "14", "15", "16", "17", "18", "19", "1A", "1B", "1C", "1D", "1E", "1F", "D84A", "DC4A", "DC44", _
          "D84C", "DFD5", "D854", "DE49", "D857", "DCD0", "D85F", "DED3", "D834", "DD5E", "DD57", "DD65", _
          "DD5F", "DD58", "DD60", "DD6E", "DD61", "DD6F", "DD62", "DD70", "DD63", "DD71", "DD64", "DD72", _
          "DDBB", "DDB9", "DDBC", "DDBA", "DDBD", "DDBE", "DDBF", "DDC0", "D835", "DC00", "DC01", "DC02", _
          "DC03", "DC04", "DC05", "DC06", "DC07", "DC08", "DC09", "DC0A", "DC0B", "DC0C", "DC0D", "DC0E", "DC0F", "DC10", _
          "DC11", "DC12", "DC13", "DC14", "DC15", "DC16", "DC17", "DC18", "DC19", "DC1A", "DC1B", "DC1C", "DC1D", "DC1E", "DC1F", "DC20", _
          "DC21", "DC22", "DC23", "DC24", "DC25", "DC26", "DC27", "DC28", "DC29", "DC2A", "DC2B", "DC2C", "DC2D", "DC2E", "DC2F", "DC30", _
          "DC31", "DC32", "DC33", "DC34", "DC35", "DC36", "DC37", "DC38", "DC39", "DC3A", "DC3B", "DC3C", "DC3D", "DC3E", "DC3F", "DC40", _
          "DC41", "DC42", "DC43", "DC45", "DC46", "DC47", "DC48", "DC49", "DC4B", "DC4C", "DC4D", "DC4E", "DC4F", "DC50", "DC51", "DC52", "DC53", _
          "DC54", "DC56", "DC57", "DC58", "DC59", "DC5A", "DC5B", "DC5C", "DC5D", "DC5E", "DC5F", "DC60", "DC61", "DC62", "DC63", "DC64", _
          "DC65", "DC66", "DC67", "DC68", "DC69", "DC6A", "DC6B", "DC6C", "DC6D", "DC6E", "DC6F", "DC70", "DC71", "DC72", "DC73", "DC74", _
          "DC75", "DC76", "DC77", "DC78", "DC79", "DC7A", "DC7B", "DC7C", "DC7D", "DC7E", "DC7F", "DC80", "DC81", "DC82", "DC83", "DC84", _
          "DC85", "DC86", "DC87", "DC88", "DC89", "DC8A", "DC8B", "DC8C", "DC8D", "DC8E", "DC8F", "DC90", "DC91", "DC92", "DC93", "DC94", _
          "DC95", "DC96", "DC97", "DC98", "DC99", "DC9A", "DC9B", "DC9C", "DC9E", "DC9F", "DCA2", "DCA5", _
          "DCA6", "DCA9", "DCAA", "DCAB", "DCAC", "DCAE", "DCAF", "DCB0", "DCB1", "DCB2", "DCB3", "DCB4", "DCB5", "DCB6", "DCB7", "DCB8", "DCB9", _
          "DCBB", "DCBD", "DCBE", "DCBF", "DCC0", "DCC1", "DCC2", "DCC3", "DCC5", "DCC6", "DCC7", "DCC8", "DCC9", "DCCA", "DCCB", "DCCC", "DCCD", _
          "DCCE", "DCCF", "DCD1", "DCD2", "DCD3", "DCD4", "DCD5", "DCD6", "DCD7", "DCD8", "DCD9", "DCDA", "DCDB", "DCDC", "DCDD", "DCDE", "DCDF", _
          "DCE0", "DCE1", "DCE2", "DCE3", "DCE4", "DCE5", "DCE6", "DCE7", "DCE8", "DCE9", "DCEA", "DCEB", "DCEC", "DCED", "DCEE", "DCEF", "DCF0", _
          "DCF1", "DCF2", "DCF3", "DCF4", "DCF5", "DCF6", "DCF7", "DCF8", "DCF9", "DCFA", "DCFB", "DCFC", "DCFD", "DCFE", "DCFF", "DD00", _
          "DD01", "DD02", "DD03", "DD04", "DD05", "DD07", "DD08", "DD09", "DD0A", "DD0D", "DD0E", "DD0F", "DD10", "DD11", "DD12", "DD13", "DD14", _
          "DD16", "DD17", "DD18", "DD19", "DD1A", "DD1B", "DD1C", "DD1E", "DD1F", "DD20", "DD21", "DD22", "DD23", "DD24", "DD25", "DD26", "DD27", _
          "DD28", "DD29", "DD2A", "DD2B", "DD2C", "DD2D", "DD2E", "DD2F", "DD30", "DD31", "DD32", "DD33", "DD34", "DD35", "DD36", "DD37", "DD38", _
          "DD39", "DD3B", "DD3C", "DD3D", "DD3E", "DD40", "DD41", "DD42", "DD43", "DD44", "DD46", "DD4A", "DD4B", "DD4C", "DD4D", "DD4E", "DD4F", _
          "DD50", "DD52", "DD53", "DD54", "DD55", "DD56", "DD59", "DD5A", "DD5B", "DD5C", "DD5D", "DD66", "DD67", "DD68", "DD69", "DD6A", "DD6B", _
          "DD6C", "DD6D", "DD73", "DD74", "DD75", "DD76", "DD77", "DD78", "DD79", "DD7A", "DD7B", "DD7C", "DD7D", "DD7E", "DD7F", "DD80", "DD81", _
          "DD82", "DD83", "DD84", "DD85", "DD86", "DD87", "DD88", "DD89", "DD8A", "DD8B", "DD8C", "DD8D", "DD8E", "DD8F", "DD90", "DD91", "DD92", _
          "DD93", "DD94", "DD95", "DD96", "DD97", "DD98", "DD99", "DD9A", "DD9B", "DD9C", "DD9D", "DD9E", "DD9F", "DDA0", "DDA1", "DDA2", "DDA3", _
          "DDA4", "DDA5", "DDA6", "DDA7", "DDA8", "DDA9", "DDAA", "DDAB", "DDAC", "DDAD", "DDAE", "DDAF", "DDB0", "DDB1", "DDB2", "DDB3", "DDB4", _
          "DDB5", "DDB6", "DDB7", "DDB8", "DDC1", "DDC2", "DDC3", "DDC4", "DDC5", _
          "DDC6", "DDC7", "DDC8", "DDC9", "DDCA", "DDCB", "DDCC", "DDCD", "DDCE", "DDCF", "DDD0", "DDD1", "DDD2", "DDD3", "DDD4", "DDD5", "DDD6", "DDD7", _
          "DDD8", "DDD9", "DDDA", "DDDB", "DDDC", "DDDD", "DDDE", "DDDF", "DDE0", "DDE1", "DDE2", "DDE3", "DDE4", "DDE5", "DDE6", "DDE7", _
          "DDE8", "DDE9", "DDEA", "DDEB", "DDEC", "DDED", "DDEE", "DDEF", "DDF0", "DDF1", "DDF2", "DDF3", "DDF4", "DDF5", "DDF6", "DDF7", _
          "DDF8", "DDF9", "DDFA", "DDFB", "DDFC", "DDFD", "DDFE", "DDFF", "DE00", "DE01", "DE02", "DE03", "DE04", "DE05", "DE06", "DE07", _
          "DE08", "DE09", "DE0A", "DE0B", "DE0C", "DE0D", "DE0E", "DE0F", "DE10", "DE11", "DE12", "DE13", "DE14", "DE15", "DE16", "DE17", _
          "DE18", "DE19", "DE1A", "DE1B", "DE1C", "DE1D", "DE1E", "DE1F", "DE20", "DE21", "DE22", "DE23", "DE24", "DE25", "DE26", "DE27", _
          "DE28", "DE29", "DE2A", "DE2B", "DE2C", "DE2D", "DE2E", "DE2F", "DE30", "DE31", "DE32", "DE33", "DE34", "DE35", "DE36", "DE37", _
          "DE38", "DE39", "DE3A", "DE3B", "DE3C", "DE3D", "DE3E", "DE3F", "DE40", "DE41", "DE42", "DE43", "DE44", "DE45", "DE46", "DE47", _
          "DE48", "DE4A", "DE4B", "DE4C", "DE4D", "DE4E", "DE4F", "DE50", "DE51", "DE52", "DE53", "DE54", "DE55", "DE56", "DE57", "DE58", _
          "DE59", "DE5A", "DE5B", "DE5C", "DE5D", "DE5E", "DE5F", "DE60", "DE61", "DE62", "DE63", "DE64", "DE65", "DE66", "DE67", "DE68", _
          "DE69", "DE6A", "DE6B", "DE6C", "DE6D", "DE6E", "DE6F", "DE70", "DE71", "DE72", "DE73", "DE74", "DE75", "DE76", "DE77", "DE78", _
          "DE79", "DE7A", "DE7B", "DE7C", "DE7D", "DE7E", "DE7F", "DE80", "DE81", "DE82", "DE83", "DE84", "DE85", "DE86", "DE87", "DE88", _
          "DE89", "DE8A", "DE8B", "DE8C", "DE8D", "DE8E", "DE8F", "DE90", "DE91", "DE92", "DE93", "DE94", "DE95", "DE96", "DE97", "DE98", _
          "DE99", "DE9A", "DE9B", "DE9C", "DE9D", "DE9E", "DE9F", "DEA0", "DEA1", "DEA2", "DEA3", "DEA4", "DEA5", "DEA8", "DEA9", "DEAA", _
          "DEAB", "DEAC", "DEAD", "DEAE", "DEAF", "DEB0", "DEB1", "DEB2", "DEB3", "DEB4", "DEB5", "DEB6", "DEB7", "DEB8", "DEB9", "DEBA", _
          "DEBB", "DEBC", "DEBD", "DEBE", "DEBF", "DEC0", "DEC1", "DEC2", "DEC3", "DEC4", "DEC5", "DEC6", "DEC7", "DEC8", "DEC9", "DECA", _
          "DECB", "DECC", "DECD", "DECE", "DECF", "DED0", "DED1", "DED2", "DED4", "DED5", "DED6", "DED7", "DED8", "DED9", "DEDA", "DEDB", _
          "DEDC", "DEDD", "DEDE", "DEDF", "DEE0", "DEE1", "DEE2", "DEE3", "DEE4", "DEE5", "DEE6", "DEE7", "DEE8", "DEE9", "DEEA", "DEEB", _
          "DEEC", "DEED", "DEEE", "DEEF", "DEF0", "DEF1", "DEF2", "DEF3", "DEF4", "DEF5", "DEF6", "DEF7", "DEF8", "DEF9", "DEFA", "DEFB", _
          "DEFC", "DEFD", "DEFE", "DEFF", "DF00", "DF01", "DF02", "DF03", "DF04", "DF05", "DF06", "DF07", "DF08", "DF09", "DF0A", "DF0B", _
          "DF0C", "DF0D", "DF0E", "DF0F", "DF10", "DF11", "DF12", "DF13", "DF14", "DF15", "DF16", "DF17", "DF18", "DF19", "DF1A", "DF1B", _
          "DF1C", "DF1D", "DF1E", "DF1F", "DF20", "DF21", "DF22", "DF23", "DF24", "DF25", "DF26", "DF27", "DF28", "DF29", "DF2A", "DF2B", _
          "DF2C", "DF2D", "DF2E", "DF2F", "DF30", "DF31", "DF32", "DF33", "DF34", "DF35", "DF36", "DF37", "DF38", "DF39", "DF3A", "DF3B", _
          "DF3C", "DF3D", "DF3E", "DF3F", "DF40", "DF41", "DF42", "DF43", "DF44", "DF45", "DF46", "DF47", "DF48", "DF49", "DF4A", "DF4B", _
          "DF4C", "DF4D", "DF4E", "DF4F", "DF50", "DF51", "DF52", "DF53", "DF54", "DF55", "DF56", "DF57", "DF58", "DF59", "DF5A", "DF5B", _
          "DF5C", "DF5D", "DF5E", "DF5F", "DF60", "DF61", "DF62", "DF63", "DF64", "DF65", "DF66", "DF67", "DF68", "DF69", "DF6A", "DF6B", _
          "DF6C", "DF6D", "DF6E", "DF6F", "DF70", "DF71", "DF72", "DF73", "DF74", "DF75", "DF76", "DF77", "DF78", "DF79", "DF7A", "DF7B", _
          "DF7C", "DF7D", "DF7E", "DF7F", "DF80", "DF81", "DF82", "DF83", "DF84", "DF85", "DF86", "DF87", "DF88", "DF89", "DF8A", "DF8B", _
          "DF8C", "DF8D", "DF8E", "DF8F", "DF90", "DF91", "DF92", "DF93", "DF94", "DF95", "DF96", "DF97", "DF98", "DF99", "DF9A", "DF9B", _
          "DF9C", "DF9D", "DF9E", "DF9F", "DFA0", "DFA1", "DFA2", "DFA3", "DFA4", "DFA5", "DFA6", "DFA7", "DFA8", "DFA9", "DFAA", "DFAB", _
          "DFAC", "DFAD", "DFAE", "DFAF", "DFB0", "DFB1", "DFB2", "DFB3", "DFB4", "DFB5", "DFB6", "DFB7", "DFB8", "DFB9", "DFBA", "DFBB", _
          "DFBC", "DFBD", "DFBE", "DFBF", "DFC0", "DFC1", "DFC2", "DFC3", "DFC4", "DFC5", "DFC6", "DFC7", "DFC8", "DFC9", "DFCE", "DFCF", _
          "DFD0", "DFD1", "DFD2", "DFD3", "DFD4", "DFD6", "DFD7", "DFD8", "DFD9", "DFDA", "DFDB", "DFDC", "DFDD", "DFDE", "DFDF", "DFE0", "DFE1", _
          "DFE2", "DFE3", "DFE4", "DFE5", "DFE6", "DFE7", "DFE8", "DFE9", "DFEA", "DFEB", "DFEC", "DFED", "DFEE", "DFEF", "DFF0", "DFF1", _
          "DFF2", "DFF3", "DFF4", "DFF5", "DFF6", "DFF7", "DFF8", "DFF9", "DFFA", "DFFB", "DFFC", "DFFD", "DFFE", "DFFF", "D87E", "D840", _
          "D841", "D864", "D842", "DC55", "D845", "D846", "D847", "D848", "D868", "D858", "DC9D", "DCA0", "DCA1", "DCA3", "DCA4", "D849", "DCA7", _
          "DCA8", "DCAD", "DCBA", "DCBC", "DCC4", "D84D", "D84E", "DD0B", "D84F", "DD06", "DD0C", "DD15", "DD1D", "D850", "D851", "D852", "D853", _
          "DD3A", "DD3F", "DD45", "DD47", "DD48", "DD49", "D855", "DD51", "D856", "DEA7", "D859", "D85A", "D85B", "D85C", "DFCA", "D85D", "D85E", _
          "D861", "D862", "D863", "D865", "D866", "D869", "D802"}

    ''' <summary>
    ''' The index is built on the first call only. Later changes to gInvalidCharArray are ignored
    ''' unless gInvalidCharArrayIndexed is set back to Nothing first.
    ''' </summary>
    Public Sub indexInvalidCharacterArray()
        Dim invalidChar As String
        Try
            'user our indexing data structure
            If gInvalidCharArrayIndexed Is Nothing Then
                'initialize the invalid character array
                gInvalidCharArrayIndexed = New Hashtable(1300)
                invalidChar = ""
                For Each invalidChar In gInvalidCharArray
                    gInvalidCharArrayIndexed.Item(invalidChar) = True
                Next
            End If

        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try
    End Sub

    Public Function generateValidString(ByRef str As String) As String
        Dim validString As String = ""
        Dim pointer As Int32
        Dim stringChar As String
        Dim hexChar As Object

        Try
            indexInvalidCharacterArray()
            'take each character and convert it to a hex number and see if it exists in the invalid character array, if no, the character is valid
            For pointer = 0 To str.Length - 1
                stringChar = str.Substring(pointer, 1)
                ' Each character becomes its hex code, padded to two digits. Example: code 9 gives
                ' "09" and code 65 gives "41".
                hexChar = StringToHex(stringChar)
                'if the character is in the invalid char array then don't add it to the valid string, otherwise add it to the valid string
                If gInvalidCharArrayIndexed Is Nothing OrElse gInvalidCharArrayIndexed.Item(hexChar) Is Nothing OrElse gInvalidCharArrayIndexed.Item(hexChar) = False Then
                    validString = validString & stringChar
                End If
            Next
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(str), Nothing, 0)
        End Try
        ' After an exception this holds only the characters handled before the failure.
        Return validString
    End Function

    Public Function StringToHex(ByVal str As String) As String
        Dim strHex As String
        ' Ensure that all characters in the string are treated as Hex
        Dim lngIndex As Long
        Dim strTmp As String
        Try
            For lngIndex = 1 To Len(str)
                strTmp = Hex(AscW(Mid(str, lngIndex, 1)))
                ' Hex gives no leading zero, so single-digit codes are padded to match the
                ' two-digit table entries.
                If Len(strTmp) = 1 Then strTmp = "0" & strTmp
                strHex = strHex & strTmp
            Next
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(str), Nothing, 0)
        End Try
        ' An empty input string leaves strHex unassigned, so Nothing is returned.
        Return strHex
    End Function
    ''' <summary>
    ''' All package reads go through here, including the password test in checkFileEncryption.
    ''' </summary>
    Public Function contentInflate(ByVal entry As Chilkat.ZipEntry) As String
        'this seems to be a bug... inflate does not return the correct string, while inflate to file and file to string does work
        'one differentiator of this file is the comments section contains text...maybe this means that chilkat is reading the comments 
        'and stopping the inflate at that point (the files are the same up to this point in both cases, so the bug would have to be
        'in chilkat's inplate2 call
        'maybe we want test for inflate2 errors every time and in the event the error occurs use infate 1... this is not
        'the best case, but it should work
        Dim tempString As String
        tempString = entry.InflateToString2()
        ' A lone "<" is taken to mean the entry holds UTF-16 text. In that case the raw bytes are
        ' decoded as little-endian UTF-16 instead.
        If tempString = "<" Then
            tempString = System.Text.Encoding.Unicode.GetString(entry.Inflate)
        End If
        contentInflate = tempString
    End Function

    Public Function getCompositionString() As String
        Dim composition_length As Integer
        Dim composition_character As Long
        Dim composition_character_hex As String
        Dim composition_string As String
        Dim composition_entry_is_a_unicode_character As Boolean
        composition_length = Convert.ToInt32(gTerrapeneSupport.getCompositionLength)
        composition_string = ""

        For x As Integer = 0 To composition_length - 1
            composition_character = Convert.ToInt32(gTerrapeneSupport.getCompositionShortValue(Convert.ToInt16(x))) And &HFFFF
            composition_character_hex = Hex(composition_character)
            'determine if the value is a unicode number or not
            If composition_character_hex.Length > 2 Then composition_entry_is_a_unicode_character = True Else composition_entry_is_a_unicode_character = False
            If composition_entry_is_a_unicode_character Then
                composition_string = composition_string & ChrW(CLng("&h" & composition_character_hex))
            Else
                composition_string = composition_string & Chr(CLng("&h" & composition_character_hex))
            End If
        Next
        Return composition_string
    End Function

    Public Function stringContainsUnicodeData(ByVal stringValue As String) As Boolean
        Dim asciiEncoding As New System.Text.ASCIIEncoding
        Dim encodedString As Byte()
        Dim decodedString As Object

        encodedString = asciiEncoding.GetBytes(stringValue)
        decodedString = asciiEncoding.GetString(encodedString)

        ' ASCIIEncoding turns every character above 127 into "?", so any such character makes the
        ' round trip differ. Example: "café" comes back as "caf?" and the result is True. An empty
        ' string gives False.
        Return Not decodedString = stringValue
    End Function

    ''' <summary>
    ''' Every backing field is Shared, so all instances of this class see the same forms.
    ''' </summary>
    Public Class TerrapeneFormsClass

        Private Shared m_MainForm As frmMain
        Private Shared m_LogForm As frmLog
        Private Shared m_ImportPkgForm As frmImportPackage
        Private Shared m_CreatePkgForm As frmCreatePackage
        Private Shared m_ExportProcessForm As frmExportProcess
        Private Shared m_ImportDocumentsForm As frmImportDocuments
        Private Shared m_DownloadExecuteForm As frmDownloadExecute
        Private Shared m_UploadForm As frmUploadFile
        Private Shared m_DownloadForm As frmDownloadFile
        Private Shared m_ProgressForm As frmProgress
        Private Shared m_VarForm As frmVariables
        Private Shared m_ReportForm As frmReportViewer

        Public Shared Property MainForm() As frmMain
            Get
                ' Unlike the other forms, the main form is never created here. It stays Nothing
                ' until it is assigned.
                Return m_MainForm
            End Get
            Set(ByVal value As frmMain)
                m_MainForm = value
            End Set
        End Property

        Public Shared Property LogForm() As frmLog
            Get
                ' A form that was closed and disposed is replaced by a new one, which starts again
                ' from its default state.
                If m_LogForm Is Nothing Then m_LogForm = New frmLog
                If m_LogForm.IsDisposed Then m_LogForm = New frmLog
                Return m_LogForm
            End Get
            Set(ByVal value As frmLog)
                m_LogForm = value
            End Set
        End Property

        Public Shared Property ImportPackageForm() As frmImportPackage
            Get
                If m_ImportPkgForm Is Nothing Then m_ImportPkgForm = New frmImportPackage
                If m_ImportPkgForm.IsDisposed Then m_ImportPkgForm = New frmImportPackage
                Return m_ImportPkgForm
            End Get
            Set(ByVal value As frmImportPackage)
                m_ImportPkgForm = value
            End Set
        End Property

        Public Shared Property CreatePackageForm() As frmCreatePackage
            Get
                If m_CreatePkgForm Is Nothing Then m_CreatePkgForm = New frmCreatePackage
                If m_CreatePkgForm.IsDisposed Then m_CreatePkgForm = New frmCreatePackage
                Return m_CreatePkgForm
            End Get
            Set(ByVal value As frmCreatePackage)
                m_CreatePkgForm = value
            End Set
        End Property

        Public Shared Property ExportProcessForm() As frmExportProcess
            Get
                If m_ExportProcessForm Is Nothing Then m_ExportProcessForm = New frmExportProcess
                If m_ExportProcessForm.IsDisposed Then m_ExportProcessForm = New frmExportProcess
                Return m_ExportProcessForm
            End Get
            Set(ByVal value As frmExportProcess)
                m_ExportProcessForm = value
            End Set
        End Property

        Public Shared Property ImportDocumentsForm() As frmImportDocuments
            Get
                If m_ImportDocumentsForm Is Nothing Then m_ImportDocumentsForm = New frmImportDocuments
                If m_ImportDocumentsForm.IsDisposed Then m_ImportDocumentsForm = New frmImportDocuments
                Return m_ImportDocumentsForm
            End Get
            Set(ByVal value As frmImportDocuments)
                m_ImportDocumentsForm = value
            End Set
        End Property

        Public Shared Property DownloadExecuteForm() As frmDownloadExecute
            Get
                If m_DownloadExecuteForm Is Nothing Then m_DownloadExecuteForm = New frmDownloadExecute
                If m_DownloadExecuteForm.IsDisposed Then m_DownloadExecuteForm = New frmDownloadExecute
                Return m_DownloadExecuteForm
            End Get
            Set(ByVal value As frmDownloadExecute)
                m_DownloadExecuteForm = value
            End Set
        End Property

        Public Shared Property UploadForm() As frmUploadFile
            Get
                If m_UploadForm Is Nothing Then m_UploadForm = New frmUploadFile
                If m_UploadForm.IsDisposed Then m_UploadForm = New frmUploadFile
                Return m_UploadForm
            End Get
            Set(ByVal value As frmUploadFile)
                m_UploadForm = value
            End Set
        End Property

        Public Shared Property DownloadForm() As frmDownloadFile
            Get
                If m_DownloadForm Is Nothing Then m_DownloadForm = New frmDownloadFile
                If m_DownloadForm.IsDisposed Then m_DownloadForm = New frmDownloadFile
                Return m_DownloadForm
            End Get
            Set(ByVal value As frmDownloadFile)
                m_DownloadForm = value
            End Set
        End Property

        Public Shared Property ProgressForm() As frmProgress
            Get
                If m_ProgressForm Is Nothing Then m_ProgressForm = New frmProgress
                If m_ProgressForm.IsDisposed Then m_ProgressForm = New frmProgress
                Return m_ProgressForm
            End Get
            Set(ByVal value As frmProgress)
                m_ProgressForm = value
            End Set
        End Property

        Public Shared Property VariablesForm() As frmVariables
            Get
                If m_VarForm Is Nothing Then m_VarForm = New frmVariables
                If m_VarForm.IsDisposed Then m_VarForm = New frmVariables
                Return m_VarForm
            End Get
            Set(ByVal value As frmVariables)
                m_VarForm = value
            End Set
        End Property

        Public Shared Property ReportForm() As frmReportViewer
            Get
                Dim languageID As String = getTwoLetterCode()
                ' The language code is passed only when the form is created. An existing report
                ' form keeps its language until it is disposed.
                If m_ReportForm Is Nothing Then m_ReportForm = New frmReportViewer(languageID)
                If m_ReportForm.IsDisposed Then m_ReportForm = New frmReportViewer(languageID)
                Return m_ReportForm
            End Get
            Set(ByVal value As frmReportViewer)
                m_ReportForm = value
            End Set
        End Property

        Public Sub FormInitialize(ByRef frm As Form)
            Try
                ' Only clears the caller's reference; the form itself is not closed or disposed.
                frm = Nothing
            Catch ex As Exception
            End Try

        End Sub
    End Class

End Module
End Namespace
