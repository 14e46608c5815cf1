' Shows log entries from a Flash movie in a window where the user filters them by level and caps
' their length. updateLog reads the movie's _root.logObj array and passes each item, as a
' clsLogObj, to addLog. addLog keeps every entry in objLog and queues the line of each shown level
' in curLogText, which updateLogText appends to txtLog. Filter and cap controls call refreshLog,
' which rebuilds the text from objLog. The window's position is saved to the registry on closing
' and restored on load.
Namespace Terrapene
Partial Friend Class frmLog
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds every received entry, shown or filtered out, so refreshLog can rebuild the text after
    ''' any filter change; only btnDeleteAll_Click empties it.
    ''' </summary>
    Private objLog As New System.Collections.ArrayList
    ''' <summary>
    ''' Text queued but not yet in txtLog: addLog appends to it, refreshLog replaces it, and
    ''' updateLogText moves it into the box and empties it.
    ''' </summary>
    Public curLogText As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' These handlers are attached here, while the buttons and Closing use Handles clauses.
        AddHandler Me.Load, AddressOf frmLog_Load
        AddHandler Me.KeyDown, AddressOf frmLog_KeyDown
        AddHandler cboLogLevel.SelectedIndexChanged, AddressOf cboLogLevel_SelectedIndexChanged
        AddHandler chkNormal.CheckedChanged, AddressOf chkNormal_CheckedChanged
        AddHandler chkFunctions.CheckedChanged, AddressOf chkFunctions_CheckedChanged
        AddHandler chkWatch.CheckedChanged, AddressOf chkWatch_CheckedChanged
        AddHandler chkEvent.CheckedChanged, AddressOf chkEvent_CheckedChanged
        AddHandler txtMaxLog.Leave, AddressOf txtMaxLog_Leave
        AddHandler txtMaxLog.ValueChanged, AddressOf txtMaxLog_ValueChanged
        AddHandler txtTotalMaxLog.Leave, AddressOf txtTotalMaxLog_Leave
        AddHandler txtTotalMaxLog.ValueChanged, AddressOf txtTotalMaxLog_ValueChanged
        AddHandler chkError.CheckedChanged, AddressOf chkError_CheckedChanged
        AddHandler chkCommon.CheckedChanged, AddressOf chkCommon_CheckedChanged
    End Sub

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        ' Only the visible text is cleared; objLog keeps its entries, so the next refreshLog shows
        ' them again.
        txtLog.Text = ""
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click
        ' Copies the box's current, filtered and capped text, not the entries kept in objLog.
        Windows.Forms.Clipboard.SetDataObject(txtLog.Text)
    End Sub
    Private Sub frmLog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Stores the log form's position under the Window key, where frmLog_Load reads it back.
        SetKeyValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey & "\Window", "LogTop", TerrapeneFormsClass.LogForm.Top)
        SetKeyValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey & "\Window", "LogLeft", TerrapeneFormsClass.LogForm.Left)
    End Sub
    Public Sub updateLog(ByVal sf As AxShockwaveFlashObjects.AxShockwaveFlash)

        Dim m_logidx As Integer
        Dim m_logValue As String
        Dim m_logLevel As Integer
        Dim timestamp As String
        Dim objLogLength As Integer
        Dim startNum As Integer = 0
        ' The count is read from the main form's movie, while the items below come from the sf
        ' passed in.
        objLogLength = CInt(TerrapeneFormsClass.MainForm.sf.GetVariable("_root.logObj.length"))
        ' Each call reads the array from index 0 to its end.
        For m_logidx = startNum To objLogLength - 1
            m_logValue = sf.GetVariable("_root.logObj." & m_logidx.ToString & ".logValue")
            m_logLevel = CInt(sf.GetVariable("_root.logObj." & m_logidx.ToString & ".logLevel"))
            timestamp = sf.GetVariable("_root.logObj." & m_logidx.ToString & ".timestamp")
            addLog(New clsLogObj(m_logValue, m_logLevel, timestamp))
        Next m_logidx
        updateLogText()

    End Sub
    Public Sub updateLogText()
        ' A call from another thread than the window's is handed to the window's thread.
        If InvokeRequired Then
            BeginInvoke(New MethodInvoker(AddressOf updateLogText))
        ElseIf (curLogText <> "") Then
            txtLog.Text &= curLogText
            ' A cap of 0 means no limit; with a cap of 1000 and 1200 characters, the first 200 are
            ' dropped and the newest 1000 stay.
            If (txtLog.Text.Length > txtTotalMaxLog.Value) AndAlso (txtTotalMaxLog.Value <> 0) Then
                txtLog.Text = txtLog.Text.Substring(txtLog.Text.Length - txtTotalMaxLog.Value)
            End If
            ' Moves the caret to the end and scrolls there, so the newest line stays in view.
            txtLog.Select(txtLog.Text.Length, 0)
            txtLog.ScrollToCaret()
            curLogText = ""
        End If
    End Sub

    Private Sub btnShowSeconds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowSeconds.Click
        ' Shows only recent entries; the next filter or cap change rebuilds the full list again.
        Call refreshLog(True)
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        objLog.Clear()
        Call refreshLog(False)
        System.GC.Collect()
    End Sub
    ''' <summary>
    ''' Keeps the entry; when its level's box is checked, its line waits in curLogText for
    ''' updateLogText.
    ''' </summary>
    Public Sub addLog(ByVal entry As clsLogObj)
        If InvokeRequired Then
            ' Posts this same call, with its entry, to the window's thread and stops here.
            BeginInvoke(New Action(Of clsLogObj)(AddressOf addLog), entry)
            Return
        End If
        ' The line is made first: reading a cap the user is still typing raises its ValueChanged.
        Dim line As String = formatLogLine(entry)
        objLog.Add(entry)
        If isLevelShown(entry.getLogLevel) Then curLogText &= line
    End Sub

    ''' <summary>
    ''' Shows the kept entries again under the current filters; with showSeconds only those of
    ''' the last txtSeconds seconds (an entry whose time cannot be read is left out then).
    ''' </summary>
    Private Sub refreshLog(ByVal showSeconds As Boolean)
        Dim entry As clsLogObj
        Dim logTime As Date
        Dim lines As String = ""
        For Each entry In objLog
            If isLevelShown(entry.getLogLevel) Then
                ' The time is the text before the milliseconds, e.g. "7:40:31 PM" of "7:40:31 PM:123".
                If Not showSeconds OrElse (entry.getDate.LastIndexOf(":") > 0 AndAlso Date.TryParse(entry.getDate.Substring(0, entry.getDate.LastIndexOf(":")), logTime) AndAlso Now.Subtract(logTime).TotalSeconds <= txtSeconds.Value) Then
                    lines &= formatLogLine(entry)
                End If
            End If
        Next
        ' Set only now: reading a cap the user is still typing runs this again from inside the loop.
        txtLog.Text = ""
        ' Going through updateLogText applies the total cap and the scroll to the rebuilt text as
        ' well.
        curLogText = lines
        updateLogText()
    End Sub

    ''' <summary>
    ''' Levels 0 to 5 are Normal, Functions, Watch, Event, Error and Common (the host logs at
    ''' 5); any other level has no box and is always shown.
    ''' </summary>
    Private Function isLevelShown(ByVal level As Integer) As Boolean
        Dim boxes() As CheckBox = {chkNormal, chkFunctions, chkWatch, chkEvent, chkError, chkCommon}
        ' OrElse stops before boxes(level) is read for a level outside 0 to 5; e.g. level 4
        ' returns chkError.Checked, and level 7 returns True.
        Return level < 0 OrElse level > 5 OrElse boxes(level).Checked
    End Function

    ''' <summary>
    ''' One line per entry: time, level and text; txtMaxLog (not 0) caps the text's length.
    ''' </summary>
    Private Function formatLogLine(ByVal entry As clsLogObj) As String
        Dim text As String = entry.getLogString
        ' Example: with a cap of 10, a 25-character text keeps its first 10 characters; the time
        ' and level are never cut.
        If txtMaxLog.Value <> 0 AndAlso text.Length > txtMaxLog.Value Then text = text.Substring(0, CInt(txtMaxLog.Value))
        ' A line looks like "7:40:31 PM:123 [2] text", ending in CR LF.
        Return entry.getDate & " [" & entry.getLogLevel & "] " & text & vbCrLf
    End Function

    Private Sub frmLog_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim top As Object = QueryValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey & "\Window", "LogTop")
        Dim left As Object = QueryValue(Microsoft.Win32.RegistryHive.CurrentUser, globalHKCUKey & "\Window", "LogLeft")
        ' The saved position is used only when both values read as non-empty; otherwise the form
        ' keeps its default place.
        If CStr(top) <> "" And CStr(left) <> "" Then
            Me.Top = CInt(top)
            Me.Left = CInt(left)
        End If
        ' The list is filled only once. Setting index 0 raises SelectedIndexChanged, which checks
        ' every level box.
        If cboLogLevel.Items.Count = 0 Then
            cboLogLevel.Items.AddRange(New Object() {"All", chkNormal.Text, chkFunctions.Text, chkWatch.Text, chkEvent.Text, chkError.Text, chkCommon.Text})
            cboLogLevel.SelectedIndex = 0
        End If
    End Sub

    Private Sub frmLog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' "All" checks every level; a single level checks only its own box.
    ''' </summary>
    Private Sub cboLogLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim boxes() As CheckBox = {chkNormal, chkFunctions, chkWatch, chkEvent, chkError, chkCommon}
        For i As Integer = 0 To boxes.Length - 1
            ' Example: index 3 checks only boxes(2), chkWatch. Each box whose state changes raises
            ' CheckedChanged, so one choice can rebuild the log several times.
            boxes(i).Checked = (cboLogLevel.SelectedIndex = 0 Or cboLogLevel.SelectedIndex = i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Each filter box and each cap control rebuilds the whole text from objLog, so a new filter or
    ''' cap also applies to older entries.
    ''' </summary>
    Private Sub chkNormal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub chkFunctions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub chkWatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub chkEvent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub chkError_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub chkCommon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub txtMaxLog_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub txtMaxLog_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Leaving the field also rebuilds, covering a typed value that ValueChanged has not yet
        ' reported.
        Call refreshLog(False)
    End Sub
    Private Sub txtTotalMaxLog_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
    Private Sub txtTotalMaxLog_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Call refreshLog(False)
    End Sub
End Class
End Namespace
