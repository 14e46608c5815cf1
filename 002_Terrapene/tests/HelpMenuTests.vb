Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32

''' <summary>The Help menu's About box with its version list, and the check for updates through the agent stand-in.</summary>
Public Class HelpMenuTests
    ''' <summary>Waits up to 15 s for an open form of that type name (a dialog runs its own loop meanwhile).</summary>
    Private Shared Function WaitForForm(ByVal typeName As String) As Form
        For i As Integer = 1 To 300
            Dim found As Form = Nothing
            TerrapeneHost.OnUI(Sub() found = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = typeName))
            If found IsNot Nothing Then Return found
            Thread.Sleep(50)
        Next
        Throw New TimeoutException(typeName & " not shown")
    End Function

    ''' <summary>Help > About shows the pack's texts; Version Check lists the versions, Copy puts them with the system info and the language on the clipboard.</summary>
    <Fact>
    Public Sub AboutBoxShowsTheVersionListAndCopyFillsTheClipboard()
        Dim main As frmMain = TerrapeneHost.Start()
        main.BeginInvoke(New Action(Sub() main.mnuHelpAbout.PerformClick()))
        Dim about As frmAbout = WaitForForm("frmAbout")
        Assert.Equal("About Terrapene", about.Text)
        Assert.Equal("Terrapene Process Management Suite Version 1.0.0.0", about.lblVersion.Text)

        about.BeginInvoke(New Action(Sub() about.cmdVersionCheck.PerformClick()))
        Dim version As frmVersion = WaitForForm("frmVersion")
        Dim copied As String = Nothing
        TerrapeneHost.OnUI(Sub()
                               Assert.Equal("Terrapene: " & vbTab & "1.0.0.0", version.lstVersion.Items(0))
                               Assert.Contains("CLR: " & vbTab & vbTab & Environment.Version.ToString(), version.lstVersion.Items.Cast(Of String))
                               version.btnCopy.PerformClick()
                               copied = Clipboard.GetText()
                               version.Close()
                           End Sub)
        Assert.StartsWith("Terrapene: 1.0.0.0" & vbCrLf & vbCrLf & "Flash Player: ", copied)
        Assert.Contains(vbCrLf & "Operating System" & vbCrLf, copied)
        Assert.EndsWith("Current Language: eng (us)", copied)

        ' no MSINFO registered: the error dialog
        about.BeginInvoke(New Action(Sub() about.cmdSysInfo.PerformClick()))
        Dim errorDialog As Form = WaitForForm("frmError")
        TerrapeneHost.OnUI(Sub()
                               errorDialog.Close()
                               about.Close()
                           End Sub)
    End Sub

    Private Const TerrapeneKey As String = "Software\Minedex\Products\{0E23639D-3C73-4969-8990-7369A4B8822D}"
    Private Const UpdaterKey As String = "Software\Minedex\Products\{5BFAFF26-A34F-4960-8E64-EB2DCB52E26A}"

    ''' <summary>
    ''' Sends CHECKFORUPDATES as the movie does, answers the box the check shows with No and returns
    ''' its text (Mono's message box keeps it in msgbox_text) once the check has ended.
    ''' </summary>
    Private Shared Function CheckForUpdatesMessage(ByVal main As frmMain) As String
        TerrapeneHost.Command("CHECKFORUPDATES")
        Dim box As Form = WaitForForm("MessageBoxForm")
        Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        box.Invoke(New Action(Sub() box.DialogResult = DialogResult.No))
        Do While main.bIsCheckingForUpdates : Thread.Sleep(50) : Loop
        Return text
    End Function

    ''' <summary>
    ''' The agent stand-in reads Terrapene's listing from its registration: a newer update offers the
    ''' registered updater, else the web page; none newer, or no listing, gets the code's messages.
    ''' </summary>
    <Fact>
    Public Sub CheckForUpdatesOffersTheUpdaterOrTheWebPageOrSaysWhyNot()
        Dim main As frmMain = TerrapeneHost.Start()
        Do While main.sf.GetVariable("FSMESSAGE") Is Nothing : Thread.Sleep(50) : Loop ' the check at start has ended
        Dim listing As String = Path.Combine(Path.GetTempPath(), "terrapene-updates-" & Guid.NewGuid().ToString())
        Directory.CreateDirectory(listing)
        File.WriteAllText(Path.Combine(listing, "updates.xml"), "<updates><update><title>1.2</title><description /><version>1.2.0.0</version>" &
                          "<product>{0E23639D-3C73-4969-8990-7369A4B8822D}</product><file>setup.exe</file></update></updates>")
        Dim product As RegistryKey = Registry.LocalMachine.CreateSubKey(TerrapeneKey)
        Try
            product.SetValue("ProductCode", "{0E23639D-3C73-4969-8990-7369A4B8822D}")
            product.SetValue("Version", "1.0.0.0")
            product.SetValue("UpdateLocation", listing)
            Registry.LocalMachine.CreateSubKey(UpdaterKey).SetValue("ApplicationLocation", "/opt/minedex/Minedex.exe")
            Assert.Equal(liLanguageEngine.GetListItem(clsLanguageClient.Msg_UpdatesAvailable), CheckForUpdatesMessage(main))

            Registry.LocalMachine.DeleteSubKeyTree(UpdaterKey)
            Assert.Equal(liLanguageEngine.GetListItem(clsLanguageClient.Msg_UpdatesButNoUpdater), CheckForUpdatesMessage(main))

            product.SetValue("Version", "1.2.0.0")
            Assert.Equal(liLanguageEngine.GetListItem(clsLanguageClient.Msg_UpdatesNoAvaiable), CheckForUpdatesMessage(main))

            product.SetValue("UpdateLocation", Path.Combine(listing, "moved"))
            Assert.Equal(liLanguageEngine.GetListItem(clsLanguageClient.Msg_UpdatesUnableToConnect), CheckForUpdatesMessage(main))
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(TerrapeneKey, False)
            Registry.LocalMachine.DeleteSubKeyTree(UpdaterKey, False)
            Directory.Delete(listing, True)
        End Try
    End Sub
End Class
