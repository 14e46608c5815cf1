Namespace Terrapene
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.sf = New AxShockwaveFlashObjects.AxShockwaveFlash
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuSystem = New System.Windows.Forms.MenuItem
        Me.mnuSystemConnectToServer = New System.Windows.Forms.MenuItem
        Me.mnuSystemDisconnectFromServer = New System.Windows.Forms.MenuItem
        Me.mnuSystemSep4 = New System.Windows.Forms.MenuItem
        Me.mnuSystemSwitchProject = New System.Windows.Forms.MenuItem
        Me.mnuSystemSep3 = New System.Windows.Forms.MenuItem
        Me.mnuSystemExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuEditMoveProcesses = New System.Windows.Forms.MenuItem
        Me.mnuEditDuplicateProcesses = New System.Windows.Forms.MenuItem
        Me.mnuEditSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuEditImportProcesses = New System.Windows.Forms.MenuItem
        Me.mnuEditExportProcesses = New System.Windows.Forms.MenuItem
        Me.mnuEditSeparator3 = New System.Windows.Forms.MenuItem
        Me.mnuEditRemoveProcesses = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuViewCoreProcesses = New System.Windows.Forms.MenuItem
        Me.mnuViewManagementProcesses = New System.Windows.Forms.MenuItem
        Me.mnuViewSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuViewProcessMap = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleView = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleBoxes = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleBoxesInput = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleBoxesOutput = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleBoxesWhat = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleBoxesWho = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleBoxesHow = New System.Windows.Forms.MenuItem
        Me.mnuViewTurtleBoxesMeasure = New System.Windows.Forms.MenuItem
        Me.mnuViewSupportProcesses = New System.Windows.Forms.MenuItem
        Me.mnuViewSeparator2 = New System.Windows.Forms.MenuItem
        Me.mnuViewToggleConnectionsView = New System.Windows.Forms.MenuItem
        Me.mnuProject = New System.Windows.Forms.MenuItem
        Me.mnuProjectProperties = New System.Windows.Forms.MenuItem
        Me.mnuProjectPermissions = New System.Windows.Forms.MenuItem
        Me.mnuProjectSep1 = New System.Windows.Forms.MenuItem
        Me.mnuProjectSwitch = New System.Windows.Forms.MenuItem
        Me.mnuProcess = New System.Windows.Forms.MenuItem
        Me.mnuProcessNewProcess = New System.Windows.Forms.MenuItem
        Me.mnuProcessSep0 = New System.Windows.Forms.MenuItem
        Me.mnuProcessProperties = New System.Windows.Forms.MenuItem
        Me.mnuProcessPermissions = New System.Windows.Forms.MenuItem
        Me.mnuTools = New System.Windows.Forms.MenuItem
        Me.mnuToolsPackages = New System.Windows.Forms.MenuItem
        Me.mnuPackageCreate = New System.Windows.Forms.MenuItem
        Me.mnuPackageImport = New System.Windows.Forms.MenuItem
        Me.mnuToolsSnapshots = New System.Windows.Forms.MenuItem
        Me.mnuSnapshotCreate = New System.Windows.Forms.MenuItem
        Me.mnuSnapshotViewer = New System.Windows.Forms.MenuItem
        Me.mnuToolsReports = New System.Windows.Forms.MenuItem
        Me.mnuToolsReportsProcess = New System.Windows.Forms.MenuItem
        Me.mnuToolsReportsClauseUsage = New System.Windows.Forms.MenuItem
        Me.mnuToolsSeparator5 = New System.Windows.Forms.MenuItem
        Me.mnuToolsMessageViewer = New System.Windows.Forms.MenuItem
        Me.mnuToolsStandardsLookup = New System.Windows.Forms.MenuItem
        Me.mnuToolsRemoveBrokenProcessLinks = New System.Windows.Forms.MenuItem
        Me.mnuToolsSeparator6 = New System.Windows.Forms.MenuItem
        Me.mnuToolsChangePassword = New System.Windows.Forms.MenuItem
        Me.mnuToolsServerAdministration = New System.Windows.Forms.MenuItem
        Me.mnuLanguage = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpPAM = New System.Windows.Forms.MenuItem
        Me.mnuHelpGuide = New System.Windows.Forms.MenuItem
        Me.mnuHelpManual = New System.Windows.Forms.MenuItem
        Me.mnuHelpResources = New System.Windows.Forms.MenuItem
        Me.mnuHelpAdditional = New System.Windows.Forms.MenuItem
        Me.mnuHelpSep3 = New System.Windows.Forms.MenuItem
        Me.mnuHelpTerrapeneWebsite = New System.Windows.Forms.MenuItem
        Me.mnuHelpQuaneLioWebsite = New System.Windows.Forms.MenuItem
        Me.mnuHelpSeparator7 = New System.Windows.Forms.MenuItem
        Me.mnuHelpUpdates = New System.Windows.Forms.MenuItem
        Me.mnuHelpSep2 = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        CType(Me.sf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sf
        '
        Me.sf.AccessibleDescription = resources.GetString("sf.AccessibleDescription")
        Me.sf.AccessibleName = resources.GetString("sf.AccessibleName")
        Me.sf.Anchor = CType(resources.GetObject("sf.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.sf.BackgroundImage = CType(resources.GetObject("sf.BackgroundImage"), System.Drawing.Image)
        Me.sf.Dock = CType(resources.GetObject("sf.Dock"), System.Windows.Forms.DockStyle)
        Me.sf.Enabled = CType(resources.GetObject("sf.Enabled"), Boolean)
        Me.sf.Font = CType(resources.GetObject("sf.Font"), System.Drawing.Font)
        Me.sf.ImeMode = CType(resources.GetObject("sf.ImeMode"), System.Windows.Forms.ImeMode)
        Me.sf.Location = CType(resources.GetObject("sf.Location"), System.Drawing.Point)
        Me.sf.Name = "sf"
        Me.sf.OcxState = CType(resources.GetObject("sf.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sf.RightToLeft = CType(resources.GetObject("sf.RightToLeft"), Boolean)
        Me.sf.Size = CType(resources.GetObject("sf.Size"), System.Drawing.Size)
        Me.sf.TabIndex = CType(resources.GetObject("sf.TabIndex"), Integer)
        Me.sf.Text = resources.GetString("sf.Text")
        Me.ToolTip1.SetToolTip(Me.sf, resources.GetString("sf.ToolTip"))
        Me.sf.Visible = CType(resources.GetObject("sf.Visible"), Boolean)
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSystem, Me.mnuEdit, Me.mnuView, Me.mnuProject, Me.mnuProcess, Me.mnuTools, Me.mnuLanguage, Me.mnuHelp})
        Me.MainMenu1.RightToLeft = CType(resources.GetObject("MainMenu1.RightToLeft"), System.Windows.Forms.RightToLeft)
        '
        'mnuSystem
        '
        Me.mnuSystem.Enabled = CType(resources.GetObject("mnuSystem.Enabled"), Boolean)
        Me.mnuSystem.Index = 0
        Me.mnuSystem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSystemConnectToServer, Me.mnuSystemDisconnectFromServer, Me.mnuSystemSep4, Me.mnuSystemSwitchProject, Me.mnuSystemSep3, Me.mnuSystemExit})
        Me.mnuSystem.Shortcut = CType(resources.GetObject("mnuSystem.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSystem.ShowShortcut = CType(resources.GetObject("mnuSystem.ShowShortcut"), Boolean)
        Me.mnuSystem.Text = resources.GetString("mnuSystem.Text")
        Me.mnuSystem.Visible = CType(resources.GetObject("mnuSystem.Visible"), Boolean)
        '
        'mnuSystemConnectToServer
        '
        Me.mnuSystemConnectToServer.Enabled = CType(resources.GetObject("mnuSystemConnectToServer.Enabled"), Boolean)
        Me.mnuSystemConnectToServer.Index = 0
        Me.mnuSystemConnectToServer.Shortcut = CType(resources.GetObject("mnuSystemConnectToServer.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSystemConnectToServer.ShowShortcut = CType(resources.GetObject("mnuSystemConnectToServer.ShowShortcut"), Boolean)
        Me.mnuSystemConnectToServer.Text = resources.GetString("mnuSystemConnectToServer.Text")
        Me.mnuSystemConnectToServer.Visible = CType(resources.GetObject("mnuSystemConnectToServer.Visible"), Boolean)
        '
        'mnuSystemDisconnectFromServer
        '
        Me.mnuSystemDisconnectFromServer.Enabled = CType(resources.GetObject("mnuSystemDisconnectFromServer.Enabled"), Boolean)
        Me.mnuSystemDisconnectFromServer.Index = 1
        Me.mnuSystemDisconnectFromServer.Shortcut = CType(resources.GetObject("mnuSystemDisconnectFromServer.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSystemDisconnectFromServer.ShowShortcut = CType(resources.GetObject("mnuSystemDisconnectFromServer.ShowShortcut"), Boolean)
        Me.mnuSystemDisconnectFromServer.Text = resources.GetString("mnuSystemDisconnectFromServer.Text")
        Me.mnuSystemDisconnectFromServer.Visible = CType(resources.GetObject("mnuSystemDisconnectFromServer.Visible"), Boolean)
        '
        'mnuSystemSep4
        '
        Me.mnuSystemSep4.Enabled = CType(resources.GetObject("mnuSystemSep4.Enabled"), Boolean)
        Me.mnuSystemSep4.Index = 2
        Me.mnuSystemSep4.Shortcut = CType(resources.GetObject("mnuSystemSep4.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSystemSep4.ShowShortcut = CType(resources.GetObject("mnuSystemSep4.ShowShortcut"), Boolean)
        Me.mnuSystemSep4.Text = resources.GetString("mnuSystemSep4.Text")
        Me.mnuSystemSep4.Visible = CType(resources.GetObject("mnuSystemSep4.Visible"), Boolean)
        '
        'mnuSystemSwitchProject
        '
        Me.mnuSystemSwitchProject.Enabled = CType(resources.GetObject("mnuSystemSwitchProject.Enabled"), Boolean)
        Me.mnuSystemSwitchProject.Index = 3
        Me.mnuSystemSwitchProject.Shortcut = CType(resources.GetObject("mnuSystemSwitchProject.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSystemSwitchProject.ShowShortcut = CType(resources.GetObject("mnuSystemSwitchProject.ShowShortcut"), Boolean)
        Me.mnuSystemSwitchProject.Text = resources.GetString("mnuSystemSwitchProject.Text")
        Me.mnuSystemSwitchProject.Visible = CType(resources.GetObject("mnuSystemSwitchProject.Visible"), Boolean)
        '
        'mnuSystemSep3
        '
        Me.mnuSystemSep3.Enabled = CType(resources.GetObject("mnuSystemSep3.Enabled"), Boolean)
        Me.mnuSystemSep3.Index = 4
        Me.mnuSystemSep3.Shortcut = CType(resources.GetObject("mnuSystemSep3.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSystemSep3.ShowShortcut = CType(resources.GetObject("mnuSystemSep3.ShowShortcut"), Boolean)
        Me.mnuSystemSep3.Text = resources.GetString("mnuSystemSep3.Text")
        Me.mnuSystemSep3.Visible = CType(resources.GetObject("mnuSystemSep3.Visible"), Boolean)
        '
        'mnuSystemExit
        '
        Me.mnuSystemExit.Enabled = CType(resources.GetObject("mnuSystemExit.Enabled"), Boolean)
        Me.mnuSystemExit.Index = 5
        Me.mnuSystemExit.Shortcut = CType(resources.GetObject("mnuSystemExit.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSystemExit.ShowShortcut = CType(resources.GetObject("mnuSystemExit.ShowShortcut"), Boolean)
        Me.mnuSystemExit.Text = resources.GetString("mnuSystemExit.Text")
        Me.mnuSystemExit.Visible = CType(resources.GetObject("mnuSystemExit.Visible"), Boolean)
        '
        'mnuEdit
        '
        Me.mnuEdit.Enabled = CType(resources.GetObject("mnuEdit.Enabled"), Boolean)
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditMoveProcesses, Me.mnuEditDuplicateProcesses, Me.mnuEditSeparator1, Me.mnuEditImportProcesses, Me.mnuEditExportProcesses, Me.mnuEditSeparator3, Me.mnuEditRemoveProcesses})
        Me.mnuEdit.Shortcut = CType(resources.GetObject("mnuEdit.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEdit.ShowShortcut = CType(resources.GetObject("mnuEdit.ShowShortcut"), Boolean)
        Me.mnuEdit.Text = resources.GetString("mnuEdit.Text")
        Me.mnuEdit.Visible = CType(resources.GetObject("mnuEdit.Visible"), Boolean)
        '
        'mnuEditMoveProcesses
        '
        Me.mnuEditMoveProcesses.Enabled = CType(resources.GetObject("mnuEditMoveProcesses.Enabled"), Boolean)
        Me.mnuEditMoveProcesses.Index = 0
        Me.mnuEditMoveProcesses.Shortcut = CType(resources.GetObject("mnuEditMoveProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditMoveProcesses.ShowShortcut = CType(resources.GetObject("mnuEditMoveProcesses.ShowShortcut"), Boolean)
        Me.mnuEditMoveProcesses.Text = resources.GetString("mnuEditMoveProcesses.Text")
        Me.mnuEditMoveProcesses.Visible = CType(resources.GetObject("mnuEditMoveProcesses.Visible"), Boolean)
        '
        'mnuEditDuplicateProcesses
        '
        Me.mnuEditDuplicateProcesses.Enabled = CType(resources.GetObject("mnuEditDuplicateProcesses.Enabled"), Boolean)
        Me.mnuEditDuplicateProcesses.Index = 1
        Me.mnuEditDuplicateProcesses.Shortcut = CType(resources.GetObject("mnuEditDuplicateProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditDuplicateProcesses.ShowShortcut = CType(resources.GetObject("mnuEditDuplicateProcesses.ShowShortcut"), Boolean)
        Me.mnuEditDuplicateProcesses.Text = resources.GetString("mnuEditDuplicateProcesses.Text")
        Me.mnuEditDuplicateProcesses.Visible = CType(resources.GetObject("mnuEditDuplicateProcesses.Visible"), Boolean)
        '
        'mnuEditSeparator1
        '
        Me.mnuEditSeparator1.Enabled = CType(resources.GetObject("mnuEditSeparator1.Enabled"), Boolean)
        Me.mnuEditSeparator1.Index = 2
        Me.mnuEditSeparator1.Shortcut = CType(resources.GetObject("mnuEditSeparator1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditSeparator1.ShowShortcut = CType(resources.GetObject("mnuEditSeparator1.ShowShortcut"), Boolean)
        Me.mnuEditSeparator1.Text = resources.GetString("mnuEditSeparator1.Text")
        Me.mnuEditSeparator1.Visible = CType(resources.GetObject("mnuEditSeparator1.Visible"), Boolean)
        '
        'mnuEditImportProcesses
        '
        Me.mnuEditImportProcesses.Enabled = CType(resources.GetObject("mnuEditImportProcesses.Enabled"), Boolean)
        Me.mnuEditImportProcesses.Index = 3
        Me.mnuEditImportProcesses.Shortcut = CType(resources.GetObject("mnuEditImportProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditImportProcesses.ShowShortcut = CType(resources.GetObject("mnuEditImportProcesses.ShowShortcut"), Boolean)
        Me.mnuEditImportProcesses.Text = resources.GetString("mnuEditImportProcesses.Text")
        Me.mnuEditImportProcesses.Visible = CType(resources.GetObject("mnuEditImportProcesses.Visible"), Boolean)
        '
        'mnuEditExportProcesses
        '
        Me.mnuEditExportProcesses.Enabled = CType(resources.GetObject("mnuEditExportProcesses.Enabled"), Boolean)
        Me.mnuEditExportProcesses.Index = 4
        Me.mnuEditExportProcesses.Shortcut = CType(resources.GetObject("mnuEditExportProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditExportProcesses.ShowShortcut = CType(resources.GetObject("mnuEditExportProcesses.ShowShortcut"), Boolean)
        Me.mnuEditExportProcesses.Text = resources.GetString("mnuEditExportProcesses.Text")
        Me.mnuEditExportProcesses.Visible = CType(resources.GetObject("mnuEditExportProcesses.Visible"), Boolean)
        '
        'mnuEditSeparator3
        '
        Me.mnuEditSeparator3.Enabled = CType(resources.GetObject("mnuEditSeparator3.Enabled"), Boolean)
        Me.mnuEditSeparator3.Index = 5
        Me.mnuEditSeparator3.Shortcut = CType(resources.GetObject("mnuEditSeparator3.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditSeparator3.ShowShortcut = CType(resources.GetObject("mnuEditSeparator3.ShowShortcut"), Boolean)
        Me.mnuEditSeparator3.Text = resources.GetString("mnuEditSeparator3.Text")
        Me.mnuEditSeparator3.Visible = CType(resources.GetObject("mnuEditSeparator3.Visible"), Boolean)
        '
        'mnuEditRemoveProcesses
        '
        Me.mnuEditRemoveProcesses.Enabled = CType(resources.GetObject("mnuEditRemoveProcesses.Enabled"), Boolean)
        Me.mnuEditRemoveProcesses.Index = 6
        Me.mnuEditRemoveProcesses.Shortcut = CType(resources.GetObject("mnuEditRemoveProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditRemoveProcesses.ShowShortcut = CType(resources.GetObject("mnuEditRemoveProcesses.ShowShortcut"), Boolean)
        Me.mnuEditRemoveProcesses.Text = resources.GetString("mnuEditRemoveProcesses.Text")
        Me.mnuEditRemoveProcesses.Visible = CType(resources.GetObject("mnuEditRemoveProcesses.Visible"), Boolean)
        '
        'mnuView
        '
        Me.mnuView.Enabled = CType(resources.GetObject("mnuView.Enabled"), Boolean)
        Me.mnuView.Index = 2
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewCoreProcesses, Me.mnuViewManagementProcesses, Me.mnuViewSeparator1, Me.mnuViewProcessMap, Me.mnuViewTurtleView, Me.mnuViewTurtleBoxes, Me.mnuViewSupportProcesses, Me.mnuViewSeparator2, Me.mnuViewToggleConnectionsView})
        Me.mnuView.Shortcut = CType(resources.GetObject("mnuView.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuView.ShowShortcut = CType(resources.GetObject("mnuView.ShowShortcut"), Boolean)
        Me.mnuView.Text = resources.GetString("mnuView.Text")
        Me.mnuView.Visible = CType(resources.GetObject("mnuView.Visible"), Boolean)
        '
        'mnuViewCoreProcesses
        '
        Me.mnuViewCoreProcesses.Enabled = CType(resources.GetObject("mnuViewCoreProcesses.Enabled"), Boolean)
        Me.mnuViewCoreProcesses.Index = 0
        Me.mnuViewCoreProcesses.Shortcut = CType(resources.GetObject("mnuViewCoreProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewCoreProcesses.ShowShortcut = CType(resources.GetObject("mnuViewCoreProcesses.ShowShortcut"), Boolean)
        Me.mnuViewCoreProcesses.Text = resources.GetString("mnuViewCoreProcesses.Text")
        Me.mnuViewCoreProcesses.Visible = CType(resources.GetObject("mnuViewCoreProcesses.Visible"), Boolean)
        '
        'mnuViewManagementProcesses
        '
        Me.mnuViewManagementProcesses.Enabled = CType(resources.GetObject("mnuViewManagementProcesses.Enabled"), Boolean)
        Me.mnuViewManagementProcesses.Index = 1
        Me.mnuViewManagementProcesses.Shortcut = CType(resources.GetObject("mnuViewManagementProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewManagementProcesses.ShowShortcut = CType(resources.GetObject("mnuViewManagementProcesses.ShowShortcut"), Boolean)
        Me.mnuViewManagementProcesses.Text = resources.GetString("mnuViewManagementProcesses.Text")
        Me.mnuViewManagementProcesses.Visible = CType(resources.GetObject("mnuViewManagementProcesses.Visible"), Boolean)
        '
        'mnuViewSeparator1
        '
        Me.mnuViewSeparator1.Enabled = CType(resources.GetObject("mnuViewSeparator1.Enabled"), Boolean)
        Me.mnuViewSeparator1.Index = 2
        Me.mnuViewSeparator1.Shortcut = CType(resources.GetObject("mnuViewSeparator1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewSeparator1.ShowShortcut = CType(resources.GetObject("mnuViewSeparator1.ShowShortcut"), Boolean)
        Me.mnuViewSeparator1.Text = resources.GetString("mnuViewSeparator1.Text")
        Me.mnuViewSeparator1.Visible = CType(resources.GetObject("mnuViewSeparator1.Visible"), Boolean)
        '
        'mnuViewProcessMap
        '
        Me.mnuViewProcessMap.Enabled = CType(resources.GetObject("mnuViewProcessMap.Enabled"), Boolean)
        Me.mnuViewProcessMap.Index = 3
        Me.mnuViewProcessMap.Shortcut = CType(resources.GetObject("mnuViewProcessMap.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewProcessMap.ShowShortcut = CType(resources.GetObject("mnuViewProcessMap.ShowShortcut"), Boolean)
        Me.mnuViewProcessMap.Text = resources.GetString("mnuViewProcessMap.Text")
        Me.mnuViewProcessMap.Visible = CType(resources.GetObject("mnuViewProcessMap.Visible"), Boolean)
        '
        'mnuViewTurtleView
        '
        Me.mnuViewTurtleView.Enabled = CType(resources.GetObject("mnuViewTurtleView.Enabled"), Boolean)
        Me.mnuViewTurtleView.Index = 4
        Me.mnuViewTurtleView.Shortcut = CType(resources.GetObject("mnuViewTurtleView.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleView.ShowShortcut = CType(resources.GetObject("mnuViewTurtleView.ShowShortcut"), Boolean)
        Me.mnuViewTurtleView.Text = resources.GetString("mnuViewTurtleView.Text")
        Me.mnuViewTurtleView.Visible = CType(resources.GetObject("mnuViewTurtleView.Visible"), Boolean)
        '
        'mnuViewTurtleBoxes
        '
        Me.mnuViewTurtleBoxes.Enabled = CType(resources.GetObject("mnuViewTurtleBoxes.Enabled"), Boolean)
        Me.mnuViewTurtleBoxes.Index = 5
        Me.mnuViewTurtleBoxes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewTurtleBoxesInput, Me.mnuViewTurtleBoxesOutput, Me.mnuViewTurtleBoxesWhat, Me.mnuViewTurtleBoxesWho, Me.mnuViewTurtleBoxesHow, Me.mnuViewTurtleBoxesMeasure})
        Me.mnuViewTurtleBoxes.Shortcut = CType(resources.GetObject("mnuViewTurtleBoxes.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleBoxes.ShowShortcut = CType(resources.GetObject("mnuViewTurtleBoxes.ShowShortcut"), Boolean)
        Me.mnuViewTurtleBoxes.Text = resources.GetString("mnuViewTurtleBoxes.Text")
        Me.mnuViewTurtleBoxes.Visible = CType(resources.GetObject("mnuViewTurtleBoxes.Visible"), Boolean)
        '
        'mnuViewTurtleBoxesInput
        '
        Me.mnuViewTurtleBoxesInput.Enabled = CType(resources.GetObject("mnuViewTurtleBoxesInput.Enabled"), Boolean)
        Me.mnuViewTurtleBoxesInput.Index = 0
        Me.mnuViewTurtleBoxesInput.Shortcut = CType(resources.GetObject("mnuViewTurtleBoxesInput.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleBoxesInput.ShowShortcut = CType(resources.GetObject("mnuViewTurtleBoxesInput.ShowShortcut"), Boolean)
        Me.mnuViewTurtleBoxesInput.Text = resources.GetString("mnuViewTurtleBoxesInput.Text")
        Me.mnuViewTurtleBoxesInput.Visible = CType(resources.GetObject("mnuViewTurtleBoxesInput.Visible"), Boolean)
        '
        'mnuViewTurtleBoxesOutput
        '
        Me.mnuViewTurtleBoxesOutput.Enabled = CType(resources.GetObject("mnuViewTurtleBoxesOutput.Enabled"), Boolean)
        Me.mnuViewTurtleBoxesOutput.Index = 1
        Me.mnuViewTurtleBoxesOutput.Shortcut = CType(resources.GetObject("mnuViewTurtleBoxesOutput.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleBoxesOutput.ShowShortcut = CType(resources.GetObject("mnuViewTurtleBoxesOutput.ShowShortcut"), Boolean)
        Me.mnuViewTurtleBoxesOutput.Text = resources.GetString("mnuViewTurtleBoxesOutput.Text")
        Me.mnuViewTurtleBoxesOutput.Visible = CType(resources.GetObject("mnuViewTurtleBoxesOutput.Visible"), Boolean)
        '
        'mnuViewTurtleBoxesWhat
        '
        Me.mnuViewTurtleBoxesWhat.Enabled = CType(resources.GetObject("mnuViewTurtleBoxesWhat.Enabled"), Boolean)
        Me.mnuViewTurtleBoxesWhat.Index = 2
        Me.mnuViewTurtleBoxesWhat.Shortcut = CType(resources.GetObject("mnuViewTurtleBoxesWhat.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleBoxesWhat.ShowShortcut = CType(resources.GetObject("mnuViewTurtleBoxesWhat.ShowShortcut"), Boolean)
        Me.mnuViewTurtleBoxesWhat.Text = resources.GetString("mnuViewTurtleBoxesWhat.Text")
        Me.mnuViewTurtleBoxesWhat.Visible = CType(resources.GetObject("mnuViewTurtleBoxesWhat.Visible"), Boolean)
        '
        'mnuViewTurtleBoxesWho
        '
        Me.mnuViewTurtleBoxesWho.Enabled = CType(resources.GetObject("mnuViewTurtleBoxesWho.Enabled"), Boolean)
        Me.mnuViewTurtleBoxesWho.Index = 3
        Me.mnuViewTurtleBoxesWho.Shortcut = CType(resources.GetObject("mnuViewTurtleBoxesWho.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleBoxesWho.ShowShortcut = CType(resources.GetObject("mnuViewTurtleBoxesWho.ShowShortcut"), Boolean)
        Me.mnuViewTurtleBoxesWho.Text = resources.GetString("mnuViewTurtleBoxesWho.Text")
        Me.mnuViewTurtleBoxesWho.Visible = CType(resources.GetObject("mnuViewTurtleBoxesWho.Visible"), Boolean)
        '
        'mnuViewTurtleBoxesHow
        '
        Me.mnuViewTurtleBoxesHow.Enabled = CType(resources.GetObject("mnuViewTurtleBoxesHow.Enabled"), Boolean)
        Me.mnuViewTurtleBoxesHow.Index = 4
        Me.mnuViewTurtleBoxesHow.Shortcut = CType(resources.GetObject("mnuViewTurtleBoxesHow.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleBoxesHow.ShowShortcut = CType(resources.GetObject("mnuViewTurtleBoxesHow.ShowShortcut"), Boolean)
        Me.mnuViewTurtleBoxesHow.Text = resources.GetString("mnuViewTurtleBoxesHow.Text")
        Me.mnuViewTurtleBoxesHow.Visible = CType(resources.GetObject("mnuViewTurtleBoxesHow.Visible"), Boolean)
        '
        'mnuViewTurtleBoxesMeasure
        '
        Me.mnuViewTurtleBoxesMeasure.Enabled = CType(resources.GetObject("mnuViewTurtleBoxesMeasure.Enabled"), Boolean)
        Me.mnuViewTurtleBoxesMeasure.Index = 5
        Me.mnuViewTurtleBoxesMeasure.Shortcut = CType(resources.GetObject("mnuViewTurtleBoxesMeasure.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewTurtleBoxesMeasure.ShowShortcut = CType(resources.GetObject("mnuViewTurtleBoxesMeasure.ShowShortcut"), Boolean)
        Me.mnuViewTurtleBoxesMeasure.Text = resources.GetString("mnuViewTurtleBoxesMeasure.Text")
        Me.mnuViewTurtleBoxesMeasure.Visible = CType(resources.GetObject("mnuViewTurtleBoxesMeasure.Visible"), Boolean)
        '
        'mnuViewSupportProcesses
        '
        Me.mnuViewSupportProcesses.Enabled = CType(resources.GetObject("mnuViewSupportProcesses.Enabled"), Boolean)
        Me.mnuViewSupportProcesses.Index = 6
        Me.mnuViewSupportProcesses.Shortcut = CType(resources.GetObject("mnuViewSupportProcesses.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewSupportProcesses.ShowShortcut = CType(resources.GetObject("mnuViewSupportProcesses.ShowShortcut"), Boolean)
        Me.mnuViewSupportProcesses.Text = resources.GetString("mnuViewSupportProcesses.Text")
        Me.mnuViewSupportProcesses.Visible = CType(resources.GetObject("mnuViewSupportProcesses.Visible"), Boolean)
        '
        'mnuViewSeparator2
        '
        Me.mnuViewSeparator2.Enabled = CType(resources.GetObject("mnuViewSeparator2.Enabled"), Boolean)
        Me.mnuViewSeparator2.Index = 7
        Me.mnuViewSeparator2.Shortcut = CType(resources.GetObject("mnuViewSeparator2.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewSeparator2.ShowShortcut = CType(resources.GetObject("mnuViewSeparator2.ShowShortcut"), Boolean)
        Me.mnuViewSeparator2.Text = resources.GetString("mnuViewSeparator2.Text")
        Me.mnuViewSeparator2.Visible = CType(resources.GetObject("mnuViewSeparator2.Visible"), Boolean)
        '
        'mnuViewToggleConnectionsView
        '
        Me.mnuViewToggleConnectionsView.Enabled = CType(resources.GetObject("mnuViewToggleConnectionsView.Enabled"), Boolean)
        Me.mnuViewToggleConnectionsView.Index = 8
        Me.mnuViewToggleConnectionsView.Shortcut = CType(resources.GetObject("mnuViewToggleConnectionsView.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewToggleConnectionsView.ShowShortcut = CType(resources.GetObject("mnuViewToggleConnectionsView.ShowShortcut"), Boolean)
        Me.mnuViewToggleConnectionsView.Text = resources.GetString("mnuViewToggleConnectionsView.Text")
        Me.mnuViewToggleConnectionsView.Visible = CType(resources.GetObject("mnuViewToggleConnectionsView.Visible"), Boolean)
        '
        'mnuProject
        '
        Me.mnuProject.Enabled = CType(resources.GetObject("mnuProject.Enabled"), Boolean)
        Me.mnuProject.Index = 3
        Me.mnuProject.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProjectProperties, Me.mnuProjectPermissions, Me.mnuProjectSep1, Me.mnuProjectSwitch})
        Me.mnuProject.Shortcut = CType(resources.GetObject("mnuProject.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProject.ShowShortcut = CType(resources.GetObject("mnuProject.ShowShortcut"), Boolean)
        Me.mnuProject.Text = resources.GetString("mnuProject.Text")
        Me.mnuProject.Visible = CType(resources.GetObject("mnuProject.Visible"), Boolean)
        '
        'mnuProjectProperties
        '
        Me.mnuProjectProperties.Enabled = CType(resources.GetObject("mnuProjectProperties.Enabled"), Boolean)
        Me.mnuProjectProperties.Index = 0
        Me.mnuProjectProperties.Shortcut = CType(resources.GetObject("mnuProjectProperties.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProjectProperties.ShowShortcut = CType(resources.GetObject("mnuProjectProperties.ShowShortcut"), Boolean)
        Me.mnuProjectProperties.Text = resources.GetString("mnuProjectProperties.Text")
        Me.mnuProjectProperties.Visible = CType(resources.GetObject("mnuProjectProperties.Visible"), Boolean)
        '
        'mnuProjectPermissions
        '
        Me.mnuProjectPermissions.Enabled = CType(resources.GetObject("mnuProjectPermissions.Enabled"), Boolean)
        Me.mnuProjectPermissions.Index = 1
        Me.mnuProjectPermissions.Shortcut = CType(resources.GetObject("mnuProjectPermissions.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProjectPermissions.ShowShortcut = CType(resources.GetObject("mnuProjectPermissions.ShowShortcut"), Boolean)
        Me.mnuProjectPermissions.Text = resources.GetString("mnuProjectPermissions.Text")
        Me.mnuProjectPermissions.Visible = CType(resources.GetObject("mnuProjectPermissions.Visible"), Boolean)
        '
        'mnuProjectSep1
        '
        Me.mnuProjectSep1.Enabled = CType(resources.GetObject("mnuProjectSep1.Enabled"), Boolean)
        Me.mnuProjectSep1.Index = 2
        Me.mnuProjectSep1.Shortcut = CType(resources.GetObject("mnuProjectSep1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProjectSep1.ShowShortcut = CType(resources.GetObject("mnuProjectSep1.ShowShortcut"), Boolean)
        Me.mnuProjectSep1.Text = resources.GetString("mnuProjectSep1.Text")
        Me.mnuProjectSep1.Visible = CType(resources.GetObject("mnuProjectSep1.Visible"), Boolean)
        '
        'mnuProjectSwitch
        '
        Me.mnuProjectSwitch.Enabled = CType(resources.GetObject("mnuProjectSwitch.Enabled"), Boolean)
        Me.mnuProjectSwitch.Index = 3
        Me.mnuProjectSwitch.Shortcut = CType(resources.GetObject("mnuProjectSwitch.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProjectSwitch.ShowShortcut = CType(resources.GetObject("mnuProjectSwitch.ShowShortcut"), Boolean)
        Me.mnuProjectSwitch.Text = resources.GetString("mnuProjectSwitch.Text")
        Me.mnuProjectSwitch.Visible = CType(resources.GetObject("mnuProjectSwitch.Visible"), Boolean)
        '
        'mnuProcess
        '
        Me.mnuProcess.Enabled = CType(resources.GetObject("mnuProcess.Enabled"), Boolean)
        Me.mnuProcess.Index = 4
        Me.mnuProcess.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProcessNewProcess, Me.mnuProcessSep0, Me.mnuProcessProperties, Me.mnuProcessPermissions})
        Me.mnuProcess.Shortcut = CType(resources.GetObject("mnuProcess.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProcess.ShowShortcut = CType(resources.GetObject("mnuProcess.ShowShortcut"), Boolean)
        Me.mnuProcess.Text = resources.GetString("mnuProcess.Text")
        Me.mnuProcess.Visible = CType(resources.GetObject("mnuProcess.Visible"), Boolean)
        '
        'mnuProcessNewProcess
        '
        Me.mnuProcessNewProcess.Enabled = CType(resources.GetObject("mnuProcessNewProcess.Enabled"), Boolean)
        Me.mnuProcessNewProcess.Index = 0
        Me.mnuProcessNewProcess.Shortcut = CType(resources.GetObject("mnuProcessNewProcess.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProcessNewProcess.ShowShortcut = CType(resources.GetObject("mnuProcessNewProcess.ShowShortcut"), Boolean)
        Me.mnuProcessNewProcess.Text = resources.GetString("mnuProcessNewProcess.Text")
        Me.mnuProcessNewProcess.Visible = CType(resources.GetObject("mnuProcessNewProcess.Visible"), Boolean)
        '
        'mnuProcessSep0
        '
        Me.mnuProcessSep0.Enabled = CType(resources.GetObject("mnuProcessSep0.Enabled"), Boolean)
        Me.mnuProcessSep0.Index = 1
        Me.mnuProcessSep0.Shortcut = CType(resources.GetObject("mnuProcessSep0.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProcessSep0.ShowShortcut = CType(resources.GetObject("mnuProcessSep0.ShowShortcut"), Boolean)
        Me.mnuProcessSep0.Text = resources.GetString("mnuProcessSep0.Text")
        Me.mnuProcessSep0.Visible = CType(resources.GetObject("mnuProcessSep0.Visible"), Boolean)
        '
        'mnuProcessProperties
        '
        Me.mnuProcessProperties.Enabled = CType(resources.GetObject("mnuProcessProperties.Enabled"), Boolean)
        Me.mnuProcessProperties.Index = 2
        Me.mnuProcessProperties.Shortcut = CType(resources.GetObject("mnuProcessProperties.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProcessProperties.ShowShortcut = CType(resources.GetObject("mnuProcessProperties.ShowShortcut"), Boolean)
        Me.mnuProcessProperties.Text = resources.GetString("mnuProcessProperties.Text")
        Me.mnuProcessProperties.Visible = CType(resources.GetObject("mnuProcessProperties.Visible"), Boolean)
        '
        'mnuProcessPermissions
        '
        Me.mnuProcessPermissions.Enabled = CType(resources.GetObject("mnuProcessPermissions.Enabled"), Boolean)
        Me.mnuProcessPermissions.Index = 3
        Me.mnuProcessPermissions.Shortcut = CType(resources.GetObject("mnuProcessPermissions.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuProcessPermissions.ShowShortcut = CType(resources.GetObject("mnuProcessPermissions.ShowShortcut"), Boolean)
        Me.mnuProcessPermissions.Text = resources.GetString("mnuProcessPermissions.Text")
        Me.mnuProcessPermissions.Visible = CType(resources.GetObject("mnuProcessPermissions.Visible"), Boolean)
        '
        'mnuTools
        '
        Me.mnuTools.Enabled = CType(resources.GetObject("mnuTools.Enabled"), Boolean)
        Me.mnuTools.Index = 5
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsPackages, Me.mnuToolsSnapshots, Me.mnuToolsReports, Me.mnuToolsSeparator5, Me.mnuToolsMessageViewer, Me.mnuToolsStandardsLookup, Me.mnuToolsRemoveBrokenProcessLinks, Me.mnuToolsSeparator6, Me.mnuToolsChangePassword, Me.mnuToolsServerAdministration})
        Me.mnuTools.Shortcut = CType(resources.GetObject("mnuTools.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuTools.ShowShortcut = CType(resources.GetObject("mnuTools.ShowShortcut"), Boolean)
        Me.mnuTools.Text = resources.GetString("mnuTools.Text")
        Me.mnuTools.Visible = CType(resources.GetObject("mnuTools.Visible"), Boolean)
        '
        'mnuToolsPackages
        '
        Me.mnuToolsPackages.Enabled = CType(resources.GetObject("mnuToolsPackages.Enabled"), Boolean)
        Me.mnuToolsPackages.Index = 0
        Me.mnuToolsPackages.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPackageCreate, Me.mnuPackageImport})
        Me.mnuToolsPackages.Shortcut = CType(resources.GetObject("mnuToolsPackages.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsPackages.ShowShortcut = CType(resources.GetObject("mnuToolsPackages.ShowShortcut"), Boolean)
        Me.mnuToolsPackages.Text = resources.GetString("mnuToolsPackages.Text")
        Me.mnuToolsPackages.Visible = CType(resources.GetObject("mnuToolsPackages.Visible"), Boolean)
        '
        'mnuPackageCreate
        '
        Me.mnuPackageCreate.Enabled = CType(resources.GetObject("mnuPackageCreate.Enabled"), Boolean)
        Me.mnuPackageCreate.Index = 0
        Me.mnuPackageCreate.Shortcut = CType(resources.GetObject("mnuPackageCreate.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuPackageCreate.ShowShortcut = CType(resources.GetObject("mnuPackageCreate.ShowShortcut"), Boolean)
        Me.mnuPackageCreate.Text = resources.GetString("mnuPackageCreate.Text")
        Me.mnuPackageCreate.Visible = CType(resources.GetObject("mnuPackageCreate.Visible"), Boolean)
        '
        'mnuPackageImport
        '
        Me.mnuPackageImport.Enabled = CType(resources.GetObject("mnuPackageImport.Enabled"), Boolean)
        Me.mnuPackageImport.Index = 1
        Me.mnuPackageImport.Shortcut = CType(resources.GetObject("mnuPackageImport.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuPackageImport.ShowShortcut = CType(resources.GetObject("mnuPackageImport.ShowShortcut"), Boolean)
        Me.mnuPackageImport.Text = resources.GetString("mnuPackageImport.Text")
        Me.mnuPackageImport.Visible = CType(resources.GetObject("mnuPackageImport.Visible"), Boolean)
        '
        'mnuToolsSnapshots
        '
        Me.mnuToolsSnapshots.Enabled = CType(resources.GetObject("mnuToolsSnapshots.Enabled"), Boolean)
        Me.mnuToolsSnapshots.Index = 1
        Me.mnuToolsSnapshots.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSnapshotCreate, Me.mnuSnapshotViewer})
        Me.mnuToolsSnapshots.Shortcut = CType(resources.GetObject("mnuToolsSnapshots.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsSnapshots.ShowShortcut = CType(resources.GetObject("mnuToolsSnapshots.ShowShortcut"), Boolean)
        Me.mnuToolsSnapshots.Text = resources.GetString("mnuToolsSnapshots.Text")
        Me.mnuToolsSnapshots.Visible = CType(resources.GetObject("mnuToolsSnapshots.Visible"), Boolean)
        '
        'mnuSnapshotCreate
        '
        Me.mnuSnapshotCreate.Enabled = CType(resources.GetObject("mnuSnapshotCreate.Enabled"), Boolean)
        Me.mnuSnapshotCreate.Index = 0
        Me.mnuSnapshotCreate.Shortcut = CType(resources.GetObject("mnuSnapshotCreate.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSnapshotCreate.ShowShortcut = CType(resources.GetObject("mnuSnapshotCreate.ShowShortcut"), Boolean)
        Me.mnuSnapshotCreate.Text = resources.GetString("mnuSnapshotCreate.Text")
        Me.mnuSnapshotCreate.Visible = CType(resources.GetObject("mnuSnapshotCreate.Visible"), Boolean)
        '
        'mnuSnapshotViewer
        '
        Me.mnuSnapshotViewer.Enabled = CType(resources.GetObject("mnuSnapshotViewer.Enabled"), Boolean)
        Me.mnuSnapshotViewer.Index = 1
        Me.mnuSnapshotViewer.Shortcut = CType(resources.GetObject("mnuSnapshotViewer.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSnapshotViewer.ShowShortcut = CType(resources.GetObject("mnuSnapshotViewer.ShowShortcut"), Boolean)
        Me.mnuSnapshotViewer.Text = resources.GetString("mnuSnapshotViewer.Text")
        Me.mnuSnapshotViewer.Visible = CType(resources.GetObject("mnuSnapshotViewer.Visible"), Boolean)
        '
        'mnuToolsReports
        '
        Me.mnuToolsReports.Enabled = CType(resources.GetObject("mnuToolsReports.Enabled"), Boolean)
        Me.mnuToolsReports.Index = 2
        Me.mnuToolsReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsReportsProcess, Me.mnuToolsReportsClauseUsage})
        Me.mnuToolsReports.Shortcut = CType(resources.GetObject("mnuToolsReports.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsReports.ShowShortcut = CType(resources.GetObject("mnuToolsReports.ShowShortcut"), Boolean)
        Me.mnuToolsReports.Text = resources.GetString("mnuToolsReports.Text")
        Me.mnuToolsReports.Visible = CType(resources.GetObject("mnuToolsReports.Visible"), Boolean)
        '
        'mnuToolsReportsProcess
        '
        Me.mnuToolsReportsProcess.Enabled = CType(resources.GetObject("mnuToolsReportsProcess.Enabled"), Boolean)
        Me.mnuToolsReportsProcess.Index = 0
        Me.mnuToolsReportsProcess.Shortcut = CType(resources.GetObject("mnuToolsReportsProcess.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsReportsProcess.ShowShortcut = CType(resources.GetObject("mnuToolsReportsProcess.ShowShortcut"), Boolean)
        Me.mnuToolsReportsProcess.Text = resources.GetString("mnuToolsReportsProcess.Text")
        Me.mnuToolsReportsProcess.Visible = CType(resources.GetObject("mnuToolsReportsProcess.Visible"), Boolean)
        '
        'mnuToolsReportsClauseUsage
        '
        Me.mnuToolsReportsClauseUsage.Enabled = CType(resources.GetObject("mnuToolsReportsClauseUsage.Enabled"), Boolean)
        Me.mnuToolsReportsClauseUsage.Index = 1
        Me.mnuToolsReportsClauseUsage.Shortcut = CType(resources.GetObject("mnuToolsReportsClauseUsage.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsReportsClauseUsage.ShowShortcut = CType(resources.GetObject("mnuToolsReportsClauseUsage.ShowShortcut"), Boolean)
        Me.mnuToolsReportsClauseUsage.Text = resources.GetString("mnuToolsReportsClauseUsage.Text")
        Me.mnuToolsReportsClauseUsage.Visible = CType(resources.GetObject("mnuToolsReportsClauseUsage.Visible"), Boolean)
        '
        'mnuToolsSeparator5
        '
        Me.mnuToolsSeparator5.Enabled = CType(resources.GetObject("mnuToolsSeparator5.Enabled"), Boolean)
        Me.mnuToolsSeparator5.Index = 3
        Me.mnuToolsSeparator5.Shortcut = CType(resources.GetObject("mnuToolsSeparator5.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsSeparator5.ShowShortcut = CType(resources.GetObject("mnuToolsSeparator5.ShowShortcut"), Boolean)
        Me.mnuToolsSeparator5.Text = resources.GetString("mnuToolsSeparator5.Text")
        Me.mnuToolsSeparator5.Visible = CType(resources.GetObject("mnuToolsSeparator5.Visible"), Boolean)
        '
        'mnuToolsMessageViewer
        '
        Me.mnuToolsMessageViewer.Enabled = CType(resources.GetObject("mnuToolsMessageViewer.Enabled"), Boolean)
        Me.mnuToolsMessageViewer.Index = 4
        Me.mnuToolsMessageViewer.Shortcut = CType(resources.GetObject("mnuToolsMessageViewer.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsMessageViewer.ShowShortcut = CType(resources.GetObject("mnuToolsMessageViewer.ShowShortcut"), Boolean)
        Me.mnuToolsMessageViewer.Text = resources.GetString("mnuToolsMessageViewer.Text")
        Me.mnuToolsMessageViewer.Visible = CType(resources.GetObject("mnuToolsMessageViewer.Visible"), Boolean)
        '
        'mnuToolsStandardsLookup
        '
        Me.mnuToolsStandardsLookup.Enabled = CType(resources.GetObject("mnuToolsStandardsLookup.Enabled"), Boolean)
        Me.mnuToolsStandardsLookup.Index = 5
        Me.mnuToolsStandardsLookup.Shortcut = CType(resources.GetObject("mnuToolsStandardsLookup.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsStandardsLookup.ShowShortcut = CType(resources.GetObject("mnuToolsStandardsLookup.ShowShortcut"), Boolean)
        Me.mnuToolsStandardsLookup.Text = resources.GetString("mnuToolsStandardsLookup.Text")
        Me.mnuToolsStandardsLookup.Visible = CType(resources.GetObject("mnuToolsStandardsLookup.Visible"), Boolean)
        '
        'mnuToolsRemoveBrokenProcessLinks
        '
        Me.mnuToolsRemoveBrokenProcessLinks.Enabled = CType(resources.GetObject("mnuToolsRemoveBrokenProcessLinks.Enabled"), Boolean)
        Me.mnuToolsRemoveBrokenProcessLinks.Index = 6
        Me.mnuToolsRemoveBrokenProcessLinks.Shortcut = CType(resources.GetObject("mnuToolsRemoveBrokenProcessLinks.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsRemoveBrokenProcessLinks.ShowShortcut = CType(resources.GetObject("mnuToolsRemoveBrokenProcessLinks.ShowShortcut"), Boolean)
        Me.mnuToolsRemoveBrokenProcessLinks.Text = resources.GetString("mnuToolsRemoveBrokenProcessLinks.Text")
        Me.mnuToolsRemoveBrokenProcessLinks.Visible = CType(resources.GetObject("mnuToolsRemoveBrokenProcessLinks.Visible"), Boolean)
        '
        'mnuToolsSeparator6
        '
        Me.mnuToolsSeparator6.Enabled = CType(resources.GetObject("mnuToolsSeparator6.Enabled"), Boolean)
        Me.mnuToolsSeparator6.Index = 7
        Me.mnuToolsSeparator6.Shortcut = CType(resources.GetObject("mnuToolsSeparator6.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsSeparator6.ShowShortcut = CType(resources.GetObject("mnuToolsSeparator6.ShowShortcut"), Boolean)
        Me.mnuToolsSeparator6.Text = resources.GetString("mnuToolsSeparator6.Text")
        Me.mnuToolsSeparator6.Visible = CType(resources.GetObject("mnuToolsSeparator6.Visible"), Boolean)
        '
        'mnuToolsChangePassword
        '
        Me.mnuToolsChangePassword.Enabled = CType(resources.GetObject("mnuToolsChangePassword.Enabled"), Boolean)
        Me.mnuToolsChangePassword.Index = 8
        Me.mnuToolsChangePassword.Shortcut = CType(resources.GetObject("mnuToolsChangePassword.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsChangePassword.ShowShortcut = CType(resources.GetObject("mnuToolsChangePassword.ShowShortcut"), Boolean)
        Me.mnuToolsChangePassword.Text = resources.GetString("mnuToolsChangePassword.Text")
        Me.mnuToolsChangePassword.Visible = CType(resources.GetObject("mnuToolsChangePassword.Visible"), Boolean)
        '
        'mnuToolsServerAdministration
        '
        Me.mnuToolsServerAdministration.Enabled = CType(resources.GetObject("mnuToolsServerAdministration.Enabled"), Boolean)
        Me.mnuToolsServerAdministration.Index = 9
        Me.mnuToolsServerAdministration.Shortcut = CType(resources.GetObject("mnuToolsServerAdministration.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsServerAdministration.ShowShortcut = CType(resources.GetObject("mnuToolsServerAdministration.ShowShortcut"), Boolean)
        Me.mnuToolsServerAdministration.Text = resources.GetString("mnuToolsServerAdministration.Text")
        Me.mnuToolsServerAdministration.Visible = CType(resources.GetObject("mnuToolsServerAdministration.Visible"), Boolean)
        '
        'mnuLanguage
        '
        Me.mnuLanguage.Enabled = CType(resources.GetObject("mnuLanguage.Enabled"), Boolean)
        Me.mnuLanguage.Index = 6
        Me.mnuLanguage.Shortcut = CType(resources.GetObject("mnuLanguage.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuLanguage.ShowShortcut = CType(resources.GetObject("mnuLanguage.ShowShortcut"), Boolean)
        Me.mnuLanguage.Text = resources.GetString("mnuLanguage.Text")
        Me.mnuLanguage.Visible = CType(resources.GetObject("mnuLanguage.Visible"), Boolean)
        '
        'mnuHelp
        '
        Me.mnuHelp.Enabled = CType(resources.GetObject("mnuHelp.Enabled"), Boolean)
        Me.mnuHelp.Index = 7
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpPAM, Me.mnuHelpGuide, Me.mnuHelpManual, Me.mnuHelpResources, Me.mnuHelpAdditional, Me.mnuHelpSep3, Me.mnuHelpTerrapeneWebsite, Me.mnuHelpQuaneLioWebsite, Me.mnuHelpSeparator7, Me.mnuHelpUpdates, Me.mnuHelpSep2, Me.mnuHelpAbout})
        Me.mnuHelp.Shortcut = CType(resources.GetObject("mnuHelp.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelp.ShowShortcut = CType(resources.GetObject("mnuHelp.ShowShortcut"), Boolean)
        Me.mnuHelp.Text = resources.GetString("mnuHelp.Text")
        Me.mnuHelp.Visible = CType(resources.GetObject("mnuHelp.Visible"), Boolean)
        '
        'mnuHelpPAM
        '
        Me.mnuHelpPAM.Enabled = CType(resources.GetObject("mnuHelpPAM.Enabled"), Boolean)
        Me.mnuHelpPAM.Index = 0
        Me.mnuHelpPAM.Shortcut = CType(resources.GetObject("mnuHelpPAM.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpPAM.ShowShortcut = CType(resources.GetObject("mnuHelpPAM.ShowShortcut"), Boolean)
        Me.mnuHelpPAM.Text = resources.GetString("mnuHelpPAM.Text")
        Me.mnuHelpPAM.Visible = CType(resources.GetObject("mnuHelpPAM.Visible"), Boolean)
        '
        'mnuHelpGuide
        '
        Me.mnuHelpGuide.Enabled = CType(resources.GetObject("mnuHelpGuide.Enabled"), Boolean)
        Me.mnuHelpGuide.Index = 1
        Me.mnuHelpGuide.Shortcut = CType(resources.GetObject("mnuHelpGuide.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpGuide.ShowShortcut = CType(resources.GetObject("mnuHelpGuide.ShowShortcut"), Boolean)
        Me.mnuHelpGuide.Text = resources.GetString("mnuHelpGuide.Text")
        Me.mnuHelpGuide.Visible = CType(resources.GetObject("mnuHelpGuide.Visible"), Boolean)
        '
        'mnuHelpManual
        '
        Me.mnuHelpManual.Enabled = CType(resources.GetObject("mnuHelpManual.Enabled"), Boolean)
        Me.mnuHelpManual.Index = 2
        Me.mnuHelpManual.Shortcut = CType(resources.GetObject("mnuHelpManual.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpManual.ShowShortcut = CType(resources.GetObject("mnuHelpManual.ShowShortcut"), Boolean)
        Me.mnuHelpManual.Text = resources.GetString("mnuHelpManual.Text")
        Me.mnuHelpManual.Visible = CType(resources.GetObject("mnuHelpManual.Visible"), Boolean)
        '
        'mnuHelpResources
        '
        Me.mnuHelpResources.Enabled = CType(resources.GetObject("mnuHelpResources.Enabled"), Boolean)
        Me.mnuHelpResources.Index = 3
        Me.mnuHelpResources.Shortcut = CType(resources.GetObject("mnuHelpResources.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpResources.ShowShortcut = CType(resources.GetObject("mnuHelpResources.ShowShortcut"), Boolean)
        Me.mnuHelpResources.Text = resources.GetString("mnuHelpResources.Text")
        Me.mnuHelpResources.Visible = CType(resources.GetObject("mnuHelpResources.Visible"), Boolean)
        '
        'mnuHelpAdditional
        '
        Me.mnuHelpAdditional.Enabled = CType(resources.GetObject("mnuHelpAdditional.Enabled"), Boolean)
        Me.mnuHelpAdditional.Index = 4
        Me.mnuHelpAdditional.Shortcut = CType(resources.GetObject("mnuHelpAdditional.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpAdditional.ShowShortcut = CType(resources.GetObject("mnuHelpAdditional.ShowShortcut"), Boolean)
        Me.mnuHelpAdditional.Text = resources.GetString("mnuHelpAdditional.Text")
        Me.mnuHelpAdditional.Visible = CType(resources.GetObject("mnuHelpAdditional.Visible"), Boolean)
        '
        'mnuHelpSep3
        '
        Me.mnuHelpSep3.Enabled = CType(resources.GetObject("mnuHelpSep3.Enabled"), Boolean)
        Me.mnuHelpSep3.Index = 5
        Me.mnuHelpSep3.Shortcut = CType(resources.GetObject("mnuHelpSep3.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpSep3.ShowShortcut = CType(resources.GetObject("mnuHelpSep3.ShowShortcut"), Boolean)
        Me.mnuHelpSep3.Text = resources.GetString("mnuHelpSep3.Text")
        Me.mnuHelpSep3.Visible = CType(resources.GetObject("mnuHelpSep3.Visible"), Boolean)
        '
        'mnuHelpTerrapeneWebsite
        '
        Me.mnuHelpTerrapeneWebsite.Enabled = CType(resources.GetObject("mnuHelpTerrapeneWebsite.Enabled"), Boolean)
        Me.mnuHelpTerrapeneWebsite.Index = 6
        Me.mnuHelpTerrapeneWebsite.Shortcut = CType(resources.GetObject("mnuHelpTerrapeneWebsite.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpTerrapeneWebsite.ShowShortcut = CType(resources.GetObject("mnuHelpTerrapeneWebsite.ShowShortcut"), Boolean)
        Me.mnuHelpTerrapeneWebsite.Text = resources.GetString("mnuHelpTerrapeneWebsite.Text")
        Me.mnuHelpTerrapeneWebsite.Visible = CType(resources.GetObject("mnuHelpTerrapeneWebsite.Visible"), Boolean)
        '
        'mnuHelpQuaneLioWebsite
        '
        Me.mnuHelpQuaneLioWebsite.Enabled = CType(resources.GetObject("mnuHelpQuaneLioWebsite.Enabled"), Boolean)
        Me.mnuHelpQuaneLioWebsite.Index = 7
        Me.mnuHelpQuaneLioWebsite.Shortcut = CType(resources.GetObject("mnuHelpQuaneLioWebsite.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpQuaneLioWebsite.ShowShortcut = CType(resources.GetObject("mnuHelpQuaneLioWebsite.ShowShortcut"), Boolean)
        Me.mnuHelpQuaneLioWebsite.Text = resources.GetString("mnuHelpQuaneLioWebsite.Text")
        Me.mnuHelpQuaneLioWebsite.Visible = CType(resources.GetObject("mnuHelpQuaneLioWebsite.Visible"), Boolean)
        '
        'mnuHelpSeparator7
        '
        Me.mnuHelpSeparator7.Enabled = CType(resources.GetObject("mnuHelpSeparator7.Enabled"), Boolean)
        Me.mnuHelpSeparator7.Index = 8
        Me.mnuHelpSeparator7.Shortcut = CType(resources.GetObject("mnuHelpSeparator7.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpSeparator7.ShowShortcut = CType(resources.GetObject("mnuHelpSeparator7.ShowShortcut"), Boolean)
        Me.mnuHelpSeparator7.Text = resources.GetString("mnuHelpSeparator7.Text")
        Me.mnuHelpSeparator7.Visible = CType(resources.GetObject("mnuHelpSeparator7.Visible"), Boolean)
        '
        'mnuHelpUpdates
        '
        Me.mnuHelpUpdates.Enabled = CType(resources.GetObject("mnuHelpUpdates.Enabled"), Boolean)
        Me.mnuHelpUpdates.Index = 9
        Me.mnuHelpUpdates.Shortcut = CType(resources.GetObject("mnuHelpUpdates.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpUpdates.ShowShortcut = CType(resources.GetObject("mnuHelpUpdates.ShowShortcut"), Boolean)
        Me.mnuHelpUpdates.Text = resources.GetString("mnuHelpUpdates.Text")
        Me.mnuHelpUpdates.Visible = CType(resources.GetObject("mnuHelpUpdates.Visible"), Boolean)
        '
        'mnuHelpSep2
        '
        Me.mnuHelpSep2.Enabled = CType(resources.GetObject("mnuHelpSep2.Enabled"), Boolean)
        Me.mnuHelpSep2.Index = 10
        Me.mnuHelpSep2.Shortcut = CType(resources.GetObject("mnuHelpSep2.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpSep2.ShowShortcut = CType(resources.GetObject("mnuHelpSep2.ShowShortcut"), Boolean)
        Me.mnuHelpSep2.Text = resources.GetString("mnuHelpSep2.Text")
        Me.mnuHelpSep2.Visible = CType(resources.GetObject("mnuHelpSep2.Visible"), Boolean)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Enabled = CType(resources.GetObject("mnuHelpAbout.Enabled"), Boolean)
        Me.mnuHelpAbout.Index = 11
        Me.mnuHelpAbout.Shortcut = CType(resources.GetObject("mnuHelpAbout.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpAbout.ShowShortcut = CType(resources.GetObject("mnuHelpAbout.ShowShortcut"), Boolean)
        Me.mnuHelpAbout.Text = resources.GetString("mnuHelpAbout.Text")
        Me.mnuHelpAbout.Visible = CType(resources.GetObject("mnuHelpAbout.Visible"), Boolean)
        '
        'frmMain
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.sf)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmMain"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.sf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
