''' <summary>Starts the updater's main form the way General.Main does, with the English pack beside the tests.</summary>
Module Updater
    Function Start(Optional ByVal remote As Boolean = False) As frmMain
        General.bRemote = remote
        clsLanguageInterface.CurrentLanguageID = "eng"
        clsLanguageInterface.CurrentCountryID = "us"
        Assert.True(clsLanguageInterface.SetUpEngineInterface())
        General.mFrmMain = New frmMain
        General.mFrmMain.Show()
        Return General.mFrmMain
    End Function
End Module
