' Menus, window sizing and start-up on the main form all feed named values to sf.SetVariable.
' Every menu click or popup ends in fsmenu, which logs a command word and sets FSMENU. The other
' helpers set FSMESSAGE or the loading variables in the same way. Start-up runs in a fixed order:
' frmInitialLoad shows the splash, stores this form in TerrapeneFormsClass.MainForm and starts
' thdMain, which builds the standards table and the download queue. It then starts a timer whose
' ticks call mainLoadFinished once the splash time is up and thdMain has ended. WndProc holds the
' window to a fixed width-to-client-height ratio with minimum sizes while it is dragged.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.Runtime.InteropServices
Namespace Terrapene
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every menu command ends here: the word is logged at level 5 in quotes, then passed to
    ''' sf.SetVariable under the name FSMENU. The ByRef parameter is only read, and callers pass
    ''' literals, for which VB passes a temporary, so nothing flows back to them.
    ''' </summary>
    Public Sub fsmenu(ByRef menucmd As String)
        Call log("VB: FSMENU set to """ & menucmd & """", 5)

        sf.SetVariable("FSMENU", menucmd)
    End Sub

    ''' <summary>
    ''' Same pattern as fsmenu but under FSMESSAGE; startCheckForUpdates uses it to send
    ''' UPDATECLIENTMESSAGE before its worker thread starts.
    ''' </summary>
    Public Sub fsmessage(ByRef messagecmd As String)
        Call log("VB: FSMESSAGE set to """ & messagecmd & """", 5)

        sf.SetVariable("FSMESSAGE", messagecmd)
    End Sub

    ''' <summary>
    ''' The loading helpers and sendMessage only set their own named variable, with no log line.
    ''' LanguageItem_Click calls startLoading when the download queue still holds files for the
    ''' chosen language.
    ''' </summary>
    Public Sub updateLoading(ByRef message As String)
        sf.SetVariable("FSUPDATELOADING", message)
    End Sub

    Public Sub startLoading(ByRef message As String)
        sf.SetVariable("FSSTARTLOADING", message)
    End Sub

    Public Sub endLoading(ByRef message As String)
        sf.SetVariable("FSENDLOADING", message)
    End Sub

    Public Sub sendMessage(ByRef message As String)
        sf.SetVariable("FSSENDMESSAGE", message)
    End Sub

    ''' <summary>
    ''' Keeps the window's proportions while an edge or corner is dragged: the area below caption
    ''' and menu stays at 760 wide to 524 high, with width at least 640 and height at least 441. The
    ''' proposed rectangle is edited in place before the default handler sees it. Other messages,
    ''' and WM_SIZING for other windows, pass through untouched.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        'Override the WndProc event to allow
        'custom handling of resize
        Const WM_SIZING As Integer = &H214
        ' Edge and corner codes Windows puts in WParam of WM_SIZING, telling which side of the
        ' rectangle is being dragged.
        Const WMSZ_LEFT As Integer = 1
        Const WMSZ_RIGHT As Integer = 2
        Const WMSZ_TOP As Integer = 3
        Const WMSZ_TOPLEFT As Integer = 4
        Const WMSZ_TOPRIGHT As Integer = 5
        Const WMSZ_BOTTOM As Integer = 6
        Const WMSZ_BOTTOMLEFT As Integer = 7
        Const WMSZ_BOTTOMRIGHT As Integer = 8
        ' Indices for GetSystemMetrics: caption height, menu bar height and sizing border width.
        Const SM_CYCAPTION As Integer = 4
        Const SM_CYMENU As Integer = 15
        Const SM_CXSIZEFRAME As Integer = 32

        Dim ds As Rect
        Dim frameWidth As Integer
        Dim captionHeight As Integer
        Dim menuHeight As Integer
        Dim nonClientHeight As Integer

        ' And evaluates both sides here; the handle comparison limits the ratio logic to this
        ' form's own window.
        If m.Msg = WM_SIZING And m.HWnd.Equals(Me.Handle) Then
            'The message is sent during the resize and
            'the WParam parameter contains the side of
            'the rectangle being dragged.

            ds = CType(Marshal.PtrToStructure(m.LParam, GetType(Rect)), Rect)

            'Get the size of the various non-client elements
            captionHeight = GetSystemMetrics(SM_CYCAPTION)
            menuHeight = GetSystemMetrics(SM_CYMENU)
            frameWidth = GetSystemMetrics(SM_CXSIZEFRAME)
            ' Height of the non-client parts, added to or taken from the height so that the
            ' 760:524 ratio applies to the area below the caption and menu. Only one frame width
            ' is counted.
            nonClientHeight = captionHeight + menuHeight + frameWidth

            ' Side edges and bottom corners fix the width and derive the bottom. The top and
            ' bottom edges and the top corners fix the height and derive a side. The top edge and
            ' top corners move the top; the bottom edge moves the bottom.
            Select Case m.WParam.ToInt32()
                Case WMSZ_LEFT
                    ' Example: a 600-wide drag pulls left back to right minus 640. The height then
                    ' becomes 640*524/760 = 441.26, rounded by CInt to 441, plus nonClientHeight,
                    ' measured from the unchanged top.
                    If ds.right - ds.left < 640 Then
                        'Set the minimum width
                        ds.left = ds.right - 640
                    End If

                    'Set the height relative to the choosen width
                    ds.bottom = CInt(((ds.right - ds.left) * 524 / 760) + ds.top + nonClientHeight)
                ' Same rule as the left edge, but the right side moves to reach the minimum, so
                ' left stays where the user put it.
                Case WMSZ_RIGHT
                    If ds.right - ds.left < 640 Then
                        'Set the minimum width
                        ds.right = ds.left + 640
                    End If

                    'Set the height relative to the choosen width
                    ds.bottom = CInt(((ds.right - ds.left) * 524 / 760) + ds.top + nonClientHeight)
                ' Example: a 400-high drag raises the top to bottom minus 441. With a
                ' nonClientHeight of 44, the width becomes (441-44)*760/524 = 575.8, rounded to
                ' 576, and the right side moves to match.
                Case WMSZ_TOP
                    If ds.bottom - ds.top < 441 Then
                        'Set the minimum height
                        ds.top = ds.bottom - 441
                    End If

                    'Set the width relative to the choosen height
                    ds.right = CInt(((ds.bottom - ds.top - nonClientHeight) * 760 / 524) + ds.left)
                ' Same width-from-height rule as the top edge, but a short drag pushes the bottom
                ' down rather than the top up.
                Case WMSZ_BOTTOM
                    If ds.bottom - ds.top < 441 Then
                        'Set the minimum height
                        ds.bottom = ds.top + 441
                    End If

                    'Set the width relative to the choosen height
                    ds.right = CInt(((ds.bottom - ds.top - nonClientHeight) * 760 / 524) + ds.left)
                ' The top-left corner keeps the right side and moves left, so the window follows
                ' the dragged corner horizontally.
                Case WMSZ_TOPLEFT
                    If ds.bottom - ds.top < 441 Then
                        'Set the minimum height
                        ds.top = ds.bottom - 441
                    End If

                    'Set the width relative to the choosen height
                    ds.left = CInt(ds.right - ((ds.bottom - ds.top - nonClientHeight) * 760 / 524))
                ' The top-right corner keeps left and moves right, exactly as the top edge does.
                Case WMSZ_TOPRIGHT
                    If ds.bottom - ds.top < 441 Then
                        'Set the minimum height
                        ds.top = ds.bottom - 441
                    End If

                    'Set the width relative to the choosen height
                    ds.right = CInt(((ds.bottom - ds.top - nonClientHeight) * 760 / 524) + ds.left)
                ' Bottom corners are driven by width: the width is clamped first, then the bottom
                ' follows from it, as for the side edges.
                Case WMSZ_BOTTOMLEFT
                    If ds.right - ds.left < 640 Then
                        'Set the minimum width
                        ds.left = ds.right - 640
                    End If

                    'Set the height relative to the choosen width
                    ds.bottom = CInt(((ds.right - ds.left) * 524 / 760) + ds.top + nonClientHeight)
                Case WMSZ_BOTTOMRIGHT
                    If ds.right - ds.left < 640 Then
                        'Set the minimum width
                        ds.right = ds.left + 640
                    End If

                    'Set the height relative to the choosen width
                    ds.bottom = CInt(((ds.right - ds.left) * 524 / 760) + ds.top + nonClientHeight)
            End Select

            'Marshal the new dimensions back to
            'the LPARAM structure
            Marshal.StructureToPtr(ds, m.LParam, True)
        End If

        ' The default handler runs for every message, including WM_SIZING after the rectangle has
        ' been rewritten, so normal sizing goes on with the adjusted bounds.
        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' When the main form gets focus while the download form is showing, focus is handed straight
    ''' back to that form, keeping it in front.
    ''' </summary>
    Private Sub frmMain_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Enter
        If TerrapeneFormsClass.DownloadExecuteForm.Visible Then
            TerrapeneFormsClass.DownloadExecuteForm.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Clears every check mark in the language menu. LanguageItem_Click calls it before checking
    ''' the new item, so at most one language shows as current.
    ''' </summary>
    Private Sub UncheckMenuLanguages()
        Dim iCurrentLanguage As Integer

        For iCurrentLanguage = 0 To mnuLanguage.MenuItems.Count - 1
            mnuLanguage.MenuItems.Item(iCurrentLanguage).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Attached to each item BuildLanguageMenu creates. An item's Index is its menu position, which
    ''' BuildLanguageMenu made equal to the engine's language index, so it is used directly for
    ''' every lookup here.
    ''' </summary>
    Private Sub LanguageItem_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim mnuItem As MenuItem

        mnuItem = CType(eventSender, MenuItem)

        ' Clicking the language that is already checked does nothing, so the current pack is not
        ' reloaded.
        If mnuItem.Checked = False Then
            ' A new language is being selected

            ' First, disable all of the other checked languages
            UncheckMenuLanguages()

            ' Second, enable the currently selected menu item
            mnuItem.Checked = True

            ' Third, load the related language file
            If LoadValuesForALanguage(mnuItem.Index) Then
                ' The new language file was loaded correctly
                globalCurrentLanguageID = liLanguageEngine.GetLanguageID(mnuItem.Index)
                ' The globals change only when LoadValuesForALanguage returns True.
                ' BuildLanguageMenu compares against these same IDs to decide which item to check.
                globalCurrentCountryID = liLanguageEngine.GetCountryID(mnuItem.Index)

                ' Also load the new language name into the global variables
                globalCurrentLanguageName = liLanguageEngine.GetLanguageName(mnuItem.Index)
                ' The standards' engines hold the old language; they are set up anew when loaded.
                liStandards.Clear()

                ' Set to 1 when the queue exists and still holds items, otherwise 0.
                Dim bWasPaused As Integer

                ' Queue priority levels are the language index plus one, so the first menu item is
                ' level 1.
                If gStandardsDownloadQueue Is Nothing Then
                    bWasPaused = 0
                Else
                    If gStandardsDownloadQueue.isEmpty Then
                        bWasPaused = 0
                    Else
                        bWasPaused = 1
                    End If
                End If

				' AndAlso stops before the queue is touched when it is Nothing. Under Option
				' Strict Off the item count converts to Boolean, so any nonzero count for this
				' priority takes this branch. The check thread takes the queue's lock for each
				' change, so prioritize reorders it between two of them.
				If Not bWasPaused = 0 AndAlso gStandardsDownloadQueue.getNumItemsForPriorityLevel(mnuItem.Index + 1) Then
					' New language selected, check for new files
					SyncLock gStandardsDownloadQueue
                    ' Push the new language download priority up to 1
                    gStandardsDownloadQueue.prioritize(mnuItem.Index + 1)
					End SyncLock
					' Records which priority level the loading screen is waiting for. It is set
					' only after the queue has been reordered.
					gStandardsDownloadQueueWaitIndex = mnuItem.Index + 1
					' The loading screen text comes from the newly loaded pack by a fixed key. The
					' other branch runs when nothing for this language is waiting in the queue,
					' and sends CHANGEDLANGUAGE at once.
					startLoading(liLanguageEngine.GetListItem("a6965eff-075d-4613-84c3-1903e829c0d7"))
				Else
                    ' Set the menu name
                    fsmenu("CHANGEDLANGUAGE")
                End If
            End If
        End If
    End Sub

	''' <summary>
	''' Fills mnuLanguage with one item per engine language and checks the item matching
	''' globalCurrentLanguageID and globalCurrentCountryID. Returns False if any step throws. The
	''' items go in with one AddRange at the end, so a failure part way adds none of them.
	''' </summary>
	Private Function BuildLanguageMenu() As Boolean
		Dim iNumMenuItems As Integer
		Dim smiLanguageMenu() As MenuItem
		Dim iMenuItem As Integer
		Dim mnuItem As MenuItem
		Dim bReturn As Boolean

		bReturn = True

		Try
			' Holds the last index, not the count: two languages give 1 and an array with two
			' slots.
			iNumMenuItems = liLanguageEngine.GetNumberOfLanguages() - 1
			ReDim smiLanguageMenu(iNumMenuItems)

			' With exactly one language the last index is 0 and the menu is hidden, since there is
			' nothing to switch to. With none, the index is -1, the array is empty, the loop does
			' not run and the menu is shown with no items.
			If iNumMenuItems = 0 Then
				mnuLanguage.Visible = False
			Else
				mnuLanguage.Visible = True

				For iMenuItem = 0 To iNumMenuItems
					mnuItem = New MenuItem
					mnuItem.Text = liLanguageEngine.GetLanguageName(iMenuItem)
					mnuItem.Index = iMenuItem
					AddHandler mnuItem.Click, AddressOf LanguageItem_Click

					' Both IDs must match, so entries sharing a language but differing by country
					' are told apart. If none matches, no item is checked.
					If globalCurrentLanguageID = liLanguageEngine.GetLanguageID(iMenuItem) And globalCurrentCountryID = liLanguageEngine.GetCountryID(iMenuItem) Then
						mnuItem.Checked = True
					End If

					smiLanguageMenu(iMenuItem) = mnuItem
				Next

				mnuLanguage.MenuItems.AddRange(smiLanguageMenu)
			End If
		Catch
			' A bare Catch swallows any exception; mnuLanguage.Visible may already have been set
			' by then.
			bReturn = False
		End Try

		Return bReturn

	End Function

	''' <summary>
	''' Loads the language at that index of the engine's list and applies its texts; the choice is
	''' kept under globalHKCUKey for the next start. False when the language or its texts fail.
	''' </summary>
	Private Function LoadValuesForALanguage(ByVal index As Integer) As Boolean
		Try
			If Not liLanguageEngine.ChangeLanguage(liLanguageEngine.GetLanguageID(index), liLanguageEngine.GetCountryID(index)) Then
				' The engine keeps the previous pack when a load fails; its texts are loaded again.
				SetAllLanuageValues()
				Return False
			End If
			' The choice is written to the registry before the texts are applied, so it is kept
			' for the next start even when SetAllLanuageValues then returns False.
			SetKeyValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey, "LanguageID", liLanguageEngine.GetLanguageID(index))
			SetKeyValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey, "CountryID", liLanguageEngine.GetCountryID(index))
			Return SetAllLanuageValues()
		Catch ex As Exception
			' Any exception, including one from the registry writes, returns False. If the throw
			' comes after ChangeLanguage succeeded, the engine stays on the new language while the
			' caller sees False.
			Return False
		End Try
	End Function

	''' <summary>
	''' Tick handler of the splash timer, run on the form's thread through SynchronizingObject. The
	''' first tick hides the main form, and each tick adds timerInterval to the elapsed time.
	''' Example: with an interval of 100 and a total of 3000, the check first passes on the 30th
	''' tick, and only if thdMain has ended; otherwise ticks continue until it has.
	''' </summary>
	Private Sub watchForTimer(ByVal o As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles splashTimer.Elapsed
		If currentSplashScreenTime = 0 Then
			Hide()
			Visible = False
		End If
		currentSplashScreenTime += timerInterval

		' And evaluates all three operands, so thdMain must already be assigned; frmInitialLoad
		' does that before starting the timer.
		If currentSplashScreenTime >= totalSplashScreenTime And Not thdMain.IsAlive And splashTimer.Enabled Then
			'main thread must be done when splash screen is done
			splashTimer.Stop()
			mainLoadFinished()
		End If
	End Sub

	''' <summary>
	''' Start-up entry point: the splash is shown first, then thdMain starts, then the timer that
	''' later calls mainLoadFinished.
	''' </summary>
	Private Sub frmInitialLoad()
		fSplash = New frmSplash
		fSplash.Show()

        ' MainForm must be set before thdMain starts, because the Shared startMainThread reaches
        ' this form only through TerrapeneFormsClass.MainForm.
        TerrapeneFormsClass.MainForm = Me

		' thdMain is assigned before the timer starts because every tick reads thdMain.IsAlive.
		thdMain = New Thread(New ThreadStart(AddressOf startMainThread))
		thdMain.Start()
		' Assigning the field attaches watchForTimer through its Handles clause.
		' SynchronizingObject makes Elapsed run on this form's thread instead of a pool thread, so
		' the handler may touch the form.
		splashTimer = New System.Timers.Timer(timerInterval)
		splashTimer.SynchronizingObject = Me
		splashTimer.Start()
	End Sub
	''' <summary>
	''' This runs on thdMain, not on the thread that created the form. It has the form hidden on
	''' that thread (at once while the form has no window yet) and then runs mainThread on thdMain.
	''' </summary>
	Public Shared Sub startMainThread()

        ' On thdMain, InvokeRequired is True once the form has a window handle, and Hide is posted
        ' to the UI thread. BeginInvoke does not wait, so mainThread may start before the form is
        ' actually hidden.
        If TerrapeneFormsClass.MainForm.InvokeRequired Then
            TerrapeneFormsClass.MainForm.BeginInvoke(New MethodInvoker(AddressOf TerrapeneFormsClass.MainForm.Hide))
        Else
            TerrapeneFormsClass.MainForm.Hide()
            TerrapeneFormsClass.MainForm.Visible = False
        End If
        TerrapeneFormsClass.MainForm.mainThread()

	End Sub
	''' <summary>
	''' The part of the load that runs on thdMain while the splash shows: the state the movie's
	''' standards commands use. No window or movie call belongs here.
	''' </summary>
	Public Sub mainThread()
		' Both objects are replaced with new ones on each run. LanguageItem_Click later clears
		' liStandards and locks on this queue object, so the lock only holds while this same
		' instance stays in the global.
		liStandards = New Hashtable
		gStandardsDownloadQueue = New clsQueue
	End Sub
	''' <summary>
	''' Called by the splash timer (on the UI thread) once the splash time is up and mainThread has
	''' ended: close the splash, apply the language texts, build the language menu, set the menus
	''' for a start without a project, show the window and start the update check on a worker. The
	''' timer is stopped first, so a tick already queued (or one during a dialog shown here) does
	''' not load again.
	''' </summary>
	Public Sub mainLoadFinished()
		' With splashOverride set, the splash stays open and fSplash keeps its reference.
		If Not splashOverride AndAlso fSplash IsNot Nothing Then
			fSplash.Close()
			fSplash = Nothing
		End If
		' SetAllLanguageItems runs before the menu is built and before Show, so the language menu
		' and window are prepared before the form appears.
		SetAllLanguageItems()
		BuildLanguageMenu()
		MenuUpdate(False, 0, 0, 0, 0, 0, False, False)
		Show()
		' Starts the start-up check on a new thread without keeping a reference. This path does
		' not go through startCheckForUpdates, so it does not set bIsCheckingForUpdates.
		If globalbCheckForUpdates Then Call New Thread(AddressOf CheckForUpdatesStartup).Start()
	End Sub
	''' <summary>
	''' With Option Strict Off, the Boolean Cancel becomes a Short, with True as -1. It is then
	''' forced to 0, so this handler always lets the close go ahead. EXIT is sent only while
	''' boolExiting is False.
	''' </summary>
	Private Sub frmMain_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim Cancel As Short = eventArgs.Cancel

        If Not boolExiting Then fsmenu("EXIT")
        Cancel = 0

        eventArgs.Cancel = Cancel
    End Sub
	Private Sub mnuCoreProcesses_Click()

	    fsmenu("COREPROCESSES")

	End Sub
    ''' <summary>
    ''' Each Popup handler calls its Click handler, so the same command is sent whether the item
    ''' raises Popup or Click.
    ''' </summary>
    Public Sub mnuEditDuplicateProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditDuplicateProcesses.Popup
        mnuEditDuplicateProcesses_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuEditDuplicateProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditDuplicateProcesses.Click

	    fsmenu("DUPLICATEPROCESSES")

    End Sub
	''' <summary>
	''' Sends the same INSERTPROCESSES word as mnuProcessMapInsertProcesses_Click.
	''' </summary>
	Private Sub mnuEditInsertProcesses_Click()

	    fsmenu("INSERTPROCESSES")

    End Sub
    Public Sub mnuEditExportProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditExportProcesses.Popup
        mnuEditExportProcesses_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuEditExportProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditExportProcesses.Click

	    fsmenu("EXPORTPROCESSES")

    End Sub
    Public Sub mnuEditImportProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditImportProcesses.Popup
        mnuEditImportProcesses_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' IMPORTPROCESSES is also sent by mnuProcessMapImportProcessesFromFile_Click, while
    ''' INSERTPROCESSESFROMFILE is a separate word.
    ''' </summary>
    Public Sub mnuEditImportProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditImportProcesses.Click

	    fsmenu("IMPORTPROCESSES")

    End Sub
    Public Sub mnuEditMoveProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditMoveProcesses.Popup
        mnuEditMoveProcesses_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuEditMoveProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMoveProcesses.Click

	    fsmenu("MOVEPROCESSES")

    End Sub
    Public Sub mnuEditRemoveProcesses_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuEditRemoveProcesses.Popup
        mnuEditRemoveProcesses_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' REMOVEPROCESSES comes from four handlers: this one, mnuProcessMapRemoveProcesses_Click,
    ''' mnuProcessRemove_Click and mnuRemoveProcesses_Click.
    ''' </summary>
    Public Sub mnuEditRemoveProcesses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRemoveProcesses.Click

	    fsmenu("REMOVEPROCESSES")

    End Sub
    ''' <summary>
    ''' Same guard as frmMain_Closing: EXIT is sent only while boolExiting is False.
    ''' </summary>
    Private Sub mnuFileExit_Click()

        If Not boolExiting Then fsmenu("EXIT")

    End Sub
    Public Sub mnuHelpAbout_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuHelpAbout.Popup
        mnuHelpAbout_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' ABOUT is sent first. The dialog is then shown modally with this form as owner, blocking
    ''' until it closes. A form shown with ShowDialog is not disposed on close, which is why Dispose
    ''' is called explicitly.
    ''' </summary>
    Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        Dim fAbout As frmAbout

        fsmenu("ABOUT")

        fAbout = New frmAbout()
        fAbout.ShowDialog(Me)
        fAbout.Dispose()
    End Sub
    Public Sub mnuHelpAdditional_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuHelpAdditional.Popup
        mnuHelpAdditional_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' The website handlers differ only in the address passed to openWebPage; every one passes the
    ''' same second argument.
    ''' </summary>
    Public Sub mnuHelpAdditional_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAdditional.Click

        Call openWebPage("http://www.vendor.example/redirect/?page=support", "1")

    End Sub
    ''' <summary>
    ''' The path is documentation\technical_manual.&lt;language&gt;.&lt;country&gt;.pdf under the
    ''' start-up folder, joined with strDirSep. It uses the engine's current IDs, or simLanguageID
    ''' and simCountryID when globalIsSimulation is True. For an engine on eng and us, both paths
    ''' passed to LoadHelpFile are identical.
    ''' </summary>
    Public Sub mnuHelpManual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpManual.Click

        Dim strFileThatExists As String
        Dim strFileToLoad As String

        strFileToLoad = Application.StartupPath & strDirSep & "documentation" & strDirSep & "technical_manual." & liLanguageEngine.CurrentLanguageID & "." & liLanguageEngine.CurrentCountryID & ".pdf"
        strFileThatExists = Application.StartupPath & strDirSep & "documentation" & strDirSep & "technical_manual.eng.us.pdf"

        If globalIsSimulation = True Then
            strFileToLoad = Application.StartupPath & strDirSep & "documentation" & strDirSep & "technical_manual." & simLanguageID & "." & simCountryID & ".pdf"
        End If

        Call LoadHelpFile(strFileToLoad, strFileThatExists)

    End Sub
    ''' <summary>
    ''' Same path rule as mnuHelpManual_Click, with the base name exploring_guide.
    ''' </summary>
    Public Sub mnuHelpGuide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpGuide.Click

        Dim strFileThatExists As String
        Dim strFileToLoad As String

        strFileToLoad = Application.StartupPath & strDirSep & "documentation" & strDirSep & "exploring_guide." & liLanguageEngine.CurrentLanguageID & "." & liLanguageEngine.CurrentCountryID & ".pdf"
        strFileThatExists = Application.StartupPath & strDirSep & "documentation" & strDirSep & "exploring_guide.eng.us.pdf"

        If globalIsSimulation = True Then
            strFileToLoad = Application.StartupPath & strDirSep & "documentation" & strDirSep & "exploring_guide." & simLanguageID & "." & simCountryID & ".pdf"
        End If

        Call LoadHelpFile(strFileToLoad, strFileThatExists)

    End Sub
    ''' <summary>
    ''' Same path rule as mnuHelpManual_Click, with the base name user_guide.
    ''' </summary>
    Public Sub mnuHelpPAM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpPAM.Click

        Dim strFileThatExists As String
        Dim strFileToLoad As String

        strFileToLoad = Application.StartupPath & strDirSep & "documentation" & strDirSep & "user_guide." & liLanguageEngine.CurrentLanguageID & "." & liLanguageEngine.CurrentCountryID & ".pdf"
        strFileThatExists = Application.StartupPath & strDirSep & "documentation" & strDirSep & "user_guide.eng.us.pdf"

        If globalIsSimulation = True Then
            strFileToLoad = Application.StartupPath & strDirSep & "documentation" & strDirSep & "user_guide." & simLanguageID & "." & simCountryID & ".pdf"
        End If

        Call LoadHelpFile(strFileToLoad, strFileThatExists)

    End Sub
    Private Sub mnuHelpResources_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpResources.Click

        Call openWebPage("http://www.vendor.example/redirect/?page=auditor_resources", "1")

    End Sub
    Public Sub mnuHelpMinedexCorporationWebsite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpQuaneLioWebsite.Click

        Call openWebPage("http://www.vendor.example/redirect/?page=minedex", "1")

    End Sub
	Private Sub mnuHelpShowWindow_Click()

	    fsmenu("SHOWHELPWINDOW")

    End Sub
    Public Sub mnuHelpObvarixWebsite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpTerrapeneWebsite.Click

        Call openWebPage("http://www.vendor.example/redirect/?page=home", "1")

    End Sub
	''' <summary>
	''' LOGOFF is also sent by mnuSystemDisconnectFromServer_Click.
	''' </summary>
	Private Sub mnuLogOff_Click()

	    fsmenu("LOGOFF")

	End Sub
	''' <summary>
	''' LOGON is also sent by mnuSystemConnectToServer_Click.
	''' </summary>
	Private Sub mnuLogOn_Click()

	    fsmenu("LOGON")

	End Sub
	Private Sub mnuManagementProcesses_Click()

	    fsmenu("MANAGEMENTPROCESSES")

	End Sub

    Public Sub mnuHelpUpdates_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuHelpUpdates.Popup
        mnuHelpUpdates_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' bIsCheckingForUpdates lets only one check start from here at a time. It is set before the
    ''' worker starts, so a call made while it is True does nothing.
    ''' </summary>
    Public Sub startCheckForUpdates()
        'Only run the check for updates code if we're not currently checking for updates
        If Not (bIsCheckingForUpdates) Then
            'Set the flag indicating that we are checking for updates
            bIsCheckingForUpdates = True
            fsmessage("UPDATECLIENTMESSAGE")

            'Create a new thread to perform the actual check
            'and start the thread.
            Dim CheckForUpdatesThread As New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf CheckForUpdates))
            CheckForUpdatesThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' The Help menu starts the check directly, while mnuSystemUpdates_Click sends
    ''' CHECKFORSOFTWAREUPDATES through fsmenu instead.
    ''' </summary>
    Public Sub mnuHelpUpdates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpUpdates.Click
        'Run the check in a seperate thread
        startCheckForUpdates()
    End Sub
    Public Sub mnuPackageCreate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuPackageCreate.Popup
        mnuPackageCreate_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuPackageCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPackageCreate.Click

	    fsmenu("CREATEPACKAGE")

    End Sub
	''' <summary>
	''' The quick variant sends its own word, separate from CREATEPACKAGE.
	''' </summary>
	Private Sub mnuPackageCreateQuick_Click()

	    fsmenu("CREATEQUICKPACKAGE")

    End Sub
	Private Sub mnuPackageOptions_Click()

		fsmenu("DEFAULTPACKAGEOPTIONS")

	End Sub
    Public Sub mnuPackageImport_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuPackageImport.Popup
        mnuPackageImport_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuPackageImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPackageImport.Click

	    fsmenu("IMPORTPACKAGE")

    End Sub
	Private Sub mnuParentProcesses_Click()

		fsmenu("PARENTPROCESSES")

	End Sub
	Private Sub mnuProcessMapConnectionsView_Click()

		fsmenu("CONNECTIONSVIEW")

	End Sub
	Private Sub mnuProcessMapCopyProcesses_Click()

	    fsmenu("COPYPROCESSES")

    End Sub
	Private Sub mnuProcessMapImportProcessesFromFile_Click()

		fsmenu("IMPORTPROCESSES")

	End Sub
	Private Sub mnuProcessMapInsertProcesses_Click()

		fsmenu("INSERTPROCESSES")

	End Sub
	Private Sub mnuProcessMapInsertProcessesFromFile_Click()

		fsmenu("INSERTPROCESSESFROMFILE")

	End Sub
	Private Sub mnuProcessMapNewProcess_Click()

		fsmenu("NEWPROCESS")

	End Sub
	Private Sub mnuProcessMapRemoveProcesses_Click()

		fsmenu("REMOVEPROCESSES")

	End Sub
	''' <summary>
	''' NEWPROCESS is also sent by mnuProcessMapNewProcess_Click.
	''' </summary>
	Public Sub mnuProcessNewProcess_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuProcessNewProcess.Popup
        mnuProcessNewProcess_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuProcessNewProcess_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProcessNewProcess.Click

	    fsmenu("NEWPROCESS")

    End Sub
    Public Sub mnuProcessPermissions_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuProcessPermissions.Popup
        mnuProcessPermissions_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuProcessPermissions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProcessPermissions.Click

	    fsmenu("PROCESSPERMISSIONS")

    End Sub
    Public Sub mnuProcessProperties_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuProcessProperties.Popup
        mnuProcessProperties_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuProcessProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProcessProperties.Click

	    fsmenu("PROCESSPROPERTIES")

    End Sub
	Private Sub mnuProcessRemove_Click()

	    fsmenu("REMOVEPROCESSES")

    End Sub
	''' <summary>
	''' The process-menu reports add _PROCESS to the word. That separates them from PROCESSREPORT
	''' and CLAUSEUSAGEREPORT, which mnuReportProcess_Click and mnuReportClauseUsage_Click send.
	''' </summary>
	Private Sub mnuProcessReportClauseUsage_Click()

	    fsmenu("CLAUSEUSAGEREPORT_PROCESS")

    End Sub
	Private Sub mnuProcessReportProcess_Click()

		fsmenu("PROCESSREPORT_PROCESS")

	End Sub
    Public Sub mnuProjectPermissions_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuProjectPermissions.Popup
        mnuProjectPermissions_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuProjectPermissions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectPermissions.Click

	    fsmenu("PROJECTPERMISSIONS")

    End Sub
    Public Sub mnuProjectProperties_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuProjectProperties.Popup
        mnuProjectProperties_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuProjectProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectProperties.Click

	    fsmenu("PROJECTPROPERTIES")

    End Sub
    Public Sub mnuProjectSwitch_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuProjectSwitch.Popup
        mnuProjectSwitch_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' SWITCHPROJECT comes from four handlers: this one, mnuProjectSwitchProject_Click,
    ''' mnuSystemProjectSwitch_Click and mnuSystemSwitchProject_Click.
    ''' </summary>
    Public Sub mnuProjectSwitch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProjectSwitch.Click

	    fsmenu("SWITCHPROJECT")

    End Sub
	Private Sub mnuProjectSwitchProject_Click()

	    fsmenu("SWITCHPROJECT")

    End Sub
	Private Sub mnuRemoveProcesses_Click()

	    fsmenu("REMOVEPROCESSES")

    End Sub
	Private Sub mnuReportProcess_Click()

		fsmenu("PROCESSREPORT")

	End Sub
	Private Sub mnuReportClauseUsage_Click()

	    fsmenu("CLAUSEUSAGEREPORT")

    End Sub
    Public Sub mnuSnapshotCreate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuSnapshotCreate.Popup
        mnuSnapshotCreate_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuSnapshotCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapshotCreate.Click

	    fsmenu("CREATESNAPSHOT")

    End Sub
	''' <summary>
	''' CREATEQUICKSNAPSHOT is a separate word from the CREATESNAPSHOT that mnuSnapshotCreate_Click
	''' sends.
	''' </summary>
	Private Sub mnuSnapshotCreateQuick_Click()

	    fsmenu("CREATEQUICKSNAPSHOT")

    End Sub
	Private Sub mnuSnapshotOptions_Click()

		fsmenu("DEFAULTSNAPSHOTOPTIONS")

	End Sub
	Private Sub mnuSnapshotSchedule_Click()

		fsmenu("SCHEDULEAUTOMATICSNAPSHOTS")

	End Sub
    Public Sub mnuSnapshotViewer_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuSnapshotViewer.Popup
        mnuSnapshotViewer_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuSnapshotViewer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapshotViewer.Click

	    fsmenu("SNAPSHOTVIEWER")

    End Sub
    Private Sub mnuSupportProcesses_Click()

		fsmenu("SUPPORTPROCESSES")

	End Sub
	Private Sub mnuSystemChangePassword_Click()

	    fsmenu("CHANGEPASSWORD")

    End Sub
	Private Sub mnuSystemProjectSwitch_Click()

		fsmenu("SWITCHPROJECT")

	End Sub
    Public Sub mnuSystemConnectToServer_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuSystemConnectToServer.Popup
        mnuSystemConnectToServer_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuSystemConnectToServer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSystemConnectToServer.Click

	    fsmenu("LOGON")

    End Sub
    Public Sub mnuSystemDisconnectFromServer_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuSystemDisconnectFromServer.Popup
        mnuSystemDisconnectFromServer_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuSystemDisconnectFromServer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSystemDisconnectFromServer.Click

	    fsmenu("LOGOFF")

    End Sub
    Public Sub mnuSystemExit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuSystemExit.Popup
        mnuSystemExit_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Unlike mnuFileExit_Click and frmMain_Closing, this sends EXIT without checking boolExiting.
    ''' </summary>
    Public Sub mnuSystemExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSystemExit.Click

	    fsmenu("EXIT")

    End Sub
    Public Sub mnuSystemSwitchProject_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuSystemSwitchProject.Popup
        mnuSystemSwitchProject_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuSystemSwitchProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSystemSwitchProject.Click

	    fsmenu("SWITCHPROJECT")

    End Sub
	Private Sub mnuSystemUpdates_Click()

	    fsmenu("CHECKFORSOFTWAREUPDATES")

    End Sub
    Public Sub mnuToolsChangePassword_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuToolsChangePassword.Popup
        mnuToolsChangePassword_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' CHANGEPASSWORD is also sent by mnuSystemChangePassword_Click.
    ''' </summary>
    Public Sub mnuToolsChangePassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsChangePassword.Click

	    fsmenu("CHANGEPASSWORD")

    End Sub
    Public Sub mnuToolsMessageViewer_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuToolsMessageViewer.Popup
        mnuToolsMessageViewer_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuToolsMessageViewer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsMessageViewer.Click

	    fsmenu("MESSAGEVIEWER")

    End Sub
    Public Sub mnuToolsRemoveBrokenProcessLinks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles mnuToolsRemoveBrokenProcessLinks.Popup
        mnuToolsRemoveBrokenProcessLinks_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The item's name and its command differ: removing broken process links is sent as
    ''' CONNECTIONSCLEANUP.
    ''' </summary>
    Public Sub mnuToolsRemoveBrokenProcessLinks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsRemoveBrokenProcessLinks.Click

	    fsmenu("CONNECTIONSCLEANUP")

    End Sub
End Class
End Namespace
