Imports Microsoft.Win32
Imports ObvarixSupport.Windows
Imports ObvarixSupport
Imports Obvarix.ObvarixCommon

Namespace Obvarix

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets the form's Handles clauses attach to these items; assigning a new MenuItem
    ''' to a field moves its handlers to that item.
    ''' </summary>
    Public WithEvents mnuHelpUpdates As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpSep2 As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLanguage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsStandardsLookup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpResources As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpGuide As System.Windows.Forms.MenuItem
#End Region

End Class
End Namespace
