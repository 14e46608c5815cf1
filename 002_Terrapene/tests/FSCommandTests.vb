Imports Microsoft.Win32

Public Class FSCommandTests
    ''' <summary>GETREGSETTING answers in FSReturnValue from the program's machine key; GETAPPSETTINGS hands ConfigData over as app&lt;Key&gt;.</summary>
    <Fact>
    Public Sub GetRegSettingAndGetAppSettingsAnswerTheMovie()
        Dim f As frmMain = TerrapeneHost.Start()
        Registry.LocalMachine.CreateSubKey(globalHKLMKey).SetValue("DataFolder", "/srv/terrapene")
        Assert.Equal("/srv/terrapene", TerrapeneHost.Command("GETREGSETTING", "DataFolder"))
        Assert.Equal("", TerrapeneHost.Command("GETREGSETTING", "NoSuchSetting"))

        TerrapeneHost.Command("GETAPPSETTINGS")
        Assert.Equal(CStr(ConfigData.Items(0)), f.sf.GetVariable("app" & CStr(ConfigData.Keys(0))))
    End Sub
End Class
