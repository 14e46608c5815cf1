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
        ' Invoke runs this same handler again on the form's own thread and blocks until it
        ' finishes. The Return stops the original call from also running the body off that thread.
        If InvokeRequired Then
            Invoke(New _IShockwaveFlashEvents_FSCommandEventHandler(AddressOf sf_FSCommand), sender, e)
            Return
        End If
        ' Every command is logged at level 5 with its raw args before dispatch, so an unknown
        ' command is logged twice: here and again in Case Else.
        log("VB: FSCOMMAND """ & e.command & """ args """ & e.args & """", 5)
        Dim args() As String
        Select Case e.command
            ' start/menus
            Case "END"
                boolExiting = True
                If gStandardsFileCheckThread IsNot Nothing Then abortThread(gStandardsFileCheckThread)
                Application.Exit()

            Case "MENUUPDATE"
                ' Only the first eight fields are always read as given. The last three may be left
                ' out; splitFSArgs leaves them Nothing, and If turns them into "False", the same
                ' as MenuUpdate's optional defaults.
                args = splitFSArgs(e.args, 11)
                MenuUpdate(CBool(args(0)), CShort(args(1)), CShort(args(2)), CShort(args(3)), CShort(args(4)), CShort(args(5)), CBool(args(6)), CBool(args(7)), CBool(If(args(8), "False")), CBool(If(args(9), "False")), CBool(If(args(10), "False")))

            Case "LASTMENUUPDATE"
                LastMenuUpdate()

            Case "GETREGSETTING"
                getRegSetting(e.args)

            Case "GETAPPSETTINGS"
                GetAppSettings()

            Case "OPENWEBPAGE"
                ' Field 0 is the free field, so a URL containing | keeps it. For "a|b|1", the URL
                ' is "a|b" and the second argument is "1". For "a" alone, the second field is
                ' Nothing and "0" is passed.
                args = splitFSArgs(e.args, 2, 0)
                sf.SetVariable("FSReturnValue", CStr(openWebPage(args(0), If(args(1), "0"))))

            Case "VALIDATEWEBPAGE"
                ' Two values go back to the movie: FSReturnData carries url as it stands after
                ' validateWebPage, and FSReturnValue carries the result. hasUnicode is not
                ' returned.
                Dim url As String = e.args, hasUnicode As Integer
                Dim valid As String = validateWebPage(url, hasUnicode)
                sf.SetVariable("FSReturnData", url)
                sf.SetVariable("FSReturnValue", valid)

            Case "LOADHELPFILE"
                args = splitFSArgs(e.args, 2)
                LoadHelpFile(args(0), args(1))

            Case "SHOWPROGRESS"
                ' CSng parses the raw args with the current culture's number format.
                ShowProgress(CSng(e.args))

            Case "HIDEPROGRESS"
                HideProgress()

            ' files
            Case "SAVESTRING"
                args = splitFSArgs(e.args, 2)
                ' Results are turned into text with CStr, so a Boolean reaches the movie as "True"
                ' or "False".
                sf.SetVariable("FSReturnValue", CStr(saveString(args(0), args(1))))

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
                args = splitFSArgs(e.args, 2)
                copyFile(args(0), args(1))

            Case "COPYFILERETURNEXISTS"
                args = splitFSArgs(e.args, 2)
                ' Only a path that is too long is caught here and answered with "False". Any other
                ' exception from copyFileReturnExists leaves the handler without setting
                ' FSReturnValue.
                Try
                    sf.SetVariable("FSReturnValue", CStr(copyFileReturnExists(args(0), args(1))))
                Catch ex As IO.PathTooLongException
                    log("VB: COPYFILERETURNEXISTS path too long", 5)
                    sf.SetVariable("FSReturnValue", CStr(False))
                End Try

            Case "MOVEPATH"
                args = splitFSArgs(e.args, 4)
                ' The fourth flag is "True" when it is not sent. args(1), the destination, is
                ' echoed back in FSReturnData next to the result.
                Dim moved As String = movePath(args(0), args(1), CBool(args(2)), CBool(If(args(3), "True")))
                sf.SetVariable("FSReturnData", args(1))
                sf.SetVariable("FSReturnValue", moved)

            Case "FILEEXISTS"
                sf.SetVariable("FSReturnValue", CStr(fileExistsSpecial(e.args)))

            Case "FOLDEREXISTS"
                sf.SetVariable("FSReturnValue", CStr(folderExistsSpecial(e.args)))

            Case "FILEEXISTSTHREADED"
                ' The worker gets its path only through the shared gPathLocationForThread. This
                ' case returns at once and sets no FSReturnValue itself.
                gPathLocationForThread = e.args
                Dim check As New Threading.Thread(AddressOf fileExistsSpecialThreaded)
                check.Start()

            Case "FOLDEREXISTSTHREADED"
                gPathLocationForThread = e.args
                Dim check As New Threading.Thread(AddressOf folderExistsSpecialThreaded)
                check.Start()

            Case "SELECTFILE"
                args = splitFSArgs(e.args, 2, 0)
                sf.SetVariable("FSReturnValue", selectFile(args(0), If(args(1), "")))

            Case "SELECTFOLDER"
                sf.SetVariable("FSReturnValue", selectFolder(e.args))

            Case "SELECTFILETOSAVE"
                ' Field 0 is free and the other four are counted from the end. "a|b|c" gives "a",
                ' "b", "c", then Nothing twice, which If turns into "".
                args = splitFSArgs(e.args, 5, 0)
                sf.SetVariable("FSReturnValue", selectFileToSave(args(0), If(args(1), ""), If(args(2), ""), If(args(3), ""), If(args(4), "")))

            Case "EXECUTE"
                args = splitFSArgs(e.args, 2)
                sf.SetVariable("FSReturnValue", CStr(cmdExecute(args(0), If(args(1), ""))))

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
                args = splitFSArgs(e.args, 2)
                sf.SetVariable("FSReturnValue", CStr(hashMatchesFile(args(0), args(1))))


            ' packages
            Case "CHECKFILEENCRYPTION"
                args = splitFSArgs(e.args, 2)
                sf.SetVariable("FSReturnValue", CStr(checkFileEncryption(args(0), args(1))))

            Case "IMPORTPROCESSFILE"
                args = splitFSArgs(e.args, 2)
                Dim processFileXML As String = ""
                ' importProcessFile fills processFileXML. FSReturnValue is written first and
                ' FSReturnData after it.
                sf.SetVariable("FSReturnValue", CStr(importProcessFile(args(0), processFileXML, If(args(1), ""))))
                sf.SetVariable("FSReturnData", processFileXML)

            Case "CREATEPACKAGE"
                ' Field 4, the standards XML, is the free field. "p|u|f|w|<x a='1|2'/>|o" has 7
                ' parts, so surplus is 1. Field 4 joins parts 4 and 5 into "<x a='1|2'/>", and
                ' field 5 takes part 6, "o". With only five fields sent, offlineprojectid becomes
                ' "".
                args = splitFSArgs(e.args, 6, 4)
                TerrapeneForms.FormInitialize(TerrapeneForms.CreatePackageForm)
                With TerrapeneForms.CreatePackageForm
                    .mProjectID = args(0) : .mServerURL = args(1) : .filename = args(2) : .password = args(3)
                    .customStandardsXMLString = args(4) : .offlineprojectid = If(args(5), "")
                    ' ShowDialog blocks until the form closes, so globalCreatePackageErrorNumber
                    ' is read only after the dialog has finished. The same order holds for
                    ' IMPORTPACKAGE and IMPORTDOCUMENTS.
                    .ShowDialog() : .Hide() : .Close()
                End With
                sf.SetVariable("FSReturnValue", CStr(globalCreatePackageErrorNumber))

            Case "IMPORTPACKAGE"
                args = splitFSArgs(e.args, 5)
                TerrapeneForms.FormInitialize(TerrapeneForms.ImportPackageForm)
                With TerrapeneForms.ImportPackageForm
                    .mPostPage = args(0) : .projectName = args(1) : .mUserID = args(2) : .fileName = args(3) : .filePassword = If(args(4), "")
                    .ShowDialog() : .Hide() : .Close()
                End With
                sf.SetVariable("FSReturnValue", CStr(globalImportPackageErrorNumber))

            ' documents
            Case "UPLOADFILE"
                args = splitFSArgs(e.args, 4)
                ' When the fourth field is absent, the same default limit string as
                ' IMPORTDOCUMENTS is used.
                sf.SetVariable("FSReturnValue", CStr(uploadFile(args(0), args(1), args(2), If(args(3), "536870912"))))

            Case "FILEVIEW"
                args = splitFSArgs(e.args, 6)
                sf.SetVariable("FSReturnValue", CStr(fileView(args(0), args(1), args(2), CInt(args(3)), CLng(args(4)), CBool(args(5)))))

            Case "DOWNLOADEXECUTE"
                args = splitFSArgs(e.args, 3)
                globalExecutedDocID = args(0)
                globalExecutedFile = args(1)
                globalExecutedUploadURL = args(2)
                ' The inputs reach DownloadExecuteForm only through the global fields set above.
                ' The main form is disabled and the download form shown without blocking, so this
                ' case sets no FSReturnValue and does not re-enable the form.
                Me.Enabled = False
                TerrapeneForms.DownloadExecuteForm.Show()

            Case "IMPORTDOCUMENTS"
                args = splitFSArgs(e.args, 3, 0)
                TerrapeneForms.FormInitialize(TerrapeneForms.ImportDocumentsForm)
                With TerrapeneForms.ImportDocumentsForm
                    .documentString = args(0) : .ServerPath = args(1) : .maxUpload = CLng(If(args(2), "536870912"))
                    .ShowDialog() : .Hide() : .Close()
                End With
                sf.SetVariable("FSReturnValue", importDocumentsXMLString)

            Case "GETDOCUMENTERRORS"
                ' With no documentErrorXML, the movie gets "" rather than an error.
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
                ' Field 1, the standard's XML, is the free field. "id|<s a='1|2'/>|obj|True" gives
                ' "id", "<s a='1|2'/>", "obj", "True".
                args = splitFSArgs(e.args, 4, 1)
                Dim standardNode As New Chilkat.Xml
                standardNode.LoadXml(args(1))
                ' The object name is kept in gFlashStandardObject as well as being passed to
                ' loadLanguageValuesForStandard.
                gFlashStandardObject = args(2)
                loadLanguageValuesForStandard(args(0), standardNode, args(2), CBool(args(3)))

            Case "STANDARDFILECHECK"
                args = splitFSArgs(e.args, 2, 0)
                gStandardFileCheckXML = args(0)
                gStandardFileCheckURL = args(1)
                ' The thread is kept in gStandardsFileCheckThread so that END can abort it. A
                ' second check replaces the reference held here.
                gStandardsFileCheckThread = New Threading.Thread(AddressOf standardFileCheckThreaded)
                gStandardsFileCheckThread.Start()

            ' IME
            Case "UPDATEIMEPOSITION"
                args = splitFSArgs(e.args, 2)
                ' Position and width are kept in globals before use, so the last values sent stay
                ' available after this call.
                gCurrentTextX = CInt(args(0))
                gCurrentTextWidth = CInt(args(1))
                updateIMEWindowPosition(gCurrentTextX, gCurrentTextWidth)

            Case "ENABLEIME"
                ' CBool of args maps "True" to 1 and "False" to 0 for enableIME.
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
                args = splitFSArgs(e.args, 2, 0)
                ' The message is the free field and may contain |. "a|b|3" logs "a|b" at level 3,
                ' and level 5 is used when no level is sent.
                log(args(0), CShort(If(args(1), "5")))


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
        ' Split keeps empty fields, so "a||b" yields three parts, the middle one "".
        Dim parts() As String = args.Split("|"c)
        ' The array has count slots, and each stays Nothing unless the loop fills it.
        Dim fields(count - 1) As String
        ' surplus is how many extra parts the free field must absorb. It is zero when fewer parts
        ' than fields arrive.
        Dim surplus As Integer = Math.Max(parts.Length - count, 0)
        If freeField < 0 Then freeField = count - 1
        ' The loop stops at the shorter of count and parts.Length, which is why fields that were
        ' not sent stay Nothing.
        For i As Integer = 0 To Math.Min(count, parts.Length) - 1
            If i < freeField Then
                fields(i) = parts(i)
            ElseIf i = freeField Then
                ' The free field rejoins surplus + 1 consecutive parts with |, putting back the
                ' separators it swallowed.
                fields(i) = String.Join("|", parts, i, surplus + 1)
            Else
                ' Fields after the free field are shifted by surplus so they take the last parts.
                ' With count 4, freeField 1 and "id|a|b|obj|True", surplus is 1, giving "id",
                ' "a|b", then parts 3 and 4: "obj" and "True".
                fields(i) = parts(i + surplus)
            End If
        Next
        Return fields
    End Function

End Class
End Namespace
