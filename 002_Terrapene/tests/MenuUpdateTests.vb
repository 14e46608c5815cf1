''' <summary>
''' MENUUPDATE from the movie (args IsOnline|screenMode|numProcessesSelected|turtleBoxSelected|
''' projectAdminLevel|processAdminLevel|IsInSnapshot|ProcessesInBuffer|inProject|
''' canEditProcessProperties|canEditProcessPermissions) sets the menus by MenuUpdate's rules.
''' </summary>
Public Class MenuUpdateTests
    <Fact>
    Public Sub OfflineTheProjectAdminLevelDoesNotRestrictOnlineItDecides()
        Dim f As frmMain = TerrapeneHost.Start()
        ' Only eight of the eleven fields are sent. Offline, project admin level 3 leaves editing
        ' enabled.
        TerrapeneHost.Command("MENUUPDATE", "0|3|0|0|3|3|0|0")
        Assert.False(globalIsOnline)
        Assert.True(f.mnuEditMoveProcesses.Enabled And f.mnuProjectProperties.Enabled And f.mnuPackageImport.Enabled And f.mnuSystemConnectToServer.Enabled)
        Assert.False(f.mnuProjectPermissions.Enabled Or f.mnuSystemDisconnectFromServer.Enabled Or f.mnuToolsChangePassword.Enabled)

        ' The ninth field, inProject, is 1. Online, the same level 3 now disables editing and
        ' server administration.
        TerrapeneHost.Command("MENUUPDATE", "1|3|0|0|3|3|0|0|1")
        Assert.True(globalIsOnline)
        Assert.False(f.mnuEditMoveProcesses.Enabled Or f.mnuProjectProperties.Enabled Or f.mnuPackageImport.Enabled Or f.mnuToolsServerAdministration.Enabled)
        Assert.True(f.mnuToolsChangePassword.Enabled And f.mnuSystemDisconnectFromServer.Enabled)

        ' The fields also accept true and false as words. Levels of 1 enable the admin items.
        TerrapeneHost.Command("MENUUPDATE", "true|3|0|0|1|1|false|false|true")
        Assert.True(f.mnuEditMoveProcesses.Enabled And f.mnuProjectPermissions.Enabled And f.mnuToolsServerAdministration.Enabled)
    End Sub

    <Fact>
    Public Sub InASnapshotNothingIsEditedButTheSnapshotViewerStays()
        Dim f As frmMain = TerrapeneHost.Start()
        ' IsInSnapshot is 1; everything else matches the online case.
        TerrapeneHost.Command("MENUUPDATE", "1|3|0|0|3|3|1|0")
        Assert.False(f.mnuEditMoveProcesses.Enabled Or f.mnuProcessNewProcess.Enabled Or f.mnuSnapshotCreate.Enabled Or f.mnuEditRemoveProcesses.Enabled)
        ' "= False" inside the And makes export being disabled part of the same check.
        Assert.True(f.mnuToolsSnapshots.Enabled And f.mnuSnapshotViewer.Enabled And f.mnuEditExportProcesses.Enabled = False)
    End Sub

    <Fact>
    Public Sub LastMenuUpdateAppliesTheLastStateAgain()
        Dim f As frmMain = TerrapeneHost.Start()
        TerrapeneHost.Command("MENUUPDATE", "0|0|0|0|0|0|0|0")
        ' The menu is changed directly on the UI thread, so LASTMENUUPDATE has something to undo.
        TerrapeneHost.OnUI(Sub() f.mnuEdit.Enabled = True)
        TerrapeneHost.Command("LASTMENUUPDATE")
        Assert.False(f.mnuEdit.Enabled)
    End Sub
End Class
