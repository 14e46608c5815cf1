Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' The movie's window commands through sf_FSCommand: the log window (SHOWLOG, LOG, UPDATELOG),
''' the progress window, help files, the IME rows; and the keys the message filter hands the movie.
''' </summary>
Public Class WindowCommandTests
    ''' <summary>
    ''' Polls every 50 ms, for 201 checks or about 10 seconds, and reports whether the condition
    ''' ever held.
    ''' </summary>
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        For waited As Integer = 0 To 10000 Step 50
            If condition() Then Return True
            Thread.Sleep(50)
        Next
        Return False
    End Function

    ''' <summary>Runs the action, closing every dialog it opens; returns their captions.</summary>
    Private Shared Function Dialogs(ByVal action As Action) As String
        Dim captions As New List(Of String), done As Boolean = False
        ' The watcher runs alongside the action, which blocks while a modal dialog is open. Each
        ' pass closes every visible form other than the main, log and progress windows and records
        ' its caption.
        Dim watcher As New Thread(Sub()
                                      Do Until done
                                          ' OpenForms is copied first because closing a form
                                          ' removes it from the collection during the loop.
                                          Dim forms(Application.OpenForms.Count - 1) As Form
                                          CType(Application.OpenForms, ICollection).CopyTo(forms, 0)
                                          For Each f As Form In forms
                                              If f.Visible AndAlso Not (TypeOf f Is frmMain OrElse TypeOf f Is frmLog OrElse TypeOf f Is frmProgress) Then
                                                  captions.Add(f.Text)
                                                  ' Invoke runs Close on the form's own thread and
                                                  ' waits for it.
                                                  f.Invoke(Sub() f.Close())
                                              End If
                                          Next
                                          Thread.Sleep(50)
                                      Loop
                                  End Sub)
        watcher.Start()
        action()
        ' done is set only after the action has returned. Join then waits for the watcher's last
        ' pass, so captions is complete before it is read.
        done = True
        watcher.Join()
        Return String.Join("|", captions)
    End Function

    <Fact>
    Public Sub LogWindowShowsHostAndMovieLinesByLevelAndKeepsItsPlace()
        Dim sf As AxShockwaveFlashObjects.AxShockwaveFlash = TerrapeneHost.Start().sf
        ' The log window keeps its position in LogTop and LogLeft under the Window subkey. The old
        ' values are restored in Finally.
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(globalHKCUKey & "\Window")
        Dim savedTop As Object = key.GetValue("LogTop"), savedLeft As Object = key.GetValue("LogLeft")
        Dim lf As frmLog = Nothing
        Try
            key.SetValue("LogTop", 120) : key.SetValue("LogLeft", 140)
            ' Timestamps use h:mm:ss tt plus ':000'. The old entry lies five minutes back, outside
            ' the 120-second span chosen later.
            Dim recent As String = Now.ToString("h:mm:ss tt") & ":000", old As String = Now.AddMinutes(-5).ToString("h:mm:ss tt") & ":000"
            For Each entry As String() In {New String() {"map loaded", "1", recent}, New String() {"box clicked", "3", old}}
                ' The movie's log lives at _root.logObj.<index>, with logValue, logLevel and
                ' timestamp, and its count is in _root.logObj.length.
                Dim n As String = "_root.logObj." & If(entry(0) = "map loaded", "0", "1") & "."
                sf.SetVariable(n & "logValue", entry(0)) : sf.SetVariable(n & "logLevel", entry(1)) : sf.SetVariable(n & "timestamp", entry(2))
            Next
            sf.SetVariable("_root.logObj.length", "2")
            TerrapeneHost.Command("SHOWLOG")
            lf = TerrapeneFormsClass.LogForm
            Assert.True(WaitFor(Function() lf.Visible AndAlso lf.IsHandleCreated))
            Dim shown As Func(Of String) = Function() CStr(lf.Invoke(Function() lf.txtLog.Text)).Trim()
            ' (Mono may first report where the window was made, before Load moved it)
            Assert.True(WaitFor(Function() CStr(lf.Invoke(Function() lf.Top & "|" & lf.Left)) = "120|140"))

            ' LOG takes 'text|level'. After UPDATELOG, the movie's entries are expected in the
            ' window.
            TerrapeneHost.Command("LOG", "movie says hello|0")
            TerrapeneHost.Command("UPDATELOG")
            ' The host logs each FSCommand it receives as a 'VB:' line at level 5.
            Assert.Contains("[5] VB: FSCOMMAND ""LOG""", shown())
            Assert.Contains("[0] movie says hello", shown())
            Assert.Contains(recent & " [1] map loaded", shown())
            Assert.Contains(old & " [3] box clicked", shown())

            lf.Invoke(Sub() lf.chkCommon.Checked = False)
            Assert.DoesNotContain("VB:", shown())
            ' At index 4, only the level-3 line is left.
            lf.Invoke(Sub() lf.cboLogLevel.SelectedIndex = 4)
            Assert.Equal(old & " [3] box clicked", shown())
            lf.Invoke(Sub()
                          lf.cboLogLevel.SelectedIndex = 0
                          ' txtMaxLog cuts each message, so with 5, 'map loaded' shows as 'map l'.
                          lf.txtMaxLog.Value = 5
                      End Sub)
            Assert.Contains("[1] map l", shown())
            Assert.DoesNotContain("map loaded", shown())
            lf.Invoke(Sub()
                          ' A span of 120 seconds keeps the recent entry and drops the one that is
                          ' 300 s old.
                          lf.txtSeconds.Value = 120
                          lf.btnShowSeconds.PerformClick()
                      End Sub)
            Assert.Contains("[1] map l", shown())
            Assert.DoesNotContain("box", shown())

            lf.Invoke(Sub()
                          ' Closing stores the current place: LogTop becomes 200 and LogLeft stays
                          ' 140.
                          lf.Top = 200
                          lf.Close()
                      End Sub)
            Assert.Equal("200|140", key.GetValue("LogTop") & "|" & key.GetValue("LogLeft"))
        Finally
            ' Closes the window if an assertion failed while it was open.
            If lf IsNot Nothing AndAlso lf.IsHandleCreated AndAlso lf.Visible Then lf.Invoke(Sub() lf.Close())
            If savedTop Is Nothing Then key.DeleteValue("LogTop", False) Else key.SetValue("LogTop", savedTop)
            If savedLeft Is Nothing Then key.DeleteValue("LogLeft", False) Else key.SetValue("LogLeft", savedLeft)
        End Try
    End Sub

    <Fact>
    Public Sub ProgressWindowShowsTheClampedValueUntilHidden()
        ' 42 is shown as given, and 150 is clamped to 100. HIDEPROGRESS hides the window and sets
        ' the value back to 0.
        TerrapeneHost.Command("SHOWPROGRESS", "42")
        Assert.True(TerrapeneForms.ProgressForm.Visible)
        Assert.Equal(42, TerrapeneForms.ProgressForm.pbar.Value)
        TerrapeneHost.Command("SHOWPROGRESS", "150")
        Assert.Equal(100, TerrapeneForms.ProgressForm.pbar.Value)
        TerrapeneHost.Command("HIDEPROGRESS")
        Assert.False(TerrapeneForms.ProgressForm.Visible)
        Assert.Equal(0, TerrapeneForms.ProgressForm.pbar.Value)
    End Sub

    <Fact>
    Public Sub HelpFileFallsBackToTheEnglishEdition()
        TerrapeneHost.Start()
        ' A fresh name under the temp path. The folder itself is only created after the first
        ' case.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "i7-" & Guid.NewGuid.ToString("N"))
        Dim translated As String = Path.Combine(dir, "user_guide.ger.de.pdf"), english As String = Path.Combine(dir, "user_guide.eng.us.pdf")
        ' The expected captions come from the language engine by key, so they match the loaded
        ' language.
        Dim noFile As String = liLanguageEngine.GetListItem("267ac5ab-3131-4985-a368-c2190c37edfa")
        Dim notTranslated As String = liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44")
        ' Mono opens no PDF: the program's own "no program for this file" message follows
        Dim noProgram As String = liLanguageEngine.GetListItem("64570395-9538-40b9-861d-242e032ff901")
        Try
            ' When neither edition exists, a single noFile dialog appears.
            Assert.Equal(noFile, Dialogs(Sub() TerrapeneHost.Command("LOADHELPFILE", translated & "|" & english)))
            Directory.CreateDirectory(dir)
            File.WriteAllText(english, "%PDF-1.4")
            ' When only the English edition exists, notTranslated comes first, followed by the
            ' attempt to open the English file.
            Assert.Equal(notTranslated & "|" & noProgram, Dialogs(Sub() TerrapeneHost.Command("LOADHELPFILE", translated & "|" & english)))
            File.WriteAllText(translated, "%PDF-1.4")
            ' With the translated edition present, no fallback message appears.
            Assert.Equal(noProgram, Dialogs(Sub() TerrapeneHost.Command("LOADHELPFILE", translated & "|" & english)))
        Finally
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Try
    End Sub

    <DllImport("imm32.dll")> Private Shared Function ImmGetContext(ByVal hwnd As IntPtr) As IntPtr
    End Function
    <DllImport("imm32.dll")> Private Shared Function ImmSetOpenStatus(ByVal context As IntPtr, ByVal open As Integer) As Integer
    End Function
    <DllImport("imm32.dll", CharSet:=CharSet.Unicode)> Private Shared Function ImmSetCompositionStringW(ByVal context As IntPtr, ByVal index As UInteger, ByVal text As String, ByVal bytes As UInteger, ByVal reading As IntPtr, ByVal readingBytes As UInteger) As Integer
    End Function

    <Fact>
    Public Sub ImeCommandsReachTheInputMethodHelper()
        TerrapeneHost.Start()
        Dim hwnd As New IntPtr(&H4701)
        ' Puts a composition string into the input context of a fixed handle. The byte count is 2
        ' per UTF-16 unit, so 6 for these three units.
        ImmSetCompositionStringW(ImmGetContext(hwnd), 9, "日本a", 6, IntPtr.Zero, 0)
        ' The message goes straight to recieveMessage, and GETCOMPOSITIONSTRING then returns the
        ' string it received.
        gTerrapeneSupport.recieveMessage(Message.Create(hwnd, &H10F, IntPtr.Zero, New IntPtr(8)))
        Assert.Equal("日本a", TerrapeneHost.Command("GETCOMPOSITIONSTRING"))
        TerrapeneHost.Command("CLEARCOMPOSITION")
        Assert.Equal("", TerrapeneHost.Command("GETCOMPOSITIONSTRING"))
        ' After clearing, COMPOSITIONENDEDVIAENTER reports '0'.
        Assert.Equal("0", TerrapeneHost.Command("COMPOSITIONENDEDVIAENTER"))
        ' a UTF-16 unit of 8000 or more, negative as the helper's Short
        ImmSetCompositionStringW(ImmGetContext(hwnd), 9, "가", 2, IntPtr.Zero, 0)
        ' One UTF-16 unit, so 2 bytes.
        gTerrapeneSupport.recieveMessage(Message.Create(hwnd, &H10F, IntPtr.Zero, New IntPtr(8)))
        Assert.Equal("가", TerrapeneHost.Command("GETCOMPOSITIONSTRING"))

        TerrapeneHost.Command("ENABLEIME", "1")
        TerrapeneHost.Command("ENABLEIME", "0")
        ' ENABLEIME '0' leaves the window without an input context. 'true' is accepted like '1'
        ' and gives the context back.
        Assert.Equal(IntPtr.Zero, ImmGetContext(hwnd))
        TerrapeneHost.Command("ENABLEIME", "true")
        Assert.NotEqual(IntPtr.Zero, ImmGetContext(hwnd))
        ' ENDCOMPOSITION reports '0' while the input method is closed and '1' after
        ' ImmSetOpenStatus opens it.
        Assert.Equal("0", TerrapeneHost.Command("ENDCOMPOSITION"))
        ImmSetOpenStatus(ImmGetContext(hwnd), 1)
        Assert.Equal("1", TerrapeneHost.Command("ENDCOMPOSITION"))

        ' UPDATEIMEPOSITION takes 'x|width' into gCurrentTextX and gCurrentTextWidth.
        TerrapeneHost.Command("UPDATEIMEPOSITION", "10|50")
        Assert.Equal("10|50", gCurrentTextX & "|" & gCurrentTextWidth)
    End Sub

    ''' <summary>
    ''' The key-down message carries only the key. Ctrl and Shift must therefore really be held
    ''' down, which Xlib with XTest fakes.
    ''' </summary>
    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XKeysymToKeycode(ByVal display As IntPtr, ByVal keysym As IntPtr) As Byte
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XSync(ByVal display As IntPtr, ByVal discard As Integer) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeKeyEvent(ByVal display As IntPtr, ByVal keycode As Integer, ByVal press As Integer, ByVal delay As IntPtr) As Integer
    End Function

    ''' <summary>Holds the X keys (keysyms) down while the filter sees key's WM_KEYDOWN; returns FSMESSAGE.</summary>
    Private Shared Function Press(ByVal key As Keys, ByVal ParamArray keysyms() As Integer) As String
        ' With a null name, XOpenDisplay opens the display named by the DISPLAY environment
        ' variable.
        Dim f As frmMain = TerrapeneHost.Start(), display As IntPtr = XOpenDisplay(IntPtr.Zero)
        ' Emptied first, so '' afterwards means the filter passed nothing to the movie.
        f.sf.SetVariable("FSMESSAGE", "")
        Try
            For Each k As Integer In keysyms
                ' Each keysym is mapped to this display's keycode and pressed (1), in the order
                ' given, with modifiers first.
                XTestFakeKeyEvent(display, XKeysymToKeycode(display, New IntPtr(k)), 1, IntPtr.Zero)
            Next
            ' XSync makes the X server process the presses before the filter runs.
            XSync(display, 0)
            ' Sends a key-down for the movie's window, with the key in wParam, through a new
            ' MessageFilter on the UI thread.
            TerrapeneHost.OnUI(Sub() Call New MessageFilter().PreFilterMessage(Message.Create(f.sf.Handle, &H100, New IntPtr(key), IntPtr.Zero)))
        Finally
            ' The keys are released in Finally so that none stays held after a failure.
            For Each k As Integer In keysyms
                XTestFakeKeyEvent(display, XKeysymToKeycode(display, New IntPtr(k)), 0, IntPtr.Zero)
            Next
            XSync(display, 0)
        End Try
        Return f.sf.GetVariable("FSMESSAGE")
    End Function

    <Fact>
    Public Sub CtrlKeysReachTheMovieAndTheRightButtonIsSwallowed()
        ' These are the X keysyms for the left Control and Shift keys. A lowercase Latin letter's
        ' keysym equals its character code, hence AscW.
        Const CTRL As Integer = &HFFE3, SHIFT As Integer = &HFFE1
        Assert.Equal("SELECTALL", Press(Keys.A, CTRL, AscW("a"c)))
        Assert.Equal("PASTE", Press(Keys.V, CTRL, AscW("v"c)))
        Assert.Equal("ADDSTAR", Press(Keys.F, CTRL, AscW("f"c)))
        ' Adding Shift turns ADDSTAR into REMOVESTAR.
        Assert.Equal("REMOVESTAR", Press(Keys.F, CTRL, SHIFT, AscW("f"c)))
        ' Without Ctrl, the movie gets nothing.
        Assert.Equal("", Press(Keys.A, AscW("a"c)))
        ' A True return from PreFilterMessage keeps the right-button message from reaching any
        ' control.
        Assert.True(New MessageFilter().PreFilterMessage(Message.Create(IntPtr.Zero, &H204, IntPtr.Zero, IntPtr.Zero)))
    End Sub
End Class
