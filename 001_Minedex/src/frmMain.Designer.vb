Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents tpgProducts As System.Windows.Forms.TabPage
    Friend WithEvents tpgUpdates As System.Windows.Forms.TabPage
    Friend WithEvents lblProducts As System.Windows.Forms.Label
    Friend WithEvents lstProducts As System.Windows.Forms.ListBox
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuSystem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSystemExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLanguages As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents btnProduct As System.Windows.Forms.Button
    Friend WithEvents lblUpdates As System.Windows.Forms.Label
    Friend WithEvents lstUpdates As System.Windows.Forms.ListBox
    Friend WithEvents txtUpdateDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.tpgProducts = New System.Windows.Forms.TabPage
        Me.lstProducts = New System.Windows.Forms.ListBox
        Me.lblProducts = New System.Windows.Forms.Label
        Me.btnProduct = New System.Windows.Forms.Button
        Me.tpgUpdates = New System.Windows.Forms.TabPage
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblStep = New System.Windows.Forms.Label
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.txtUpdateDescription = New System.Windows.Forms.TextBox
        Me.lstUpdates = New System.Windows.Forms.ListBox
        Me.lblUpdates = New System.Windows.Forms.Label
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.mnuSystem = New System.Windows.Forms.MenuItem
        Me.mnuSystemExit = New System.Windows.Forms.MenuItem
        Me.mnuLanguages = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl.SuspendLayout()
        Me.tpgProducts.SuspendLayout()
        Me.tpgUpdates.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.tpgProducts)
        Me.TabControl.Controls.Add(Me.tpgUpdates)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(530, 419)
        Me.TabControl.TabIndex = 0
        '
        'tpgProducts
        '
        Me.tpgProducts.Controls.Add(Me.lstProducts)
        Me.tpgProducts.Controls.Add(Me.lblProducts)
        Me.tpgProducts.Controls.Add(Me.btnProduct)
        Me.tpgProducts.Location = New System.Drawing.Point(4, 22)
        Me.tpgProducts.Name = "tpgProducts"
        Me.tpgProducts.Size = New System.Drawing.Size(522, 393)
        Me.tpgProducts.TabIndex = 0
        Me.tpgProducts.Text = "Products -tpgProducts"
        '
        'lstProducts
        '
        Me.lstProducts.Location = New System.Drawing.Point(8, 48)
        Me.lstProducts.MultiColumn = True
        Me.lstProducts.Name = "lstProducts"
        Me.lstProducts.Size = New System.Drawing.Size(504, 108)
        Me.lstProducts.TabIndex = 1
        '
        'lblProducts
        '
        Me.lblProducts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProducts.Location = New System.Drawing.Point(8, 8)
        Me.lblProducts.Name = "lblProducts"
        Me.lblProducts.Size = New System.Drawing.Size(504, 40)
        Me.lblProducts.TabIndex = 0
        Me.lblProducts.Text = "List of Installed Products: -lblProducts"
        '
        'btnProduct
        '
        Me.btnProduct.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProduct.Location = New System.Drawing.Point(8, 168)
        Me.btnProduct.Name = "btnProduct"
        Me.btnProduct.Size = New System.Drawing.Size(136, 40)
        Me.btnProduct.TabIndex = 15
        Me.btnProduct.Text = "Search for Updates -btnProduct"
        '
        'tpgUpdates
        '
        Me.tpgUpdates.Controls.Add(Me.btnCancel)
        Me.tpgUpdates.Controls.Add(Me.lblStatus)
        Me.tpgUpdates.Controls.Add(Me.ProgressBar)
        Me.tpgUpdates.Controls.Add(Me.lblStep)
        Me.tpgUpdates.Controls.Add(Me.btnUpdate)
        Me.tpgUpdates.Controls.Add(Me.txtUpdateDescription)
        Me.tpgUpdates.Controls.Add(Me.lstUpdates)
        Me.tpgUpdates.Controls.Add(Me.lblUpdates)
        Me.tpgUpdates.Location = New System.Drawing.Point(4, 22)
        Me.tpgUpdates.Name = "tpgUpdates"
        Me.tpgUpdates.Size = New System.Drawing.Size(522, 393)
        Me.tpgUpdates.TabIndex = 1
        Me.tpgUpdates.Text = "Updates -tpgUpdates"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(8, 344)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(504, 40)
        Me.lblStatus.TabIndex = 19
        Me.lblStatus.Text = "lblStatus"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(8, 328)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(504, 16)
        Me.ProgressBar.TabIndex = 18
        '
        'lblStep
        '
        Me.lblStep.AutoSize = True
        Me.lblStep.Location = New System.Drawing.Point(8, 312)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(39, 16)
        Me.lblStep.TabIndex = 17
        Me.lblStep.Text = "lblStep"
        '
        'btnUpdate
        '
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Location = New System.Drawing.Point(8, 256)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(136, 40)
        Me.btnUpdate.TabIndex = 16
        Me.btnUpdate.Text = "Install Selected Update -btnUpdate"
        '
        'txtUpdateDescription
        '
        Me.txtUpdateDescription.Location = New System.Drawing.Point(8, 152)
        Me.txtUpdateDescription.Multiline = True
        Me.txtUpdateDescription.Name = "txtUpdateDescription"
        Me.txtUpdateDescription.ReadOnly = True
        Me.txtUpdateDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUpdateDescription.Size = New System.Drawing.Size(504, 95)
        Me.txtUpdateDescription.TabIndex = 2
        Me.txtUpdateDescription.Text = "txtUpdateDescription"
        '
        'lstUpdates
        '
        Me.lstUpdates.Location = New System.Drawing.Point(8, 48)
        Me.lstUpdates.Name = "lstUpdates"
        Me.lstUpdates.Size = New System.Drawing.Size(504, 95)
        Me.lstUpdates.TabIndex = 1
        '
        'lblUpdates
        '
        Me.lblUpdates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdates.Location = New System.Drawing.Point(8, 8)
        Me.lblUpdates.Name = "lblUpdates"
        Me.lblUpdates.Size = New System.Drawing.Size(504, 40)
        Me.lblUpdates.TabIndex = 0
        Me.lblUpdates.Text = "List of available updates:"
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSystem, Me.mnuLanguages, Me.mnuHelp})
        '
        'mnuSystem
        '
        Me.mnuSystem.Index = 0
        Me.mnuSystem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSystemExit})
        Me.mnuSystem.Text = "&System"
        '
        'mnuSystemExit
        '
        Me.mnuSystemExit.Index = 0
        Me.mnuSystemExit.Text = "E&xit"
        '
        'mnuLanguages
        '
        Me.mnuLanguages.Index = 1
        Me.mnuLanguages.Text = "&Languages"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 0
        Me.mnuHelpAbout.Text = "&About Minedex Software Updater..."
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(376, 256)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(136, 40)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel -btnCancel"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(530, 419)
        Me.Controls.Add(Me.TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Minedex Software Updater"
        Me.TabControl.ResumeLayout(False)
        Me.tpgProducts.ResumeLayout(False)
        Me.tpgUpdates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
