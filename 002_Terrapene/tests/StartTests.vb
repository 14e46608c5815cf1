Imports Microsoft.Win32

''' <summary>
''' Works on the real current-user registry key and puts back everything it changes.
''' </summary>
Public Class StartTests
    ''' <summary>The language the user chose last (HKCU LanguageID/CountryID), else English; the settings file fills ConfigData.</summary>
    <Fact>
    Public Sub SetConfigurationDataTakesTheUsersLanguageAndTheSettingsFile()
        ' Runs before globalHKCUKey is read below.
        initClientGlobals()
        ' Whether the key existed decides whether Finally deletes the whole key or only restores
        ' its values.
        Dim existed As Boolean = Registry.CurrentUser.OpenSubKey(globalHKCUKey) IsNot Nothing
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(globalHKCUKey)
        ' The values are kept as Object, so Nothing marks a value that was absent.
        Dim savedLanguage As Object = key.GetValue("LanguageID"), savedCountry As Object = key.GetValue("CountryID")
        Try
            ' With False, DeleteValue does not throw for a missing value, so the first pass sees
            ' no stored choice.
            key.DeleteValue("LanguageID", False)
            key.DeleteValue("CountryID", False)
            ' A fresh dictionary before each call makes the ServerURL check prove that this call
            ' filled it.
            ConfigData = CreateObject("Scripting.Dictionary")
            SetConfigurationData()
            Assert.Equal("eng|us", globalCurrentLanguageID & "|" & globalCurrentCountryID)
            Assert.Contains("ServerURL", ConfigData.Keys)

            ' The assertion below shows the stored pair is taken as it is.
            key.SetValue("LanguageID", "ger")
            key.SetValue("CountryID", "de")
            ConfigData = CreateObject("Scripting.Dictionary")
            SetConfigurationData()
            Assert.Equal("ger|de", globalCurrentLanguageID & "|" & globalCurrentCountryID)
        Finally
            If savedLanguage Is Nothing Then key.DeleteValue("LanguageID", False) Else key.SetValue("LanguageID", savedLanguage)
            If savedCountry Is Nothing Then key.DeleteValue("CountryID", False) Else key.SetValue("CountryID", savedCountry)
            If Not existed Then Registry.CurrentUser.DeleteSubKeyTree(globalHKCUKey)
        End Try
    End Sub
End Class

Public Class MainWindowTests
    ''' <summary>Main's parts: language engine, packs, splash, mainThread, then mainLoadFinished shows the window in English.</summary>
    <Fact>
    Public Sub TheStartEndsInTheMainWindowWithTheEnglishTexts()
        Dim f As frmMain = TerrapeneHost.Start()
        ' The form the host started is the one TerrapeneFormsClass records as MainForm.
        Assert.Same(f, TerrapeneFormsClass.MainForm)
        Assert.NotNull(liStandards)
        Assert.Equal("Terrapene Process Management Suite", f.Text)
        ' The texts keep the & access-key markers from the English pack.
        Assert.Equal("&System|E&xit|&Tools|&Help", f.mnuSystem.Text & "|" & f.mnuSystemExit.Text & "|" & f.mnuTools.Text & "|" & f.mnuHelp.Text)
        ' one language pack: no language menu
        Assert.False(f.mnuLanguage.Visible)

        ' A second language whose pack is missing: choosing it keeps the English texts, the
        ' registry's choice and the movie's menu variable.
        Dim packs As String = IO.Path.Combine(IO.Path.GetTempPath(), "TerrapeneMissingPack") & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(packs)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "System", "LanguagePacks", "eng.us.xml"), packs & "eng.us.xml", True)
        ' The folder holds the English pack and a config that lists a second language whose pack
        ' file is not there.
        IO.File.WriteAllText(packs & "app.cnfg.xml", "<languages default=""eng"" defaultCountry=""us""><language id=""eng"" country=""us"" name=""English"" pack=""eng.us.xml""/><language id=""fra"" country=""fr"" name=""Francais"" pack=""fra.fr.xml""/></languages>")
        ' The shared engine and the registry choice are saved so that Finally can put them back
        ' for later tests.
        Dim engine As clsLanguageClient = liLanguageEngine
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(globalHKCUKey)
        Dim saved As Object = key.GetValue("LanguageID")
        Try
            ' Setting eng beforehand lets the check below show that the choice was not
            ' overwritten.
            key.SetValue("LanguageID", "eng")
            TerrapeneHost.OnUI(Sub()
                                   f.sf.SetVariable("FSMENU", "")
                                   liLanguageEngine = New clsLanguageClient(True)
                                   liLanguageEngine.SetUpEngineInterface(packs)
                                   ' BuildLanguageMenu is private, so reflection calls it to
                                   ' rebuild the menu from the two-language engine. Item 1 is the
                                   ' second entry.
                                   f.GetType().GetMethod("BuildLanguageMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                                   f.mnuLanguage.MenuItems(1).PerformClick()
                               End Sub)
            Assert.Equal("Terrapene Process Management Suite", liLanguageEngine.GetListItem(clsLanguageClient.Terrapene_Title))
            Assert.Equal("&Help", f.mnuHelp.Text)
            Assert.Equal("eng", key.GetValue("LanguageID"))
            Assert.Equal("", f.sf.GetVariable("FSMENU"))
        Finally
            ' Restores the one-pack state that the first assertions expect: the old engine and an
            ' empty, hidden language menu.
            TerrapeneHost.OnUI(Sub()
                                   liLanguageEngine = engine
                                   f.mnuLanguage.MenuItems.Clear()
                                   f.mnuLanguage.Visible = False
                               End Sub)
            If saved Is Nothing Then key.DeleteValue("LanguageID", False) Else key.SetValue("LanguageID", saved)
        End Try
    End Sub
End Class
