' About dialog whose captions come from the language engine on load. OK closes it, the version
' check button opens frmVersion modally, and the system info button reads a program path from the
' registry and starts it. The Load handler is attached in the constructor rather than by a Handles
' clause.
Namespace Terrapene
Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key under HKEY_LOCAL_MACHINE and value name that StartSysInfo reads to find the system
    ''' information program.
    ''' </summary>
    Private Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
	Private Const gREGVALSYSINFO As String = "PATH"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' frmAbout_Load has no Handles clause, so without this line the captions would keep their
        ' designer text.
        AddHandler MyBase.Load, AddressOf frmAbout_Load
    End Sub

	Private Sub cmdSysInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSysInfo.Click
		StartSysInfo()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub

	Private Sub cmdVersionCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVersionCheck.Click
		Dim doVersionCheck As New frmVersion
		doVersionCheck.ShowDialog(Me)
		' A form shown with ShowDialog is not disposed when it closes, so it is released here
		' after the dialog returns.
		doVersionCheck.Dispose()
	End Sub

	''' <summary>
	''' Any failure, such as a missing registry value or Shell being unable to start the path, is
	''' caught and reported through showErrorMessage with a localized message; nothing is rethrown.
	''' </summary>
	Public Sub StartSysInfo()
		Try
			Dim SysInfoPath As String

			'Try To Get System Info Program Path\Name From Registry...
			SysInfoPath = CStr(QueryValue(Microsoft.Win32.RegistryHive.LocalMachine, gREGKEYSYSINFO, gREGVALSYSINFO))

			'Start SysInfo
			Shell(SysInfoPath, Microsoft.VisualBasic.AppWinStyle.NormalFocus)
		Catch ex As Exception
			showErrorMessage(ex, createParameterObjectArray(), createParameterObjectArray(General.liLanguageEngine.GetListItem("98bc41dd-e56c-4bb2-9fa3-e1798c90ebfc")), 0)
		End Try
	End Sub

	Private Sub txtCopyrightInfo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCopyrightInfo.Enter
		cmdOK.Focus()
	End Sub

	Private Sub Image1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub
    ''' <summary>
    ''' Texts from the language pack's About collection; the version line names the product and
    ''' this program's version.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_About_Title)
        ' In simulation mode the title gets a localized suffix after " - ".
        If globalIsSimulation Then Me.Text &= " - " & liLanguageEngine.GetListItem(clsLanguageClient.Form_About_Simulation)
        lblVersion.Text = terrapeneTitle & " " & liLanguageEngine.GetListItem(clsLanguageClient.Form_About_lblVersion) & " " & Application.ProductVersion
        lblCopyRight.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_About_lblCopyRight)
        lblSerial.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_About_lblSerial)
        txtCopyrightInfo.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_About_txtCopyrightInfo)
        cmdOK.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_About_cmdOK)
        cmdVersionCheck.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_About_cmdVersionCheck)
        cmdSysInfo.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_About_cmdSysInfo)
    End Sub
End Class
End Namespace
