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
End Class
