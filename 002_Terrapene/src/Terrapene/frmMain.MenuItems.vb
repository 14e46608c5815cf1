' Declares the menu item fields of the main form's classic main menu, grouped by region into View,
' Project, Process, Tools and Help menus, with nested regions for package, snapshot and report
' entries. Each field is Public and WithEvents, so a method of frmMain with a Handles clause on a
' field receives that item's events, such as Click. No field has an initializer, so each holds
' Nothing until an instance is assigned.
#Region " Imports "


#End Region

Namespace Terrapene
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#Region " Menu: View "
    ''' <summary>
    ''' Because these are WithEvents fields, assigning a different MenuItem moves any Handles-bound
    ''' handlers from the old item to the new one.
    ''' </summary>
    Public WithEvents mnuViewTurtleBoxesOutput As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewTurtleBoxesWhat As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewTurtleBoxesWho As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewTurtleBoxesHow As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewTurtleBoxesMeasure As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewTurtleBoxes As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewSupportProcesses As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewSeparator2 As System.Windows.Forms.MenuItem
    Public WithEvents mnuViewToggleConnectionsView As System.Windows.Forms.MenuItem
    Public WithEvents mnuView As System.Windows.Forms.MenuItem
#End Region

#Region " Menu: Project "
    ''' <summary>
    ''' The declaration order does not set the on-screen order, which comes from the order items are
    ''' added to a parent's MenuItems collection.
    ''' </summary>
    Public WithEvents mnuProjectProperties As System.Windows.Forms.MenuItem
    Public WithEvents mnuProjectPermissions As System.Windows.Forms.MenuItem
    Public WithEvents mnuProjectSep1 As System.Windows.Forms.MenuItem
    Public WithEvents mnuProjectSwitch As System.Windows.Forms.MenuItem
    Public WithEvents mnuProject As System.Windows.Forms.MenuItem
#End Region

#Region " Menu: Process "
    Public WithEvents mnuProcessNewProcess As System.Windows.Forms.MenuItem
    Public WithEvents mnuProcessSep0 As System.Windows.Forms.MenuItem
    Public WithEvents mnuProcessProperties As System.Windows.Forms.MenuItem
    Public WithEvents mnuProcessPermissions As System.Windows.Forms.MenuItem
    Public WithEvents mnuProcess As System.Windows.Forms.MenuItem
#End Region

#Region " Menu: Tools "

#Region " Menu: Package "
    ''' <summary>
    ''' A click on one of these items runs code only if some method names the field in a Handles
    ''' clause or an AddHandler call attaches a handler.
    ''' </summary>
    Public WithEvents mnuPackageCreate As System.Windows.Forms.MenuItem
    Public WithEvents mnuPackageImport As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsPackages As System.Windows.Forms.MenuItem
#End Region

#Region " Menu: Snapshot "
    Public WithEvents mnuSnapshotCreate As System.Windows.Forms.MenuItem
    Public WithEvents mnuSnapshotViewer As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsSnapshots As System.Windows.Forms.MenuItem
#End Region

#Region " Menu: Reports "
    Public WithEvents mnuToolsReportsProcess As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsReportsClauseUsage As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsReports As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Separator fields have the same MenuItem type as the other items, so they can raise events
    ''' too.
    ''' </summary>
    Public WithEvents mnuToolsSeparator5 As System.Windows.Forms.MenuItem

    Public WithEvents mnuToolsMessageViewer As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsRemoveBrokenProcessLinks As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsSeparator6 As System.Windows.Forms.MenuItem

    Public WithEvents mnuToolsChangePassword As System.Windows.Forms.MenuItem
    Public WithEvents mnuToolsServerAdministration As System.Windows.Forms.MenuItem

    Public WithEvents mnuTools As System.Windows.Forms.MenuItem
#End Region

#Region " Menu: Help "
    Public WithEvents mnuHelpPAM As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpManual As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpAdditional As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpSep3 As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpTerrapeneWebsite As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpQuaneLioWebsite As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' If one of these fields is read before it is assigned, it is Nothing, and calling a member on
    ''' it throws NullReferenceException.
    ''' </summary>
    Public WithEvents mnuHelpSeparator7 As System.Windows.Forms.MenuItem
#End Region

#End Region

End Class
End Namespace
