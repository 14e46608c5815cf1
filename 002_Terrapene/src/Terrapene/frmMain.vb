' A partial Windows Forms main window class that declares its menu items, an embedded Shockwave
' Flash control, a splash-screen timer, an update-check thread and a set of fields caching
' previously seen state. The constructor builds the designer controls first and then calls
' frmInitialLoad, so that method runs against controls that already exist. Dispose releases the
' designer component container before handing off to the base form.
Option Strict On
Option Explicit On 

Imports Microsoft.Win32
Imports System.Management

Namespace Terrapene
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Declared WithEvents so its events can be handled through Handles clauses anywhere in this
    ''' partial class.
    ''' </summary>
    Public WithEvents sf As AxShockwaveFlashObjects.AxShockwaveFlash
#Region " Main Menu "
	Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpMinedexCorporationWebsite As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLanguage As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolsStandardsLookup As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpResources As System.Windows.Forms.MenuItem
    Friend WithEvents splashTimer As System.Timers.Timer
	Public WithEvents mnuViewTurtleBoxesInput As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewTurtleView As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewProcessMap As System.Windows.Forms.MenuItem
	Public WithEvents mnuSystemConnectToServer As System.Windows.Forms.MenuItem
	Public WithEvents mnuSystemDisconnectFromServer As System.Windows.Forms.MenuItem
	Public WithEvents mnuSystemSep4 As System.Windows.Forms.MenuItem
	Public WithEvents mnuSystemSwitchProject As System.Windows.Forms.MenuItem
	Public WithEvents mnuSystemSep3 As System.Windows.Forms.MenuItem
	Public WithEvents mnuSystemExit As System.Windows.Forms.MenuItem
	Public WithEvents mnuSystem As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditMoveProcesses As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditDuplicateProcesses As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditSeparator1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditImportProcesses As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditExportProcesses As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditSeparator3 As System.Windows.Forms.MenuItem
	Public WithEvents mnuEditRemoveProcesses As System.Windows.Forms.MenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewCoreProcesses As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewManagementProcesses As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewSeparator1 As System.Windows.Forms.MenuItem
#End Region
	Private sTerrapeneCode As String = "{0E23639D-3C73-4969-8990-7369A4B8822D}" 'CODE LABEL
	''' <summary>
	''' Class-level Dim makes this and the other Last fields Private, so only this class can read or
	''' change them.
	''' </summary>
	Dim bLastIsOnline As Boolean
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Dim iLastScreenMode As Integer
	Dim iLastNumProcessesSelected As Integer
	Dim iLastTurtleBoxSelected As Integer
	Dim iLastProjectAdminLevel As Integer
	Dim iLastProcessAdminLevel As Integer
	Dim bLastIsInSnapshot As Boolean
    Dim bLastProcessesInBuffer As Boolean
	Dim bLastInProject As Boolean
	Dim bLastCanEditProcessProperties As Boolean
	Dim bLastCanEditProcessPermissions As Boolean
    ''' <summary>
    ''' Public so code outside the form can read or set it; it starts as False.
    ''' </summary>
    Public bIsCheckingForUpdates As Boolean = False
    Private UpdateCheckThread As System.Threading.Thread
    ''' <summary>
    ''' The user32 function takes a virtual-key code and returns a Short whose high bit is set while
    ''' that key is down.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short
    Private components As System.ComponentModel.IContainer
	Public MainMenu1 As System.Windows.Forms.MainMenu

	Public boolExiting As Boolean

	''' <summary>
	''' Counts of 3000 and 100 give 30 steps if the counter grows by one interval per tick.
	''' </summary>
	Dim totalSplashScreenTime As Integer = 3000
	Dim currentSplashScreenTime As Integer = 0
	Dim timerInterval As Integer = 100

	Public thdMain As System.Threading.Thread

	''' <summary>
	''' Designer components are released only on an explicit Dispose (Disposing True), but the base
	''' form is always disposed.
	''' </summary>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
        ' Runs after InitializeComponent, so every designer-created control is already in place
        ' when it is called.
        frmInitialLoad()
	End Sub

End Class
End Namespace
