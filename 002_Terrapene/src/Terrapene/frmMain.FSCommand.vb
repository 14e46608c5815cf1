Imports AxShockwaveFlashObjects

Namespace Terrapene
Partial Friend Class frmMain

    ''' <summary>
    ''' The movie's calls to the host (the convention of the command table): args holds the values
    ''' in the called routine's parameter order separated by |, a single value takes args whole, a
    ''' result goes back in the movie variable FSReturnValue, and an unknown command is logged.
    ''' One Case per command; it runs on the UI thread.
    ''' </summary>
    Private Sub sf_FSCommand(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_FSCommandEvent) Handles sf.FSCommand
        If InvokeRequired Then
            Invoke(New _IShockwaveFlashEvents_FSCommandEventHandler(AddressOf sf_FSCommand), sender, e)
            Return
        End If
        log("VB: FSCOMMAND """ & e.command & """ args """ & e.args & """", 5)
        Dim a() As String
        Select Case e.command
            ' start/menus
            Case "END"
                boolExiting = True
                If gStandardsFileCheckThread IsNot Nothing Then abortThread(gStandardsFileCheckThread)
                Application.Exit()

            Case "MENUUPDATE"
                a = splitFSArgs(e.args, 11)
                MenuUpdate(CBool(a(0)), CShort(a(1)), CShort(a(2)), CShort(a(3)), CShort(a(4)), CShort(a(5)), CBool(a(6)), CBool(a(7)), CBool(If(a(8), "False")), CBool(If(a(9), "False")), CBool(If(a(10), "False")))

            Case "LASTMENUUPDATE"
                LastMenuUpdate()

            Case "GETREGSETTING"
                getRegSetting(e.args)

            Case "GETAPPSETTINGS"
                GetAppSettings()

            Case "OPENWEBPAGE"
                a = splitFSArgs(e.args, 2, 0)
                sf.SetVariable("FSReturnValue", CStr(openWebPage(a(0), If(a(1), "0"))))

            Case "VALIDATEWEBPAGE"
                Dim url As String = e.args, hasUnicode As Integer
                Dim valid As String = validateWebPage(url, hasUnicode)
                sf.SetVariable("FSReturnData", url)
                sf.SetVariable("FSReturnValue", valid)

            Case "LOADHELPFILE"
                a = splitFSArgs(e.args, 2)
                LoadHelpFile(a(0), a(1))

            Case "SHOWPROGRESS"
                ShowProgress(CSng(e.args))

            Case "HIDEPROGRESS"
                HideProgress()

            ' files
            Case "SAVESTRING"
                a = splitFSArgs(e.args, 2)
                sf.SetVariable("FSReturnValue", CStr(saveString(a(0), a(1))))

            Case "LOADSTRING"
                Dim data As String = ""
                Dim rc As Integer = loadString(e.args, data)
                sf.SetVariable("FSReturnData", data)
                sf.SetVariable("FSReturnValue", CStr(rc))

            Case "LOADBINARY"
                sf.SetVariable("FSReturnValue", loadBinary(e.args))

            Case "ISVALIDXML"
                sf.SetVariable("FSReturnValue", CStr(isValidXML(e.args)))

            Case "CREATEFOLDER"
                sf.SetVariable("FSReturnValue", CStr(createFolder(e.args)))

            Case "DELETEFILE"
                sf.SetVariable("FSReturnValue", CStr(deleteFile(e.args)))

            Case "DELETEFOLDER"
                sf.SetVariable("FSReturnValue", CStr(deleteFolder(e.args)))

            Case "COPYFILE"
                a = splitFSArgs(e.args, 2)
                copyFile(a(0), a(1))

            Case "COPYFILERETURNEXISTS"
                a = splitFSArgs(e.args, 2)
                Try
                    sf.SetVariable("FSReturnValue", CStr(copyFileReturnExists(a(0), a(1))))
                Catch ex As IO.PathTooLongException
                    log("VB: COPYFILERETURNEXISTS path too long", 5)
                    sf.SetVariable("FSReturnValue", CStr(False))
                End Try

            Case "MOVEPATH"
                a = splitFSArgs(e.args, 4)
                Dim moved As String = movePath(a(0), a(1), CBool(a(2)), CBool(If(a(3), "True")))
                sf.SetVariable("FSReturnData", a(1))
                sf.SetVariable("FSReturnValue", moved)

            Case "FILEEXISTS"
                sf.SetVariable("FSReturnValue", CStr(fileExistsSpecial(e.args)))

            Case "FOLDEREXISTS"
                sf.SetVariable("FSReturnValue", CStr(folderExistsSpecial(e.args)))

            Case "FILEEXISTSTHREADED"
                gPathLocationForThread = e.args
                Dim check As New Threading.Thread(AddressOf fileExistsSpecialThreaded)
                check.Start()

            Case "FOLDEREXISTSTHREADED"
                gPathLocationForThread = e.args
                Dim check As New Threading.Thread(AddressOf folderExistsSpecialThreaded)
                check.Start()

            Case "SELECTFILE"
                a = splitFSArgs(e.args, 2, 0)
                sf.SetVariable("FSReturnValue", selectFile(a(0), If(a(1), "")))

            Case "SELECTFOLDER"
                sf.SetVariable("FSReturnValue", selectFolder(e.args))

            Case "SELECTFILETOSAVE"
                a = splitFSArgs(e.args, 5, 0)
                sf.SetVariable("FSReturnValue", selectFileToSave(a(0), If(a(1), ""), If(a(2), ""), If(a(3), ""), If(a(4), "")))

            Case "EXECUTE"
                a = splitFSArgs(e.args, 2)
                sf.SetVariable("FSReturnValue", CStr(cmdExecute(a(0), If(a(1), ""))))

            Case "REMOVEGUIDS"
                Dim text As String = e.args
                removeGuids(text)
                sf.SetVariable("FSReturnValue", text)

            Case "MAKEFILENAMEVALID"
                Dim filename As String = e.args
                makeFilenameValid(filename)
                sf.SetVariable("FSReturnValue", filename)

            Case "GENERATEVALIDSTRING"
                sf.SetVariable("FSReturnValue", generateValidString(e.args))

            Case "HASHMATCHESFILE"
                a = splitFSArgs(e.args, 2)
                sf.SetVariable("FSReturnValue", CStr(hashMatchesFile(a(0), a(1))))


            ' packages
            Case "CHECKFILEENCRYPTION"
                a = splitFSArgs(e.args, 2)
                sf.SetVariable("FSReturnValue", CStr(checkFileEncryption(a(0), a(1))))

            Case "IMPORTPROCESSFILE"
                a = splitFSArgs(e.args, 2)
                Dim processFileXML As String = ""
                sf.SetVariable("FSReturnValue", CStr(importProcessFile(a(0), processFileXML, If(a(1), ""))))
                sf.SetVariable("FSReturnData", processFileXML)

            Case "CREATEPACKAGE"
                a = splitFSArgs(e.args, 6, 4)
                TerrapeneForms.FormInitialize(TerrapeneForms.CreatePackageForm)
                With TerrapeneForms.CreatePackageForm
                    .mProjectID = a(0) : .mServerURL = a(1) : .filename = a(2) : .password = a(3)
                    .customStandardsXMLString = a(4) : .offlineprojectid = If(a(5), "")
                    .ShowDialog() : .Hide() : .Close()
                End With
                sf.SetVariable("FSReturnValue", CStr(globalCreatePackageErrorNumber))

            Case "IMPORTPACKAGE"
                a = splitFSArgs(e.args, 5)
                TerrapeneForms.FormInitialize(TerrapeneForms.ImportPackageForm)
                With TerrapeneForms.ImportPackageForm
                    .mPostPage = a(0) : .projectName = a(1) : .mUserID = a(2) : .fileName = a(3) : .filePassword = If(a(4), "")
                    .ShowDialog() : .Hide() : .Close()
                End With
                sf.SetVariable("FSReturnValue", CStr(globalImportPackageErrorNumber))

            ' documents
            Case "UPLOADFILE"
                a = splitFSArgs(e.args, 4)
                sf.SetVariable("FSReturnValue", CStr(uploadFile(a(0), a(1), a(2), If(a(3), "536870912"))))

            Case "FILEVIEW"
                a = splitFSArgs(e.args, 6)
                sf.SetVariable("FSReturnValue", CStr(fileView(a(0), a(1), a(2), CInt(a(3)), CLng(a(4)), CBool(a(5)))))

            Case "DOWNLOADEXECUTE"
                a = splitFSArgs(e.args, 3)
                globalExecutedDocID = a(0)
                globalExecutedFile = a(1)
                globalExecutedUploadURL = a(2)
                Me.Enabled = False
                TerrapeneForms.DownloadExecuteForm.Show()

            Case "IMPORTDOCUMENTS"
                a = splitFSArgs(e.args, 3, 0)
                TerrapeneForms.FormInitialize(TerrapeneForms.ImportDocumentsForm)
                With TerrapeneForms.ImportDocumentsForm
                    .documentString = a(0) : .ServerPath = a(1) : .maxUpload = CLng(If(a(2), "536870912"))
                    .ShowDialog() : .Hide() : .Close()
                End With
                sf.SetVariable("FSReturnValue", importDocumentsXMLString)

            Case "GETDOCUMENTERRORS"
                sf.SetVariable("FSReturnValue", If(documentErrorXML Is Nothing, "", documentErrorXML.GetXml()))

            ' reports
            Case "OPENREPORT"
                OpenReport(e.args)

            Case "OPENANNOTATIONSREPORT"
                OpenAnnotationsReport(e.args)

            ' updates
            Case "CHECKFORUPDATES"
                startCheckForUpdates()

            ' standards
            Case "LOADSTANDARDLANGUAGE"
                a = splitFSArgs(e.args, 4, 1)
                Dim standardNode As New Chilkat.Xml
                standardNode.LoadXml(a(1))
                gFlashStandardObject = a(2)
                loadLanguageValuesForStandard(a(0), standardNode, a(2), CBool(a(3)))

            Case "STANDARDFILECHECK"
                a = splitFSArgs(e.args, 2, 0)
                gStandardFileCheckXML = a(0)
                gStandardFileCheckURL = a(1)
                gStandardsFileCheckThread = New Threading.Thread(AddressOf standardFileCheckThreaded)
                gStandardsFileCheckThread.Start()

            ' IME
            Case "UPDATEIMEPOSITION"
                a = splitFSArgs(e.args, 2)
                gCurrentTextX = CInt(a(0))
                gCurrentTextWidth = CInt(a(1))
                updateIMEWindowPosition(gCurrentTextX, gCurrentTextWidth)

            Case "ENABLEIME"
                gTerrapeneSupport.enableIME(If(CBool(e.args), 1, 0))

            Case "ENDCOMPOSITION"
                sf.SetVariable("FSReturnValue", CStr(gTerrapeneSupport.endComposition()))

            Case "CLEARCOMPOSITION"
                gTerrapeneSupport.clearCompositionString()

            Case "GETCOMPOSITIONSTRING"
                sf.SetVariable("FSReturnValue", getCompositionString())

            Case "COMPOSITIONENDEDVIAENTER"
                sf.SetVariable("FSReturnValue", CStr(gTerrapeneSupport.compositionEndedViaEnter()))

            Case "CONTAINSUNICODE"
                sf.SetVariable("FSReturnValue", CStr(stringContainsUnicodeData(e.args)))


            ' log
            Case "SHOWLOG"
                ' Shown by this thread, not on logThread: under Mono a text box scrolling while
                ' another thread runs a message loop can hang both (mono/mono#20598).
                TerrapeneForms.LogForm.Show()
                TerrapeneForms.LogForm.Activate()

            Case "UPDATELOG"
                TerrapeneForms.LogForm.updateLog(sf)

            Case "LOG"
                a = splitFSArgs(e.args, 2, 0)
                log(a(0), CShort(If(a(1), "5")))


            Case Else
                log("VB: unknown FSCOMMAND """ & e.command & """", 5)
        End Select
    End Sub

    ''' <summary>
    ''' Splits args into count fields at |. The free-text field (by default the last) keeps any
    ''' surplus |, so "*.txml|*.txml|C:\" with count 2 and freeField 0 gives "*.txml|*.txml" and
    ''' "C:\". Fields not sent are Nothing.
    ''' </summary>
    Private Shared Function splitFSArgs(ByVal args As String, ByVal count As Integer, Optional ByVal freeField As Integer = -1) As String()
        Dim parts() As String = args.Split("|"c)
        Dim fields(count - 1) As String
        Dim surplus As Integer = Math.Max(parts.Length - count, 0)
        If freeField < 0 Then freeField = count - 1
        For i As Integer = 0 To Math.Min(count, parts.Length) - 1
            If i < freeField Then
                fields(i) = parts(i)
            ElseIf i = freeField Then
                fields(i) = String.Join("|", parts, i, surplus + 1)
            Else
                fields(i) = parts(i + surplus)
            End If
        Next
        Return fields
    End Function

End Class
End Namespace
