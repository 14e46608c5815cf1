Imports System.IO
Imports System.Xml
Imports Microsoft.Win32

Public Class StartUpTests
    ''' <summary>
    ''' Registry.GetValue and SetValue take a full path that starts with the hive name, unlike the
    ''' RegistryKey calls used elsewhere.
    ''' </summary>
    Private Const UserKey As String = "HKEY_CURRENT_USER\Software\Minedex\Updater"

    <Fact>
    Public Sub CommandLineSetsRemoteModeAndWritesApp()
        Updater.KeepUserSettings(
            Sub()
                ' The arguments follow the check. Main skips /unknown by moving on one place, so
                ' /a still pairs with the path after it.
                Updater.RunMain(
                    Sub()
                        Dim f As frmMain = General.mFrmMain
                        Assert.Equal("{CODE}", General.m_sProductCode)
                        ' Any argument sets bRemote, and in that mode the products tab is expected
                        ' to be gone, with the updates tab showing.
                        Assert.False(f.TabControl.TabPages.Contains(f.tpgProducts))
                        Assert.True(f.tpgUpdates.Visible)
                    End Sub, "/c", "{CODE}", "/unknown", "/a", "/opt/app/Terrapene.exe")
                ' This is checked after RunMain returns, because WriteAppKey stores the /a path
                ' under the user key while arguments are parsed.
                Assert.Equal("/opt/app/Terrapene.exe", Registry.GetValue(UserKey, "app", Nothing))
            End Sub)
    End Sub

    <Fact>
    Public Sub LanguageMenuReloadsTextsAndTheChoiceIsKept()
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim config As String = Path.Combine(folder, "app.cnfg.xml")
        ' The original config text is kept so that Finally can restore it, and the added language
        ' does not carry over into other tests.
        Dim original As String = File.ReadAllText(config)
        ' a second pack: every English text with a mark before it
        Dim pack As New XmlDocument
        pack.Load(Path.Combine(folder, "eng.us.xml"))
        For Each term As XmlElement In pack.SelectNodes("//term")
            ' The prefix on each term shows which pack supplied a text.
            term.InnerText = "[xx] " & term.InnerText
        Next
        pack.Save(Path.Combine(folder, "tst.xx.xml"))
        ' The new language goes in as the last entry inside the languages element, so it becomes
        ' the second menu item.
        File.WriteAllText(config, original.Replace("</languages>", "<language id=""tst"" country=""xx"" name=""Test"" pack=""tst.xx.xml"" /></languages>"))
        Try
            Updater.KeepUserSettings(
                Sub()
                    ' The saved choice points at the test pack, so Main reads tst and xx from the
                    ' Language key and starts in that language.
                    Registry.SetValue(UserKey & "\Language", "LanguageID", "tst")
                    Registry.SetValue(UserKey & "\Language", "CountryID", "xx")
                    Updater.RunMain(
                        Sub()
                            Dim f As frmMain = General.mFrmMain
                            Assert.Equal("[xx] Search for Updates", f.btnProduct.Text)
                            Assert.Equal(2, f.mnuLanguages.MenuItems.Count)
                            ' The second item, the test pack, is checked because it matches the
                            ' saved choice.
                            Assert.True(f.mnuLanguages.MenuItems(1).Checked)
                            ' Choosing English reloads every text, which the next three asserts
                            ' check.
                            f.mnuLanguages.MenuItems(0).PerformClick()
                            Assert.Equal("Search for Updates", f.btnProduct.Text)
                            Assert.Equal("&System", f.mnuSystem.Text)
                            Assert.Equal("Products", f.tpgProducts.Text)
                        End Sub)
                    ' After RunMain returns, the registry is expected to hold eng and us, the IDs
                    ' CleanUp writes after the menu choice.
                    Assert.Equal("eng", Registry.GetValue(UserKey & "\Language", "LanguageID", Nothing))
                    Assert.Equal("us", Registry.GetValue(UserKey & "\Language", "CountryID", Nothing))
                End Sub)
        Finally
            File.WriteAllText(config, original)
            File.Delete(Path.Combine(folder, "tst.xx.xml"))
        End Try
    End Sub

    ''' <summary>Korean listed first and Japanese after it, with no east asian fonts in the fonts folder: both are dropped.</summary>
    <Fact>
    Public Sub LanguagesWithoutTheirFontsAreNotListed()
        ' Pointing the default user's Fonts shell folder at the temp folder is how this test takes
        ' the fonts away.
        Const shellFolders As String = ".DEFAULT\Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders"
        Dim config As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "app.cnfg.xml")
        Dim original As String = File.ReadAllText(config)
        ' Korean and Japanese are inserted before English, so dropping both must leave English
        ' alone at index 0.
        File.WriteAllText(config, original.Replace("<language id=""eng""", "<language id=""kor"" country=""kr"" name=""Korean"" pack=""kor.kr.xml"" /><language id=""jpn"" country=""jp"" name=""Japanese"" pack=""jpn.jp.xml"" /><language id=""eng"""))
        Registry.Users.CreateSubKey(shellFolders).SetValue("Fonts", Path.GetTempPath())
        Try
            Dim f As frmMain = Updater.Start()
            Assert.Equal(1, clsLanguageInterface.GetNumberOfLanguages())
            Assert.Equal("eng", clsLanguageInterface.GetLanguageID(0))
            Assert.False(f.mnuLanguages.Visible)
        Finally
            General.mFrmMain.Dispose()
            Registry.Users.DeleteSubKeyTree(".DEFAULT\Software\Microsoft", False)
            File.WriteAllText(config, original)
        End Try
    End Sub

    <Fact>
    Public Sub StartUpErrorShowsDialogWithDetailsAndCopy()
        Updater.KeepUserSettings(
            Sub()
                ' a value flag given last
                Updater.RunMain(
                    Sub()
                        ' The error form is taken as the most recently opened form.
                        Dim f As frmError = CType(Application.OpenForms(Application.OpenForms.Count - 1), frmError)
                        ' Main's Catch shows this error, because a /c with no value makes the
                        ' parser index past the end of CmdArgs.
                        Assert.Contains("Index was outside the bounds of the array.", f.txtError.Text)
                        Assert.Contains("Error Located at Minedex.General.Main", f.txtError.Text)
                        ' While collapsed, the text box lies below the client area, so the details
                        ' start hidden.
                        Assert.True(f.txtError.Top >= f.ClientSize.Height)
                        f.btnDetails.PerformClick()
                        ' Showing the details grows the form from 144 to 248 pixels and changes
                        ' the button text.
                        Assert.Equal(248, f.Height)
                        Assert.Equal("Hide Details", f.btnDetails.Text)
                        Assert.True(f.txtError.Bottom <= f.ClientSize.Height)
                        f.btnCopy.PerformClick()
                        Assert.Equal(f.txtError.Text, Clipboard.GetText())
                        f.btnDetails.PerformClick()
                        Assert.Equal(144, f.Height)
                        Assert.True(f.txtError.Top >= f.ClientSize.Height)
                    End Sub, "/c")
            End Sub)
    End Sub

End Class
