Namespace Terrapene

Public Class MessageFilter
    Implements System.Windows.Forms.IMessageFilter

    ''' <summary>
    ''' WM_KEYDOWN and WM_KEYUP values; only the key-down message drives the shortcut checks below.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Public Const WM_IME_COMPOSITION As Integer = &H10F
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Int32) As Int16

    ''' <summary>
    ''' Sees each message before it is dispatched to a control. Returning True swallows the message,
    ''' and returning False lets it continue to its normal target.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        If m.Msg = WM_KEYDOWN Then
            ' The low 16 bits of WParam hold the virtual-key code of the key that was pressed.
            Dim kCode As Keys = (m.WParam.ToInt32 And &HFFFF)
            ' A bare Ctrl press passes straight through, so recieveMessage is never called for it.
            If kCode = Keys.ControlKey Then Return False
            ' Each branch is taken when the bitwise And of the two async key states is nonzero.
            ' Branches are tried in order and only the first match sends a command.
            If GetAsyncKeyState(Keys.ControlKey) And GetAsyncKeyState(Keys.A) Then
                TerrapeneFormsClass.MainForm.fsmessage("SELECTALL")
            ElseIf GetAsyncKeyState(Keys.ControlKey) And GetAsyncKeyState(Keys.C) Then
                TerrapeneFormsClass.MainForm.fsmessage("COPY")
            ElseIf GetAsyncKeyState(Keys.ControlKey) And GetAsyncKeyState(Keys.V) Then
                TerrapeneFormsClass.MainForm.fsmessage("PASTE")
            ElseIf GetAsyncKeyState(Keys.ControlKey) And GetAsyncKeyState(Keys.X) Then
                TerrapeneFormsClass.MainForm.fsmessage("CUT")
            ElseIf GetAsyncKeyState(Keys.ControlKey) And GetAsyncKeyState(Keys.ShiftKey) And GetAsyncKeyState(Keys.F) Then
                TerrapeneFormsClass.MainForm.fsmessage("REMOVESTAR")
            ElseIf GetAsyncKeyState(Keys.ControlKey) And GetAsyncKeyState(Keys.F) Then
                TerrapeneFormsClass.MainForm.fsmessage("ADDSTAR")
            End If

        End If
        ' Message &H204 is always consumed here, so it never reaches gTerrapeneSupport or any
        ' control.
        If m.Msg = &H204 Then
            Return True
        End If
        ' The result code picks the outcome: 2 updates the caret position and still passes the
        ' message on, 1 consumes it, and any other value passes it on untouched.
        Dim tRes As Integer = gTerrapeneSupport.recieveMessage(m)
        If tRes = 2 Then
            'handled, but set variable
            TerrapeneFormsClass.MainForm.fsmessage("UPDATELASTCARETPOS")
            Return False
        ElseIf tRes = 1 Then
            'handled
            Return True
        End If
        Return False
    End Function

End Class

''' <summary>
''' Holds one log entry's text, level and date string, set once in the constructor and exposed
''' read-only.
''' </summary>
Public Class clsLogObj
    Private sLogLevel As Integer
    Private sLogString As String
    Private sDate As String

    Public Sub New(ByVal theLogString As String, ByVal theLogLevel As Integer, ByVal theDate As String)
        sLogLevel = theLogLevel
        sLogString = theLogString
        sDate = theDate
    End Sub

    Public ReadOnly Property getLogLevel() As Integer
        Get
            Return sLogLevel
        End Get
    End Property

    Public ReadOnly Property getLogString() As String
        Get
            Return sLogString
        End Get
    End Property

    Public ReadOnly Property getDate() As String
        Get
            Return sDate
        End Get
    End Property
End Class

End Namespace
