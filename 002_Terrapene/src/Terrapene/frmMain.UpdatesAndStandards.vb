' Connects menu items to string commands for fsmenu, checks for software updates, and loads
' translated standard terms into variables on sf. Most menu handlers only send one command to
' fsmenu, and each Popup handler forwards to its Click handler. The two update checks use an
' update service agent to count updates for the product code stored in the registry, then offer to
' start an external updater through RunUpdater. Both keep bIsCheckingForUpdates and the cursor in
' step, and finish with an UPDATERDONE message. loadLanguageValuesForStandard keeps one language
' engine per standard and header/content kind in liStandards, and falls back to
' loadEnglishValuesForStandard when no translated terms come back.
Option Explicit On 

Imports System.Threading
Imports System.Windows.Forms

Imports System

Imports system.io

Imports nsTerrapeneSupport

Imports DataDynamics.ActiveReports

Namespace Terrapene
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Opening the menu does the same as clicking it, so both events send the same command to
	''' fsmenu.
	''' </summary>
	Public Sub mnuToolsReportsClauseUsage_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsReportsClauseUsage.Popup
		mnuToolsReportsClauseUsage_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuToolsReportsClauseUsage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsReportsClauseUsage.Click
		' fsmenu receives a fixed upper-case command string; the rest of the menu handlers follow
		' the same pattern with their own command.
		Me.fsmenu("CLAUSEUSAGEREPORT")
	End Sub
	
	Public Sub mnuToolsReportsProcess_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsReportsProcess.Popup
		mnuToolsReportsProcess_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuToolsReportsProcess_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsReportsProcess.Click
		Me.fsmenu("PROCESSREPORT")
	End Sub
	
	Public Sub mnuToolsServerAdministration_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsServerAdministration.Popup
		mnuToolsServerAdministration_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuToolsServerAdministration_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsServerAdministration.Click
		Me.fsmenu("SERVERADMINISTRATION")
	End Sub
	
    ''' <summary>
    ''' This handler and the TurtleBoxes ones below take no parameters and have no Handles clause,
    ''' so they run only if called directly; each sends the same command as its mnuView counterpart.
    ''' </summary>
    Private Sub mnuToolsUpdates_Click()
        Me.fsmenu("CHECKFORSOFTWAREUPDATES")
    End Sub
	
	
    Private Sub mnuTurtleBoxesHow_Click()
        Me.fsmenu("TB_HOW")
    End Sub
	
    Private Sub mnuTurtleBoxesInput_Click()
        Me.fsmenu("TB_INPUT")
    End Sub
	
    Private Sub mnuTurtleBoxesMeasure_Click()
        Me.fsmenu("TB_MEASURE")
    End Sub
	
	
    Private Sub mnuTurtleBoxesOutput_Click()
        Me.fsmenu("TB_OUTPUT")
    End Sub
	
    Private Sub mnuTurtleBoxesWhat_Click()
        Me.fsmenu("TB_WHAT")
    End Sub
	
    Private Sub mnuTurtleBoxesWho_Click()
        Me.fsmenu("TB_WHO")
    End Sub
	
	
    Private Sub mnuTurtleView_Click()
        Me.fsmenu("TURTLEVIEW")
    End Sub
	
	Public Sub mnuViewCoreProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCoreProcesses.Popup
		mnuViewCoreProcesses_Click(eventSender, eventArgs)
	End Sub
    Public Sub mnuViewCoreProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCoreProcesses.Click
        Me.fsmenu("COREPROCESSES")
    End Sub
	
	Public Sub mnuViewManagementProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewManagementProcesses.Popup
		mnuViewManagementProcesses_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewManagementProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewManagementProcesses.Click
		Me.fsmenu("MANAGEMENTPROCESSES")
	End Sub
	
	Public Sub mnuViewProcessMap_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProcessMap.Popup
		mnuViewProcessMap_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewProcessMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProcessMap.Click
		Me.fsmenu("PROCESSMAP")
	End Sub
	
	Public Sub mnuViewSupportProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewSupportProcesses.Popup
		mnuViewSupportProcesses_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewSupportProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewSupportProcesses.Click
		Me.fsmenu("SUPPORTPROCESSES")
	End Sub
	
	Public Sub mnuViewToggleConnectionsView_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToggleConnectionsView.Popup
		mnuViewToggleConnectionsView_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewToggleConnectionsView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToggleConnectionsView.Click
		Me.fsmenu("TOGGLECONNECTIONSVIEW")
	End Sub
	
	''' <summary>
	''' The TurtleBoxes View items send the same TB_ commands as the parameterless handlers above,
	''' so both routes reach the same fsmenu branch.
	''' </summary>
	Public Sub mnuViewTurtleBoxesHow_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesHow.Popup
		mnuViewTurtleBoxesHow_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewTurtleBoxesHow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesHow.Click
		Me.fsmenu("TB_HOW")
	End Sub
	
	Public Sub mnuViewTurtleBoxesInput_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesInput.Popup
		mnuViewTurtleBoxesInput_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewTurtleBoxesInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesInput.Click
		Me.fsmenu("TB_INPUT")
	End Sub
	
	Public Sub mnuViewTurtleBoxesMeasure_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesMeasure.Popup
		mnuViewTurtleBoxesMeasure_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewTurtleBoxesMeasure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesMeasure.Click
		Me.fsmenu("TB_MEASURE")
	End Sub
	
	Public Sub mnuViewTurtleBoxesOutput_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesOutput.Popup
		mnuViewTurtleBoxesOutput_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewTurtleBoxesOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesOutput.Click
		Me.fsmenu("TB_OUTPUT")
	End Sub
	
	Public Sub mnuViewTurtleBoxesWhat_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesWhat.Popup
		mnuViewTurtleBoxesWhat_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewTurtleBoxesWhat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesWhat.Click
		Me.fsmenu("TB_WHAT")
	End Sub
	
	Public Sub mnuViewTurtleBoxesWho_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesWho.Popup
		mnuViewTurtleBoxesWho_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewTurtleBoxesWho_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleBoxesWho.Click
		Me.fsmenu("TB_WHO")
	End Sub
	
	Public Sub mnuViewTurtleView_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleView.Popup
		mnuViewTurtleView_Click(eventSender, eventArgs)
	End Sub
	Public Sub mnuViewTurtleView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewTurtleView.Click
		Me.fsmenu("TURTLEVIEW")
	End Sub
	
    ''' <summary>
    ''' Unlike the items above, this one has no Popup handler, so only a click opens the standards
    ''' lookup tool.
    ''' </summary>
    Private Sub mnuToolsStandardsLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsStandardsLookup.Click
        Me.fsmenu("STANDARDSLOOKUPTOOL")
    End Sub
	
	
    ''' <summary>
    ''' Finds the external updater through the registry entry for its fixed product ID and runs it
    ''' with CommandLineArgs; the two update-check routines build those arguments.
    ''' </summary>
    Private Function RunUpdater(ByVal CommandLineArgs As String) As Boolean
        Dim sProgramFilesDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim sLoc As String
        Dim sID As String = "{5BFAFF26-A34F-4960-8E64-EB2DCB52E26A}"

        sLoc = QueryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Minedex\Products\" & sID, "ApplicationLocation")

        ' When cmdExecute returns 0, an END command goes straight to sf_FSCommand, the same
        ' handler that receives FSCommand events, so the application takes its usual END route
        ' while the updater runs.
        If cmdExecute(sLoc, CommandLineArgs) = 0 Then
            sf_FSCommand(sf, New AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent("END", ""))
        End If

    End Function

    ''' <summary>
    ''' Manual update check. It reports every outcome to the user: updates found, none found,
    ''' service unreachable, or any exception. The Finally block always clears
    ''' bIsCheckingForUpdates, resets the cursor and sends UPDATERDONE, even if the check threw.
    ''' </summary>
    Private Sub CheckForUpdates()
        Try
            Dim oUpdater As New DWUpdateServiceLib.Agent
            ' The product code is read from the registry key named by sTerrapeneCode, and the same
            ' code goes both to the service and to the updater's /c argument.
            Dim scode As String = QueryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Minedex\Products\" & sTerrapeneCode, "ProductCode")

            ' If the agent reports no connection for this product code, the user gets the "service
            ' not available" message and no updates are listed.
            If oUpdater.IsConnectedEx(scode) Then
                Dim oUpdates As DWUpdateServiceLib.Updates
                Dim iNumUpdates As Integer

                'enum the updates
                oUpdates = oUpdater.EnumUpdates(scode)
                'how many updates were there ?
                iNumUpdates = oUpdates.Count

                'call the user interface to tell them to wait
                fsmessage("UPDATERDONE")

                ' With updates waiting, the choice depends on whether the updater is installed: if
                ' it is, the user can start it; if not, the user can open the support page.
                If iNumUpdates > 0 Then

                    Dim sPrompt As String
                    Dim sUpdaterID As String = "{5BFAFF26-A34F-4960-8E64-EB2DCB52E26A}"
                    Dim sLoc As String

                    sLoc = QueryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Minedex\Products\" & sUpdaterID, "ApplicationLocation")

                    If sLoc <> vbNullString Then
                        sPrompt = liLanguageEngine.GetListItem("d1aa4b86-5981-49f3-baed-fd5261fd16b4")
                        ' Button2 (No) is the default, so pressing Enter declines the update; only
                        ' an explicit Yes starts RunUpdater.
                        If MessageBox.Show(Me, sPrompt, liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                            ' The updater receives the product code and the path of this
                            ' executable. For example: /c "{code}" /a "C:\App\Obvarix.exe".
                            RunUpdater("/c """ & scode & """" & " /a " & """" & Application.ExecutablePath & """")
                        End If
                    Else
                        ' No updater location was found in the registry, so nothing can be run
                        ' locally; a Yes opens the vendor's update page in the browser.
                        sPrompt = liLanguageEngine.GetListItem("b6494a1c-b9f9-4dc3-b546-7d5147a4749f")
                        If MessageBox.Show(Me, sPrompt, liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                            openWebPage("http://www.vendor-site.example/support/updates.htm", "")
                        End If
                    End If
                    'Updates are available
                Else
                    ' The count was zero, so the user sees an information box that uses the same
                    ' title as the update prompt.
                    Dim msg As String

                    msg = liLanguageEngine.GetListItem("ed882b95-349d-47ca-9587-564b8662a2ea")
                    MsgBox(msg, , liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44"))

                End If
            Else
                Dim msg As String

                msg = liLanguageEngine.GetListItem("e8a34fe5-1b5b-4313-b237-c15c5aedcba1") 'Updater service not available
                MsgBox(msg, MsgBoxStyle.Exclamation, liLanguageEngine.GetListItem("a91a6e9b-b665-44bd-98fb-2be51faaf13e"))
            End If

        Catch ex As Exception
            ' The same text is reused from the unreachable-service branch, so a failed check and
            ' an offline service look the same to the user.
            Dim msg As String

            ' Any exception during the check shows the same message and title as an unreachable
            ' update service.
            msg = liLanguageEngine.GetListItem("e8a34fe5-1b5b-4313-b237-c15c5aedcba1")
            MsgBox(msg, MsgBoxStyle.Exclamation, liLanguageEngine.GetListItem("a91a6e9b-b665-44bd-98fb-2be51faaf13e"))
        Finally
            ' Clearing the flag here keeps it from staying set after an exception.
            bIsCheckingForUpdates = False
            Cursor.Current = Cursors.Default
            fsmessage("UPDATERDONE")
        End Try

    End Sub

    ''' <summary>
    ''' Startup version of the update check. It runs only when the updater is installed and
    ''' globalbCheckForUpdates is set. Unlike CheckForUpdates, it stays silent when there are no
    ''' updates or no connection and only writes a level-5 log entry. Any exception is swallowed.
    ''' </summary>
    Private Sub CheckForUpdatesStartup()
        Try
            Dim sPrompt As String
            Dim sUpdaterID As String = "{5BFAFF26-A34F-4960-8E64-EB2DCB52E26A}"
            Dim sLoc As String

            sLoc = QueryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Minedex\Products\" & sUpdaterID, "ApplicationLocation")

            ' The plain And evaluates both operands; if either fails, the whole check is skipped
            ' and only the Finally cleanup runs.
            If sLoc <> vbNullString And globalbCheckForUpdates Then

                'call the user interface to tell them to wait
                fsmessage("UPDATECLIENTMESSAGE")
                ' The flag is set only once the check actually starts, and is cleared both at the
                ' end of this block and in Finally.
                bIsCheckingForUpdates = True
                Dim oUpdater As New DWUpdateServiceLib.Agent
                Dim scode As String = QueryValue(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Minedex\Products\" & sTerrapeneCode, "ProductCode")

                If oUpdater.IsConnectedEx(scode) Then
                    Dim oUpdates As DWUpdateServiceLib.Updates
                    Dim iNumUpdates As Integer

                    'enum the updates
                    oUpdates = oUpdater.EnumUpdates(scode)
                    'how many updates were there ?
                    iNumUpdates = oUpdates.Count

                    'call the user interface to tell them to wait
                    fsmessage("UPDATERDONE")

                    If iNumUpdates > 0 Then
                        sPrompt = liLanguageEngine.GetListItem("d1aa4b86-5981-49f3-baed-fd5261fd16b4")
                        If MessageBox.Show(Me, sPrompt, liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                            ' The arguments have the same form as in CheckForUpdates: /c with the
                            ' quoted product code, then /a with the quoted path of the running
                            ' executable.
                            RunUpdater("/c """ & scode & """" & " /a " & """" & Application.ExecutablePath & """")
                        End If
                    Else
                        ' No dialog here, so a startup with nothing to install does not interrupt
                        ' the user.
                        Log("There are currently no updates at this time.", 5)
                    End If
                Else
                    Log("Unable to connect to the update service.", 5)
                End If

                bIsCheckingForUpdates = False
            End If
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
            fsmessage("UPDATERDONE")
            ' This runs even when the If at the top was skipped, so the flag, cursor and
            ' UPDATERDONE message are reset on every call.
            bIsCheckingForUpdates = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs on each form resize, but only moves the IME window once thdMain exists and has
    ''' finished; until then it does nothing. Errors are reported together with the event arguments.
    ''' </summary>
    Private Sub mainFormOnResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If thdMain IsNot Nothing Then
                If thdMain.IsAlive = False Then 'repositions the IME window when the main window is resized
                    ' The last stored text position and width are reused, so the IME window
                    ' follows the text after the form changes size.
                    updateIMEWindowPosition(gCurrentTextX, gCurrentTextWidth)
                End If
            End If
        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(sender, e))
        End Try
    End Sub

    ''' <summary>
    ''' Converts a text position and width from the stage units that sf reports into sf's control
    ''' pixels, then passes them on. Example: stage 800x600 in a 1000x600 control. 800/600 is about
    ''' 1.33, below 1000/600 (about 1.67), so padding = 1000 - 600*1.33 = 200, scale =
    ''' (1000-200)/800 = 1, and textX 50 becomes (50+1)*1 + 100 = 151.
    ''' </summary>
    Public Sub updateIMEWindowPosition(ByVal textX As Double, ByVal textWidth As Double)
        Dim iWidth, iHeight As Integer
        Dim padding As Integer

        ' _root.width and _root.height come back as strings; CInt throws if they are not numeric.
        iWidth = CInt(sf.GetVariable("_root.width"))
        iHeight = CInt(sf.GetVariable("_root.height"))
        padding = 0

        ' Extra space is only worked out across the width; when the control is relatively taller
        ' than the stage, padding stays 0 and only the width ratio sets the scale.
        If iWidth / iHeight < sf.Width / sf.Height Then
            padding = CInt(sf.Width - sf.Height * (iWidth / iHeight))
        End If

        textWidth = textWidth * ((sf.Width - padding) / iWidth)
        ' The +1 shifts the position by one stage unit before scaling, and half the padding is
        ' added because the leftover width is treated as split equally on the left and right.
        textX = (textX + 1) * ((sf.Width - padding) / iWidth) + padding / 2
        gTerrapeneSupport.updateIMEWindowPosition(textX, textWidth)
    End Sub

    ''' <summary>
    ''' Loads the terms for one standard's header or content collection from a cached language
    ''' engine and writes each term into sf under flashStandardsObject.languageTerms.&lt;term&gt;.
    ''' It then writes AVAILABLE or NOTAVAILABLE to
    ''' flashStandardsObject.&lt;HEADER|CONTENT&gt;&lt;standardID&gt;. If the collection ID, the
    ''' folder or the directory is missing, it writes nothing at all.
    ''' </summary>
    Public Function loadLanguageValuesForStandard(ByVal standardsFolder As String, ByVal standardNode As Chilkat.Xml, ByVal flashStandardsObject As String, ByVal isHeader As Boolean)
        Dim collectionIDs As String = ""
        Dim standardDir As String = ""
        Dim keyPrefix As String = ""
        Dim standardID As String = ""

        Try
            Dim langObj As clsLanguageStandard

            Dim configFileName As String
            Dim setupresult As Integer

            standardID = standardNode.GetAttrValue("fkStandardID")

            standardDir = standardsFolder

            If isHeader Then
                keyPrefix = "HEADER"
                collectionIDs = standardNode.GetAttrValue("HeaderCollectionID")
                ' The subfolder is added straight after standardsFolder, so standardsFolder must
                ' already end in a separator; "X\Std\" plus "Hdr" gives "X\Std\Hdr\".
                If standardNode.GetAttrValue("HeaderFolder") <> "" Then
                    standardDir = standardDir & standardNode.GetAttrValue("HeaderFolder") & strDirSep
                End If
            Else
                keyPrefix = "CONTENT"
                collectionIDs = standardNode.GetAttrValue("ContentCollectionID")
                If standardNode.GetAttrValue("ContentFolder") <> "" Then
                    standardDir = standardDir & standardNode.GetAttrValue("ContentFolder") & strDirSep
                End If
            End If

            ' Engines are keyed by prefix plus ID, e.g. "HEADER12" and "CONTENT12", so the header
            ' and content of one standard keep separate engines.
            langObj = liStandards.Item(keyPrefix & standardID)

            If collectionIDs <> "" Then
                If standardsFolder <> "" Then
                    If Directory.Exists(standardDir) Then

                        If langObj Is Nothing Then
                            If (isHeader) Then
                                configFileName = standardNode.GetAttrValue("HeaderConfigFile")
                            Else
                                configFileName = standardNode.GetAttrValue("ContentConfigFile")
                            End If


                            ' The engine is added to liStandards before setup and read back by
                            ' key, so the object set up below is the cached one.
                            liStandards.Add(keyPrefix & standardID, New clsLanguageStandard(False, configFileName))

                            langObj = liStandards.Item(keyPrefix & standardID)

                            langObj.StandardID = standardID
                            langObj.IsHeader = isHeader

                            ' setupresult is only assigned on first creation; for a cached engine
                            ' it keeps its default 0, which passes the later "<> 2" test.
                            setupresult = langObj.SetUpEngineInterface(standardDir)

                            ' A setup result of 0 aborts the load. The engine is dropped from
                            ' liStandards, so the next call sets it up again.
                            If setupresult = 0 Then
                                ' Removing the entry before throwing means the next call builds
                                ' and sets up the engine again instead of reusing a failed one.
                                liStandards.Remove(keyPrefix & standardID)
                                Throw New Exception(liLanguageEngine.GetListItem("7544a6a8-6a67-4947-a44c-8d3d24f35744") & " " & standardID)
                            End If
                        End If

                        Dim allterms() As String
                        Dim allvalues() As String

                        If langObj.GetCollectionOfTerms(collectionIDs, allterms, allvalues) = True Then
                            If allterms IsNot Nothing Then
                                Dim bTermFound As Boolean = False


                                Dim i As Integer
                                With sf
                                    ' allvalues is indexed in step with allterms, so the two
                                    ' arrays are expected to have the same length.
                                    For i = 0 To allterms.Length - 1 'do each term for that entry in allterms()
                                        .SetVariable(flashStandardsObject & ".languageTerms." & allterms(i), allvalues(i))
                                        bTermFound = True
                                    Next
                                End With

                                'load English for those that have no language (i.e. new collection IDs)
                                If Not bTermFound Then
                                    loadEnglishValuesForStandard(langObj, collectionIDs, flashStandardsObject, keyPrefix)
                                Else
                                    ' Terms were loaded, but the standard counts as available only
                                    ' if the last language change succeeded and setup did not
                                    ' return 2; on either failure the terms stay and the flag
                                    ' reads NOTAVAILABLE.
                                    If langObj.lastLanguageChangeSucceeded AndAlso setupresult <> 2 Then
                                        sf.SetVariable(flashStandardsObject & "." & keyPrefix & langObj.StandardID, "AVAILABLE")
                                    Else
                                        sf.SetVariable(flashStandardsObject & "." & keyPrefix & langObj.StandardID, "NOTAVAILABLE")
                                    End If
                                End If
                            Else
                                loadEnglishValuesForStandard(langObj, collectionIDs, flashStandardsObject, keyPrefix)
                            End If
                        Else
                            loadEnglishValuesForStandard(langObj, collectionIDs, flashStandardsObject, keyPrefix)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(standardsFolder, standardNode, flashStandardsObject, isHeader), createParameterObjectArray(standardID, collectionIDs, standardDir, keyPrefix))
        End Try
    End Function

    ''' <summary>
    ''' Fallback used when the current language gives no terms: switches the engine to eng/us,
    ''' writes the English terms to the same languageTerms variables, and always flags the standard
    ''' NOTAVAILABLE.
    ''' </summary>
    Private Function loadEnglishValuesForStandard(ByRef standardObj As clsLanguageStandard, ByRef collectionIDs As String, ByRef flashStandardsObject As String, ByVal keyPrefix As String)
        Try
            'No language found, so fall back on English
            standardObj.ChangeLanguage("eng", "us")
            Dim engterms() As String
            Dim engvalues() As String

            If standardObj.GetCollectionOfTerms(collectionIDs, engterms, engvalues) = True Then
                If engterms IsNot Nothing Then
                    Dim i As Integer
                    With sf
                        For i = 0 To engterms.Length - 1 'do each term for that entry in engterms()
                            .SetVariable(flashStandardsObject & "." & "languageTerms" & "." & engterms(i), engvalues(i))
                        Next
                    End With
                    ' This is written even for an empty English term array, but not when
                    ' GetCollectionOfTerms fails or returns Nothing; in those cases the flag is
                    ' left as it was.
                    sf.SetVariable(flashStandardsObject & "." & keyPrefix & standardObj.StandardID, "NOTAVAILABLE")
                End If
            End If

        Catch ex As Exception
            showErrorMessage(ex, createParameterObjectArray(standardObj, collectionIDs, flashStandardsObject), createParameterObjectArray(standardObj.StandardID))
        End Try
    End Function

    Private Sub listenForKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Calls MenuUpdate again with the argument values saved from the last call, so the menu state
    ''' can be refreshed without the caller providing them.
    ''' </summary>
    Public Sub LastMenuUpdate()
        MenuUpdate(bLastIsOnline, iLastScreenMode, iLastNumProcessesSelected, iLastTurtleBoxSelected, iLastProjectAdminLevel, iLastProcessAdminLevel, bLastIsInSnapshot, bLastProcessesInBuffer, bLastInProject, bLastCanEditProcessProperties, bLastCanEditProcessPermissions)
    End Sub

    ''' <summary>
    ''' Only FSCMD is cleared; FSInterlock keeps whatever value SetFSInterlock gave it.
    ''' </summary>
    Public Sub ClearFSInterlock(ByRef obj As String)
        sf.SetVariable(obj & ".FSCMD", "")
    End Sub

    Public Sub SetFSInterlock(ByRef c As String, ByRef obj As String)
        ' The command is written before FSInterlock is set to "1", so by the time the flag reads 1
        ' the command is already in place.
        sf.SetVariable(obj & ".FSCMD", c)
        sf.SetVariable(obj & ".FSInterlock", "1")
    End Sub

    ''' <summary>
    ''' Copies every ConfigData entry into sf as a variable named "app" plus the key; a key
    ''' "Language" with value "eng" becomes appLanguage = "eng".
    ''' </summary>
    Public Sub GetAppSettings()

        Try

            Dim mySettingsKeys() As Object = ConfigData.Keys
            Dim mySettingsItems() As Object = ConfigData.Items

            'add the items
            Dim r As Integer

            ' Keys and Items are read once before the loop and paired by index, so entry r of one
            ' belongs with entry r of the other.
            For r = 0 To ConfigData.Count - 1

                sf.SetVariable("app" & CStr(mySettingsKeys(r)), CStr(mySettingsItems(r)))

            Next


        Catch ex As Exception

            ' Errors are reported with an empty parameter list because this method takes no
            ' arguments.
            showErrorMessage(ex, createParameterObjectArray())
        End Try
    End Sub

End Class
End Namespace
