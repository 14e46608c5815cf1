' Stand-in for the Flash player ActiveX control's interop wrapper (AxShockwaveFlashObjects.AxShockwaveFlash).
' The movie is not available, so this plain control plays none: it keeps the movie variables the host
' sets (SetVariable/GetVariable) and lists each as it is set, and a person can type a command and its
' args to raise FSCommand as the movie would, or set a movie variable by hand. Its stage is 760x524.
Imports System.Windows.Forms

Namespace AxShockwaveFlashObjects

    Public Class _IShockwaveFlashEvents_FSCommandEvent
        Public command As String
        Public args As String

        Public Sub New(ByVal command As String, ByVal args As String)
            Me.command = command
            Me.args = args
        End Sub
    End Class

    Public Delegate Sub _IShockwaveFlashEvents_FSCommandEventHandler(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_FSCommandEvent)

    Public Class AxShockwaveFlash
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Public Event FSCommand As _IShockwaveFlashEvents_FSCommandEventHandler

        Private ReadOnly m_variables As New Generic.Dictionary(Of String, String)
        Private ReadOnly lstVariables As New ListBox
        Private ReadOnly txtCommand As New TextBox
        Private ReadOnly txtArgs As New TextBox
        Private WithEvents btnCommand As New Button
        Private ReadOnly txtName As New TextBox
        Private ReadOnly txtValue As New TextBox
        Private WithEvents btnSet As New Button

        ''' <summary>The saved state of the real control; nothing reads it here.</summary>
        Public Property OcxState As AxHost.State

        Public Sub New()
            Dim pnlCommand As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
            Dim pnlVariable As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
            txtCommand.Name = "txtCommand" : txtArgs.Name = "txtArgs" : txtName.Name = "txtName" : txtValue.Name = "txtValue"
            txtCommand.Width = 160 : txtArgs.Width = 320 : txtName.Width = 160 : txtValue.Width = 320
            btnCommand.Text = "FSCommand" : btnSet.Text = "SetVariable"
            btnCommand.AutoSize = True : btnSet.AutoSize = True
            pnlCommand.Controls.AddRange(New Control() {New Label With {.Text = "Command", .AutoSize = True}, txtCommand, New Label With {.Text = "Args", .AutoSize = True}, txtArgs, btnCommand})
            pnlVariable.Controls.AddRange(New Control() {New Label With {.Text = "Variable", .AutoSize = True}, txtName, New Label With {.Text = "Value", .AutoSize = True}, txtValue, btnSet})
            lstVariables.Dock = DockStyle.Fill
            lstVariables.IntegralHeight = False
            lstVariables.ItemHeight = lstVariables.Font.Height + 4
            Controls.Add(lstVariables)
            Controls.Add(pnlVariable)
            Controls.Add(pnlCommand)
            BackColor = Drawing.Color.White
            SetVariable("_root.width", "760")
            SetVariable("_root.height", "524")
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Keeps the value as text (Nothing as "") and lists it; may be called from any thread.</summary>
        Public Sub SetVariable(ByVal name As String, ByVal value As String)
            value = If(value, "")
            SyncLock m_variables
                m_variables(name) = value
            End SyncLock
            If IsHandleCreated AndAlso InvokeRequired Then
                BeginInvoke(New Action(Of String, String)(AddressOf ShowVariable), name, value)
            Else
                ShowVariable(name, value)
            End If
        End Sub

        ''' <summary>The value last set under that name, or Nothing for a variable never set.</summary>
        Public Function GetVariable(ByVal name As String) As String
            SyncLock m_variables
                If m_variables.ContainsKey(name) Then Return m_variables(name)
            End SyncLock
            Return Nothing
        End Function

        ''' <summary>Raises FSCommand as the movie does when it calls the host.</summary>
        Public Sub SendCommand(ByVal command As String, ByVal args As String)
            RaiseEvent FSCommand(Me, New _IShockwaveFlashEvents_FSCommandEvent(command, args))
        End Sub

        Private Sub ShowVariable(ByVal name As String, ByVal value As String)
            Dim line As String = name & " = " & value
            For i As Integer = 0 To lstVariables.Items.Count - 1
                If CStr(lstVariables.Items(i)).StartsWith(name & " = ") Then
                    lstVariables.Items(i) = line
                    lstVariables.SelectedIndex = i
                    Return
                End If
            Next
            lstVariables.SelectedIndex = lstVariables.Items.Add(line)
        End Sub

        Private Sub btnCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCommand.Click
            SendCommand(txtCommand.Text, txtArgs.Text)
        End Sub

        Private Sub btnSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSet.Click
            SetVariable(txtName.Text, txtValue.Text)
        End Sub
    End Class

End Namespace
