' Holds the updater's entry point, its shared state, and small helpers for the registry, the log
' file and screen text. Main exits if another process with the same name is running. It then
' parses command-line switches into module fields and reads the saved language and country from
' the current user's registry. It opens the main form only if the language engine sets up. On
' exit, CleanUp writes the language choice back to the registry, and LoadValuesForALanguage
' switches language and relabels the main form.
Option Explicit On 

Imports System.IO
Imports Microsoft.Win32

Friend Module mdlRegistry
	''' <summary>
	''' Opens the subkey for writing under the chosen root and creates it only when it is missing,
	''' then closes it; returns True if no step throws and False otherwise, for example when write
	''' access to the hive is denied.
	''' </summary>
	Public Function CreateNewKey(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String) As Boolean

		Dim objParentKey As Microsoft.Win32.RegistryKey
		Dim objSubKey As Microsoft.Win32.RegistryKey

		Try
			' Maps the hive enum to its static root key; SetKeyValue and QueryValue repeat this
			' mapping, so a hive handled here must be handled there as well.
			Select Case ParentKeyHive
				Case Microsoft.Win32.RegistryHive.ClassesRoot
					objParentKey = Microsoft.Win32.Registry.ClassesRoot
				Case Microsoft.Win32.RegistryHive.CurrentConfig
					objParentKey = Microsoft.Win32.Registry.CurrentConfig
				Case Microsoft.Win32.RegistryHive.CurrentUser
					objParentKey = Microsoft.Win32.Registry.CurrentUser
				Case Microsoft.Win32.RegistryHive.DynData
					objParentKey = Microsoft.Win32.Registry.DynData
				Case Microsoft.Win32.RegistryHive.LocalMachine
					objParentKey = Microsoft.Win32.Registry.LocalMachine
				Case Microsoft.Win32.RegistryHive.PerformanceData
					objParentKey = Microsoft.Win32.Registry.PerformanceData
				Case Microsoft.Win32.RegistryHive.Users
					objParentKey = Microsoft.Win32.Registry.Users
			End Select

			objSubKey = objParentKey.OpenSubKey(SubKeyName, True)

			If (objSubKey Is Nothing) Then
				' CreateSubKey also creates any missing intermediate keys in a path such as
				' "A\B\C".
				objSubKey = objParentKey.CreateSubKey(SubKeyName)
			End If
			objSubKey.Close()

			Return True

		Catch ex As System.Exception
			Return False

		End Try

	End Function
	''' <summary>
	''' Uses the same open-or-create sequence as CreateNewKey and then stores Value under ValueName;
	''' any exception is caught and discarded.
	''' </summary>
	Public Function SetKeyValue(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String, ByVal Value As Object)

		Dim objParentKey As Microsoft.Win32.RegistryKey
		Dim objSubKey As Microsoft.Win32.RegistryKey

		Try
			Select Case ParentKeyHive
				Case Microsoft.Win32.RegistryHive.ClassesRoot
					objParentKey = Microsoft.Win32.Registry.ClassesRoot
				Case Microsoft.Win32.RegistryHive.CurrentConfig
					objParentKey = Microsoft.Win32.Registry.CurrentConfig
				Case Microsoft.Win32.RegistryHive.CurrentUser
					objParentKey = Microsoft.Win32.Registry.CurrentUser
				Case Microsoft.Win32.RegistryHive.DynData
					objParentKey = Microsoft.Win32.Registry.DynData
				Case Microsoft.Win32.RegistryHive.LocalMachine
					objParentKey = Microsoft.Win32.Registry.LocalMachine
				Case Microsoft.Win32.RegistryHive.PerformanceData
					objParentKey = Microsoft.Win32.Registry.PerformanceData
				Case Microsoft.Win32.RegistryHive.Users
					objParentKey = Microsoft.Win32.Registry.Users
			End Select

			objSubKey = objParentKey.OpenSubKey(SubKeyName, True)

			If (objSubKey Is Nothing) Then
				objSubKey = objParentKey.CreateSubKey(SubKeyName)
			End If

			' SetValue picks the registry value kind from the runtime type of Value, so a String
			' is stored as a string value and an Integer as a DWORD.
			objSubKey.SetValue(ValueName, Value)
			objSubKey.Close()

		Catch ex As System.Exception

		End Try

	End Function
	''' <summary>
	''' Opens read-only and returns the stored object, or Nothing when the subkey or value is absent
	''' or an exception occurs, so callers must test for Nothing before converting.
	''' </summary>
	Public Function QueryValue(ByVal ParentKeyHive As Microsoft.Win32.RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String)

		Dim objParentKey As Microsoft.Win32.RegistryKey
		Dim objSubKey As Microsoft.Win32.RegistryKey
		Dim ReturnValue As Object

		Try
			Select Case ParentKeyHive
				Case Microsoft.Win32.RegistryHive.ClassesRoot
					objParentKey = Microsoft.Win32.Registry.ClassesRoot
				Case Microsoft.Win32.RegistryHive.CurrentConfig
					objParentKey = Microsoft.Win32.Registry.CurrentConfig
				Case Microsoft.Win32.RegistryHive.CurrentUser
					objParentKey = Microsoft.Win32.Registry.CurrentUser
				Case Microsoft.Win32.RegistryHive.DynData
					objParentKey = Microsoft.Win32.Registry.DynData
				Case Microsoft.Win32.RegistryHive.LocalMachine
					objParentKey = Microsoft.Win32.Registry.LocalMachine
				Case Microsoft.Win32.RegistryHive.PerformanceData
					objParentKey = Microsoft.Win32.Registry.PerformanceData
				Case Microsoft.Win32.RegistryHive.Users
					objParentKey = Microsoft.Win32.Registry.Users
			End Select

			objSubKey = objParentKey.OpenSubKey(SubKeyName)

			If (objSubKey Is Nothing) Then
				Return ReturnValue
			Else
				ReturnValue = objSubKey.GetValue(ValueName)
				objSubKey.Close()
			End If

		Catch ex As System.Exception
			Return ReturnValue
		End Try

		Return ReturnValue

	End Function
End Module


''' <summary>
''' Appends timestamped lines to one log file kept under the machine-wide common application data
''' folder, shared by every user of the machine.
''' </summary>
Public Class Log
	Private _sAppDataPath As String
	Private _sDirSep As String

	Public Sub New()
		_sAppDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
		_sDirSep = System.IO.Path.DirectorySeparatorChar
	End Sub
	Public Sub WriteToLog(ByVal Line As String)
		Dim objFile As System.IO.StreamWriter
		Dim sTarget, sDir As String

		Try

			' The folder is created on first use, so the first write on a fresh machine does not
			' fail on a missing directory.
			sDir = _sAppDataPath & _sDirSep & "Minedex International" & _sDirSep
			Dim dirAppPath As New DirectoryInfo(sDir)
			If (Not dirAppPath.Exists) Then
				dirAppPath.Create()
			End If

			sTarget = sDir & "Updater.log"
			' AppendText creates the file if it does not exist and otherwise adds to its end, so
			' the log grows across runs.
			objFile = System.IO.File.AppendText(sTarget)
			' {0:G} formats the current time as short date plus long time in the current culture,
			' followed by the caller's text.
			objFile.WriteLine("[{0:G}] {1}", Now, Line)
			objFile.Flush()
			objFile.Close()

		Catch ex As System.Exception
			' Failures are swallowed so logging never throws into the caller.
			If objFile IsNot Nothing Then
				objFile.Close()
			End If
		End Try

	End Sub
End Class


Friend Module General
	''' <summary>
	''' Set in Main just before Application.Run; SetAllLanguageItems reads controls through it, so
	''' it must not be called before the form exists.
	''' </summary>
	Public mFrmMain As frmMain
	''' <summary>
	''' bRemote becomes True whenever any argument is given, and bOnline becomes False only when /s
	''' supplies a server location.
	''' </summary>
	Public bRemote As Boolean = False
	Public bOnline As Boolean = True
	Public m_sServerLocation As String
	Public m_sProductCode As String
	Public m_sVersion As String
	Public m_sApp As String

	Public liLanguageEngine As clsLanguageInterface

	''' <summary>
	''' Chooses the lblUpdates text: above zero selects one string, zero or below the other.
	''' </summary>
	Public m_iUpdates As Integer

	<STAThread()> _
	Sub Main(ByVal CmdArgs() As String)

		' Registered before anything else so exceptions raised outside the Try block below still
		' reach the handler.
		AddHandler System.AppDomain.CurrentDomain.UnhandledException, AddressOf Minedex.ErrorHandlers.AppExceptionHandler

		Dim CurProcess As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess()
		Dim CurProcName As String = CurProcess.ProcessName

		' The count includes this process, so a result above one means another copy is already
		' running and this one ends immediately.
		If Process.GetProcessesByName(CurProcName).Length > 1 Then
			End
		End If

		Dim idx As Integer
		m_sServerLocation = ""
		m_sProductCode = ""
		m_sVersion = "0.0.0.0"
		m_sApp = ""
		Try

			If CmdArgs.Length > 0 Then
				bRemote = True
				For idx = 0 To UBound(CmdArgs)
					Select Case CmdArgs(idx)
						Case "/c"
							idx += 1
							m_sProductCode = CmdArgs(idx)
						Case "/s"
							idx += 1
							m_sServerLocation = CmdArgs(idx)
							bOnline = False
						Case "/v"
							idx += 1
							m_sVersion = CmdArgs(idx)
						Case "/a"
							idx += 1
							m_sApp = CmdArgs(idx)
							' The application path is written to the registry as soon as it is
							' parsed, before the form starts.
							Call WriteAppKey(m_sApp)
						' Shows the usage text and ends the process at once, so any later switches
						' are ignored.
						Case "/?"
							Dim sMessage As String
							sMessage = "Command line parameters:" + vbCr
							sMessage = sMessage & "/c <Product Code>" & vbTab & vbTab & "- eg. /c {12345}" + vbCr
							sMessage = sMessage & "/s <Server Uri>" & vbTab & vbTab & "- eg. /s http://localhost/" + vbCr
							sMessage = sMessage & "/v <Version Number>" & vbTab & "- eg. /v 1.0.0.0" + vbCr
							sMessage = sMessage & "/a <Application Path>" & vbTab & "- eg. /a ""c:\example.exe""" & vbCr
							sMessage = sMessage & "/? " & vbTab & vbTab & vbTab & "- This dialog" & vbCr
							sMessage = sMessage & vbCr
							sMessage = sMessage & "Parameters can be used in Conjunction with each other." & vbCr
							sMessage = sMessage & "Example:" + vbCr
							sMessage = sMessage & "/s http://localhost:27185/upgrade /v 1.5.0.19 /a C:\Terrapene\Terrapene.exe"
							sMessage = sMessage & vbCr
							sMessage = sMessage & "/c {0E23639D-3C73-4969-8990-7369A4B8822D} /a C:\Terrapene\Terrapene.exe"
							MsgBox(sMessage, MsgBoxStyle.OkOnly, "Minedex Software Updater")
							End

					End Select
				Next
			End If

			Dim ThisUser As RegistryKey = Registry.CurrentUser
			Dim AppKey As RegistryKey

			' Opened read-only; a missing key, or a missing or empty value, falls back to "eng"
			' and "us".
			AppKey = ThisUser.OpenSubKey("Software\Minedex\Updater\Language")

			If (AppKey Is Nothing) Then
				clsLanguageInterface.CurrentLanguageID = "eng"
				clsLanguageInterface.CurrentCountryID = "us"
			Else
				clsLanguageInterface.CurrentLanguageID = CType(AppKey.GetValue("LanguageID"), String)
				clsLanguageInterface.CurrentCountryID = CType(AppKey.GetValue("CountryID"), String)
				' In Visual Basic, comparing a String to Nothing with = is also True for an empty
				' string, so both null and "" trigger the fallback.
				If (clsLanguageInterface.CurrentLanguageID = Nothing) _
				  Or (clsLanguageInterface.CurrentCountryID = Nothing) Then
					clsLanguageInterface.CurrentLanguageID = "eng"
					clsLanguageInterface.CurrentCountryID = "us"
				End If
				AppKey.Close()
			End If

			' The main form runs only when the language engine initializes; otherwise a message
			' box is shown and Main returns, ending the application.
			If (clsLanguageInterface.SetUpEngineInterface()) Then
				' Start the main form
				Application.EnableVisualStyles()
				Application.DoEvents()
				mFrmMain = New frmMain
				Application.Run(mFrmMain)
			Else
				MessageBox.Show("Unable to get Language values from the Language Engine.", "Minedex Software Updater", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If

		Catch ex As System.Exception
			Minedex.ErrorHandlers.showErrorMessage(ex, Nothing, Nothing, 0)
		End Try

	End Sub
	''' <summary>
	''' Saves the language choice before exiting so the next start restores it.
	''' </summary>
	Public Sub ExitApp()
		CleanUp()
		Application.Exit()
	End Sub
	''' <summary>
	''' Writes the current language and country IDs under the current user's key, creating the key
	''' if needed and falling back to "eng" and "us" for null or empty IDs; errors are ignored.
	''' </summary>
	Public Sub CleanUp()
		Try

			Dim ThisUser As RegistryKey = Registry.CurrentUser
			Dim AppKey As RegistryKey

			AppKey = ThisUser.OpenSubKey("Software\Minedex\Updater\Language", True)

			If (AppKey Is Nothing) Then
				AppKey = ThisUser.CreateSubKey("Software\Minedex\Updater\Language")
			End If

			Dim sTemp As String
			If (clsLanguageInterface.CurrentLanguageID <> Nothing) Then
				sTemp = clsLanguageInterface.CurrentLanguageID
			Else
				sTemp = "eng"
			End If

			AppKey.SetValue("LanguageID", sTemp)

			If (clsLanguageInterface.CurrentCountryID <> Nothing) Then
				sTemp = clsLanguageInterface.CurrentCountryID
			Else
				sTemp = "us"
			End If

			AppKey.SetValue("CountryID", sTemp)
			AppKey.Close()

		Catch ex As System.Exception
		End Try
	End Sub
	''' <summary>
	''' Stores the application path as the "app" value under the updater key, creating the key when
	''' it is missing.
	''' </summary>
	Public Sub WriteAppKey(ByVal sApp As String)
		Try

			Dim ThisUser As RegistryKey = Registry.CurrentUser
			Dim AppKey As RegistryKey

			AppKey = ThisUser.OpenSubKey("Software\Minedex\Updater", True)

			If (AppKey Is Nothing) Then
				AppKey = ThisUser.CreateSubKey("Software\Minedex\Updater")
			End If


			AppKey.SetValue("app", sApp)
			AppKey.Close()

		Catch ex As System.Exception
		End Try
	End Sub
	''' <summary>
	''' Returns True only if all language values load and the main form is relabeled without
	''' throwing; a failed load skips the relabel.
	''' </summary>
	Public Function SetAllLanuageValues() As Boolean
		Dim ReturnValue As Boolean = True

		Try

			If clsLanguageInterface.LoadAllLanguageValues() Then
				Call SetAllLanguageItems()
			Else
				ReturnValue = False
			End If

		Catch ex As System.Exception
			ReturnValue = False
		End Try

		Return ReturnValue

	End Function
	''' <summary>
	''' idx selects an entry in the language engine's list. The current IDs are set before
	''' ChangeLanguage so the relabel uses the new language and CleanUp later persists it. Any
	''' exception gives False.
	''' </summary>
	Public Function LoadValuesForALanguage(ByVal idx As Integer) As Boolean
		Dim ReturnValue As Boolean = True

		Try

			Dim CurrentLanguage As String
			Dim CurrentCountry As String

			CurrentLanguage = clsLanguageInterface.GetLanguageID(idx)
			clsLanguageInterface.CurrentLanguageID = CurrentLanguage
			CurrentCountry = clsLanguageInterface.GetCountryID(idx)
			clsLanguageInterface.CurrentCountryID = CurrentCountry
			clsLanguageInterface.ChangeLanguage(CurrentLanguage, CurrentCountry)
			ReturnValue = General.SetAllLanuageValues()

		Catch ex As System.Exception
			ReturnValue = False
		End Try

		Return ReturnValue

	End Function
	Public Sub SetAllLanguageItems()
		' Each text is looked up in the language engine by a fixed identifier, so changing an
		' identifier changes which string a control shows.
		mFrmMain.mnuSystem.Text = clsLanguageInterface.GetListItem("8f3ae5f8-4c84-4fca-8647-23b8f2c7645e")
		mFrmMain.mnuSystemExit.Text = clsLanguageInterface.GetListItem("6864d6c3-ffd1-4358-a7b0-b0e5185000c3")
		mFrmMain.mnuLanguages.Text = clsLanguageInterface.GetListItem("82744ab3-23c4-46c2-ac02-3464f023bba0")
		mFrmMain.mnuHelp.Text = clsLanguageInterface.GetListItem("71aedf4b-f9f9-4ea5-98e0-be95726253ec")
		mFrmMain.mnuHelpAbout.Text = clsLanguageInterface.GetListItem("ee8ed711-374a-446a-90df-474f0cff47ee")
		mFrmMain.btnUpdate.Text = clsLanguageInterface.GetListItem("085c2646-6389-407d-b2b5-ea1b9fabfcad")
		mFrmMain.btnCancel.Text = clsLanguageInterface.GetListItem("bcff76f6-62de-410a-85c4-3d1c9cccbc79")
		mFrmMain.btnProduct.Text = clsLanguageInterface.GetListItem("4c10b472-7048-4910-9a90-55ca6e831e6e")
		mFrmMain.lblProducts.Text = clsLanguageInterface.GetListItem("4c26b775-53a6-46ff-bbe4-c0cb7e77d9b0")
		mFrmMain.tpgProducts.Text = clsLanguageInterface.GetListItem("ed8a6186-e438-4ff7-b9e6-764ad6a666cb")
		mFrmMain.tpgUpdates.Text = clsLanguageInterface.GetListItem("1f593f80-2a66-456a-943e-234e5b4622e8")
		If m_iUpdates > 0 Then
			mFrmMain.lblUpdates.Text = clsLanguageInterface.GetListItem("dbffc078-be16-427a-a1ef-407d7581c861")
		Else
			mFrmMain.lblUpdates.Text = clsLanguageInterface.GetListItem("b2791d6f-d7e2-4e3b-84c9-c37eaf6cef8d")
		End If
	End Sub
	Public Sub SetAboutFormLanguage(ByRef f As frmAbout)
		f.Text = clsLanguageInterface.GetListItem("009350fa-ed7b-45c6-88f7-fb4bb42e4a1d")
		f.btnOK.Text = clsLanguageInterface.GetListItem("7289d9db-f438-4fd9-8829-d44a77dfe6b5")
		f.lblCopyright.Text = clsLanguageInterface.GetListItem("3534a039-41de-4c7f-b610-cb7b45e7bd20")
		f.btnCopy.Text = clsLanguageInterface.GetListItem("b02f3662-8445-4c51-892e-b8dba60b2195")
		f.btnSys.Text = clsLanguageInterface.GetListItem("e65e8d84-afaa-4a75-9e57-f42598ee69e0")
	End Sub
End Module
