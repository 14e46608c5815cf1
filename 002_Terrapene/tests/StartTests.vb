Imports Microsoft.Win32

Public Class StartTests
    ''' <summary>The language the user chose last (HKCU LanguageID/CountryID), else English; the settings file fills ConfigData.</summary>
    <Fact>
    Public Sub SetConfigurationDataTakesTheUsersLanguageAndTheSettingsFile()
        initClientGlobals()
        Dim existed As Boolean = Registry.CurrentUser.OpenSubKey(globalHKCUKey) IsNot Nothing
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(globalHKCUKey)
        Dim savedLanguage As Object = key.GetValue("LanguageID"), savedCountry As Object = key.GetValue("CountryID")
        Try
            key.DeleteValue("LanguageID", False)
            key.DeleteValue("CountryID", False)
            ConfigData = CreateObject("Scripting.Dictionary")
            SetConfigurationData()
            Assert.Equal("eng|us", globalCurrentLanguageID & "|" & globalCurrentCountryID)
            Assert.Contains("ServerURL", ConfigData.Keys)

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
        Assert.Same(f, TerrapeneFormsClass.MainForm)
        Assert.NotNull(liStandards)
        Assert.Equal("Terrapene Process Management Suite", f.Text)
        Assert.Equal("&System|E&xit|&Tools|&Help", f.mnuSystem.Text & "|" & f.mnuSystemExit.Text & "|" & f.mnuTools.Text & "|" & f.mnuHelp.Text)
        ' one language pack: no language menu
        Assert.False(f.mnuLanguage.Visible)
    End Sub
End Class
