Namespace Terrapene
Partial Class frmLog
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLog))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboLogLevel = New System.Windows.Forms.ComboBox
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.lblLogLevel = New System.Windows.Forms.Label
        Me.chkNormal = New System.Windows.Forms.CheckBox
        Me.chkFunctions = New System.Windows.Forms.CheckBox
        Me.chkWatch = New System.Windows.Forms.CheckBox
        Me.lblMaxLength = New System.Windows.Forms.Label
        Me.txtTotalMaxLog = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkEvent = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMaxLog = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkError = New System.Windows.Forms.CheckBox
        Me.chkCommon = New System.Windows.Forms.CheckBox
        Me.btnShowSeconds = New System.Windows.Forms.Button
        Me.txtSeconds = New System.Windows.Forms.NumericUpDown
        Me.btnDeleteAll = New System.Windows.Forms.Button
        CType(Me.txtTotalMaxLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboLogLevel
        '
        Me.cboLogLevel.AccessibleDescription = resources.GetString("cboLogLevel.AccessibleDescription")
        Me.cboLogLevel.AccessibleName = resources.GetString("cboLogLevel.AccessibleName")
        Me.cboLogLevel.Anchor = CType(resources.GetObject("cboLogLevel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cboLogLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLogLevel.BackgroundImage = CType(resources.GetObject("cboLogLevel.BackgroundImage"), System.Drawing.Image)
        Me.cboLogLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLogLevel.Dock = CType(resources.GetObject("cboLogLevel.Dock"), System.Windows.Forms.DockStyle)
        Me.cboLogLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLogLevel.Enabled = CType(resources.GetObject("cboLogLevel.Enabled"), Boolean)
        Me.cboLogLevel.Font = CType(resources.GetObject("cboLogLevel.Font"), System.Drawing.Font)
        Me.cboLogLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLogLevel.ImeMode = CType(resources.GetObject("cboLogLevel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cboLogLevel.IntegralHeight = CType(resources.GetObject("cboLogLevel.IntegralHeight"), Boolean)
        Me.cboLogLevel.ItemHeight = CType(resources.GetObject("cboLogLevel.ItemHeight"), Integer)
        Me.cboLogLevel.Location = CType(resources.GetObject("cboLogLevel.Location"), System.Drawing.Point)
        Me.cboLogLevel.MaxDropDownItems = CType(resources.GetObject("cboLogLevel.MaxDropDownItems"), Integer)
        Me.cboLogLevel.MaxLength = CType(resources.GetObject("cboLogLevel.MaxLength"), Integer)
        Me.cboLogLevel.Name = "cboLogLevel"
        Me.cboLogLevel.RightToLeft = CType(resources.GetObject("cboLogLevel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cboLogLevel.Size = CType(resources.GetObject("cboLogLevel.Size"), System.Drawing.Size)
        Me.cboLogLevel.TabIndex = CType(resources.GetObject("cboLogLevel.TabIndex"), Integer)
        Me.cboLogLevel.Text = resources.GetString("cboLogLevel.Text")
        Me.ToolTip1.SetToolTip(Me.cboLogLevel, resources.GetString("cboLogLevel.ToolTip"))
        Me.cboLogLevel.Visible = CType(resources.GetObject("cboLogLevel.Visible"), Boolean)
        '
        'cmdClear
        '
        Me.cmdClear.AccessibleDescription = resources.GetString("cmdClear.AccessibleDescription")
        Me.cmdClear.AccessibleName = resources.GetString("cmdClear.AccessibleName")
        Me.cmdClear.Anchor = CType(resources.GetObject("cmdClear.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.BackgroundImage = CType(resources.GetObject("cmdClear.BackgroundImage"), System.Drawing.Image)
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Dock = CType(resources.GetObject("cmdClear.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdClear.Enabled = CType(resources.GetObject("cmdClear.Enabled"), Boolean)
        Me.cmdClear.FlatStyle = CType(resources.GetObject("cmdClear.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdClear.Font = CType(resources.GetObject("cmdClear.Font"), System.Drawing.Font)
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Image = CType(resources.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.ImageAlign = CType(resources.GetObject("cmdClear.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdClear.ImageIndex = CType(resources.GetObject("cmdClear.ImageIndex"), Integer)
        Me.cmdClear.ImeMode = CType(resources.GetObject("cmdClear.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdClear.Location = CType(resources.GetObject("cmdClear.Location"), System.Drawing.Point)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = CType(resources.GetObject("cmdClear.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdClear.Size = CType(resources.GetObject("cmdClear.Size"), System.Drawing.Size)
        Me.cmdClear.TabIndex = CType(resources.GetObject("cmdClear.TabIndex"), Integer)
        Me.cmdClear.Text = resources.GetString("cmdClear.Text")
        Me.cmdClear.TextAlign = CType(resources.GetObject("cmdClear.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdClear, resources.GetString("cmdClear.ToolTip"))
        Me.cmdClear.Visible = CType(resources.GetObject("cmdClear.Visible"), Boolean)
        '
        'cmdClose
        '
        Me.cmdClose.AccessibleDescription = resources.GetString("cmdClose.AccessibleDescription")
        Me.cmdClose.AccessibleName = resources.GetString("cmdClose.AccessibleName")
        Me.cmdClose.Anchor = CType(resources.GetObject("cmdClose.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.BackgroundImage = CType(resources.GetObject("cmdClose.BackgroundImage"), System.Drawing.Image)
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Dock = CType(resources.GetObject("cmdClose.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdClose.Enabled = CType(resources.GetObject("cmdClose.Enabled"), Boolean)
        Me.cmdClose.FlatStyle = CType(resources.GetObject("cmdClose.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdClose.Font = CType(resources.GetObject("cmdClose.Font"), System.Drawing.Font)
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = CType(resources.GetObject("cmdClose.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdClose.ImageIndex = CType(resources.GetObject("cmdClose.ImageIndex"), Integer)
        Me.cmdClose.ImeMode = CType(resources.GetObject("cmdClose.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdClose.Location = CType(resources.GetObject("cmdClose.Location"), System.Drawing.Point)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = CType(resources.GetObject("cmdClose.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdClose.Size = CType(resources.GetObject("cmdClose.Size"), System.Drawing.Size)
        Me.cmdClose.TabIndex = CType(resources.GetObject("cmdClose.TabIndex"), Integer)
        Me.cmdClose.Text = resources.GetString("cmdClose.Text")
        Me.cmdClose.TextAlign = CType(resources.GetObject("cmdClose.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdClose, resources.GetString("cmdClose.ToolTip"))
        Me.cmdClose.Visible = CType(resources.GetObject("cmdClose.Visible"), Boolean)
        '
        'cmdCopy
        '
        Me.cmdCopy.AccessibleDescription = resources.GetString("cmdCopy.AccessibleDescription")
        Me.cmdCopy.AccessibleName = resources.GetString("cmdCopy.AccessibleName")
        Me.cmdCopy.Anchor = CType(resources.GetObject("cmdCopy.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCopy.BackgroundImage = CType(resources.GetObject("cmdCopy.BackgroundImage"), System.Drawing.Image)
        Me.cmdCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopy.Dock = CType(resources.GetObject("cmdCopy.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdCopy.Enabled = CType(resources.GetObject("cmdCopy.Enabled"), Boolean)
        Me.cmdCopy.FlatStyle = CType(resources.GetObject("cmdCopy.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdCopy.Font = CType(resources.GetObject("cmdCopy.Font"), System.Drawing.Font)
        Me.cmdCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.ImageAlign = CType(resources.GetObject("cmdCopy.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdCopy.ImageIndex = CType(resources.GetObject("cmdCopy.ImageIndex"), Integer)
        Me.cmdCopy.ImeMode = CType(resources.GetObject("cmdCopy.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdCopy.Location = CType(resources.GetObject("cmdCopy.Location"), System.Drawing.Point)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.RightToLeft = CType(resources.GetObject("cmdCopy.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdCopy.Size = CType(resources.GetObject("cmdCopy.Size"), System.Drawing.Size)
        Me.cmdCopy.TabIndex = CType(resources.GetObject("cmdCopy.TabIndex"), Integer)
        Me.cmdCopy.Text = resources.GetString("cmdCopy.Text")
        Me.cmdCopy.TextAlign = CType(resources.GetObject("cmdCopy.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdCopy, resources.GetString("cmdCopy.ToolTip"))
        Me.cmdCopy.Visible = CType(resources.GetObject("cmdCopy.Visible"), Boolean)
        '
        'txtLog
        '
        Me.txtLog.AcceptsReturn = True
        Me.txtLog.AccessibleDescription = resources.GetString("txtLog.AccessibleDescription")
        Me.txtLog.AccessibleName = resources.GetString("txtLog.AccessibleName")
        Me.txtLog.Anchor = CType(resources.GetObject("txtLog.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtLog.AutoSize = CType(resources.GetObject("txtLog.AutoSize"), Boolean)
        Me.txtLog.BackColor = System.Drawing.SystemColors.Window
        Me.txtLog.BackgroundImage = CType(resources.GetObject("txtLog.BackgroundImage"), System.Drawing.Image)
        Me.txtLog.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLog.Dock = CType(resources.GetObject("txtLog.Dock"), System.Windows.Forms.DockStyle)
        Me.txtLog.Enabled = CType(resources.GetObject("txtLog.Enabled"), Boolean)
        Me.txtLog.Font = CType(resources.GetObject("txtLog.Font"), System.Drawing.Font)
        Me.txtLog.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLog.ImeMode = CType(resources.GetObject("txtLog.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtLog.Location = CType(resources.GetObject("txtLog.Location"), System.Drawing.Point)
        Me.txtLog.MaxLength = CType(resources.GetObject("txtLog.MaxLength"), Integer)
        Me.txtLog.Multiline = CType(resources.GetObject("txtLog.Multiline"), Boolean)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.PasswordChar = CType(resources.GetObject("txtLog.PasswordChar"), Char)
        Me.txtLog.ReadOnly = True
        Me.txtLog.RightToLeft = CType(resources.GetObject("txtLog.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtLog.ScrollBars = CType(resources.GetObject("txtLog.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtLog.Size = CType(resources.GetObject("txtLog.Size"), System.Drawing.Size)
        Me.txtLog.TabIndex = CType(resources.GetObject("txtLog.TabIndex"), Integer)
        Me.txtLog.Text = resources.GetString("txtLog.Text")
        Me.txtLog.TextAlign = CType(resources.GetObject("txtLog.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip1.SetToolTip(Me.txtLog, resources.GetString("txtLog.ToolTip"))
        Me.txtLog.Visible = CType(resources.GetObject("txtLog.Visible"), Boolean)
        Me.txtLog.WordWrap = CType(resources.GetObject("txtLog.WordWrap"), Boolean)
        '
        'lblLogLevel
        '
        Me.lblLogLevel.AccessibleDescription = resources.GetString("lblLogLevel.AccessibleDescription")
        Me.lblLogLevel.AccessibleName = resources.GetString("lblLogLevel.AccessibleName")
        Me.lblLogLevel.Anchor = CType(resources.GetObject("lblLogLevel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblLogLevel.AutoSize = CType(resources.GetObject("lblLogLevel.AutoSize"), Boolean)
        Me.lblLogLevel.BackColor = System.Drawing.SystemColors.Control
        Me.lblLogLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLogLevel.Dock = CType(resources.GetObject("lblLogLevel.Dock"), System.Windows.Forms.DockStyle)
        Me.lblLogLevel.Enabled = CType(resources.GetObject("lblLogLevel.Enabled"), Boolean)
        Me.lblLogLevel.Font = CType(resources.GetObject("lblLogLevel.Font"), System.Drawing.Font)
        Me.lblLogLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogLevel.Image = CType(resources.GetObject("lblLogLevel.Image"), System.Drawing.Image)
        Me.lblLogLevel.ImageAlign = CType(resources.GetObject("lblLogLevel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblLogLevel.ImageIndex = CType(resources.GetObject("lblLogLevel.ImageIndex"), Integer)
        Me.lblLogLevel.ImeMode = CType(resources.GetObject("lblLogLevel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblLogLevel.Location = CType(resources.GetObject("lblLogLevel.Location"), System.Drawing.Point)
        Me.lblLogLevel.Name = "lblLogLevel"
        Me.lblLogLevel.RightToLeft = CType(resources.GetObject("lblLogLevel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblLogLevel.Size = CType(resources.GetObject("lblLogLevel.Size"), System.Drawing.Size)
        Me.lblLogLevel.TabIndex = CType(resources.GetObject("lblLogLevel.TabIndex"), Integer)
        Me.lblLogLevel.Text = resources.GetString("lblLogLevel.Text")
        Me.lblLogLevel.TextAlign = CType(resources.GetObject("lblLogLevel.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblLogLevel, resources.GetString("lblLogLevel.ToolTip"))
        Me.lblLogLevel.Visible = CType(resources.GetObject("lblLogLevel.Visible"), Boolean)
        '
        'chkNormal
        '
        Me.chkNormal.AccessibleDescription = resources.GetString("chkNormal.AccessibleDescription")
        Me.chkNormal.AccessibleName = resources.GetString("chkNormal.AccessibleName")
        Me.chkNormal.Anchor = CType(resources.GetObject("chkNormal.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkNormal.Appearance = CType(resources.GetObject("chkNormal.Appearance"), System.Windows.Forms.Appearance)
        Me.chkNormal.BackgroundImage = CType(resources.GetObject("chkNormal.BackgroundImage"), System.Drawing.Image)
        Me.chkNormal.CheckAlign = CType(resources.GetObject("chkNormal.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkNormal.Dock = CType(resources.GetObject("chkNormal.Dock"), System.Windows.Forms.DockStyle)
        Me.chkNormal.Enabled = CType(resources.GetObject("chkNormal.Enabled"), Boolean)
        Me.chkNormal.FlatStyle = CType(resources.GetObject("chkNormal.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkNormal.Font = CType(resources.GetObject("chkNormal.Font"), System.Drawing.Font)
        Me.chkNormal.Image = CType(resources.GetObject("chkNormal.Image"), System.Drawing.Image)
        Me.chkNormal.ImageAlign = CType(resources.GetObject("chkNormal.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkNormal.ImageIndex = CType(resources.GetObject("chkNormal.ImageIndex"), Integer)
        Me.chkNormal.ImeMode = CType(resources.GetObject("chkNormal.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkNormal.Location = CType(resources.GetObject("chkNormal.Location"), System.Drawing.Point)
        Me.chkNormal.Name = "chkNormal"
        Me.chkNormal.RightToLeft = CType(resources.GetObject("chkNormal.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkNormal.Size = CType(resources.GetObject("chkNormal.Size"), System.Drawing.Size)
        Me.chkNormal.TabIndex = CType(resources.GetObject("chkNormal.TabIndex"), Integer)
        Me.chkNormal.Text = resources.GetString("chkNormal.Text")
        Me.chkNormal.TextAlign = CType(resources.GetObject("chkNormal.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.chkNormal, resources.GetString("chkNormal.ToolTip"))
        Me.chkNormal.Visible = CType(resources.GetObject("chkNormal.Visible"), Boolean)
        '
        'chkFunctions
        '
        Me.chkFunctions.AccessibleDescription = resources.GetString("chkFunctions.AccessibleDescription")
        Me.chkFunctions.AccessibleName = resources.GetString("chkFunctions.AccessibleName")
        Me.chkFunctions.Anchor = CType(resources.GetObject("chkFunctions.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkFunctions.Appearance = CType(resources.GetObject("chkFunctions.Appearance"), System.Windows.Forms.Appearance)
        Me.chkFunctions.BackgroundImage = CType(resources.GetObject("chkFunctions.BackgroundImage"), System.Drawing.Image)
        Me.chkFunctions.CheckAlign = CType(resources.GetObject("chkFunctions.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkFunctions.Dock = CType(resources.GetObject("chkFunctions.Dock"), System.Windows.Forms.DockStyle)
        Me.chkFunctions.Enabled = CType(resources.GetObject("chkFunctions.Enabled"), Boolean)
        Me.chkFunctions.FlatStyle = CType(resources.GetObject("chkFunctions.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkFunctions.Font = CType(resources.GetObject("chkFunctions.Font"), System.Drawing.Font)
        Me.chkFunctions.Image = CType(resources.GetObject("chkFunctions.Image"), System.Drawing.Image)
        Me.chkFunctions.ImageAlign = CType(resources.GetObject("chkFunctions.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkFunctions.ImageIndex = CType(resources.GetObject("chkFunctions.ImageIndex"), Integer)
        Me.chkFunctions.ImeMode = CType(resources.GetObject("chkFunctions.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkFunctions.Location = CType(resources.GetObject("chkFunctions.Location"), System.Drawing.Point)
        Me.chkFunctions.Name = "chkFunctions"
        Me.chkFunctions.RightToLeft = CType(resources.GetObject("chkFunctions.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkFunctions.Size = CType(resources.GetObject("chkFunctions.Size"), System.Drawing.Size)
        Me.chkFunctions.TabIndex = CType(resources.GetObject("chkFunctions.TabIndex"), Integer)
        Me.chkFunctions.Text = resources.GetString("chkFunctions.Text")
        Me.chkFunctions.TextAlign = CType(resources.GetObject("chkFunctions.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.chkFunctions, resources.GetString("chkFunctions.ToolTip"))
        Me.chkFunctions.Visible = CType(resources.GetObject("chkFunctions.Visible"), Boolean)
        '
        'chkWatch
        '
        Me.chkWatch.AccessibleDescription = resources.GetString("chkWatch.AccessibleDescription")
        Me.chkWatch.AccessibleName = resources.GetString("chkWatch.AccessibleName")
        Me.chkWatch.Anchor = CType(resources.GetObject("chkWatch.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkWatch.Appearance = CType(resources.GetObject("chkWatch.Appearance"), System.Windows.Forms.Appearance)
        Me.chkWatch.BackgroundImage = CType(resources.GetObject("chkWatch.BackgroundImage"), System.Drawing.Image)
        Me.chkWatch.CheckAlign = CType(resources.GetObject("chkWatch.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkWatch.Dock = CType(resources.GetObject("chkWatch.Dock"), System.Windows.Forms.DockStyle)
        Me.chkWatch.Enabled = CType(resources.GetObject("chkWatch.Enabled"), Boolean)
        Me.chkWatch.FlatStyle = CType(resources.GetObject("chkWatch.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkWatch.Font = CType(resources.GetObject("chkWatch.Font"), System.Drawing.Font)
        Me.chkWatch.Image = CType(resources.GetObject("chkWatch.Image"), System.Drawing.Image)
        Me.chkWatch.ImageAlign = CType(resources.GetObject("chkWatch.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkWatch.ImageIndex = CType(resources.GetObject("chkWatch.ImageIndex"), Integer)
        Me.chkWatch.ImeMode = CType(resources.GetObject("chkWatch.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkWatch.Location = CType(resources.GetObject("chkWatch.Location"), System.Drawing.Point)
        Me.chkWatch.Name = "chkWatch"
        Me.chkWatch.RightToLeft = CType(resources.GetObject("chkWatch.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkWatch.Size = CType(resources.GetObject("chkWatch.Size"), System.Drawing.Size)
        Me.chkWatch.TabIndex = CType(resources.GetObject("chkWatch.TabIndex"), Integer)
        Me.chkWatch.Text = resources.GetString("chkWatch.Text")
        Me.chkWatch.TextAlign = CType(resources.GetObject("chkWatch.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.chkWatch, resources.GetString("chkWatch.ToolTip"))
        Me.chkWatch.Visible = CType(resources.GetObject("chkWatch.Visible"), Boolean)
        '
        'lblMaxLength
        '
        Me.lblMaxLength.AccessibleDescription = resources.GetString("lblMaxLength.AccessibleDescription")
        Me.lblMaxLength.AccessibleName = resources.GetString("lblMaxLength.AccessibleName")
        Me.lblMaxLength.Anchor = CType(resources.GetObject("lblMaxLength.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblMaxLength.AutoSize = CType(resources.GetObject("lblMaxLength.AutoSize"), Boolean)
        Me.lblMaxLength.Dock = CType(resources.GetObject("lblMaxLength.Dock"), System.Windows.Forms.DockStyle)
        Me.lblMaxLength.Enabled = CType(resources.GetObject("lblMaxLength.Enabled"), Boolean)
        Me.lblMaxLength.Font = CType(resources.GetObject("lblMaxLength.Font"), System.Drawing.Font)
        Me.lblMaxLength.Image = CType(resources.GetObject("lblMaxLength.Image"), System.Drawing.Image)
        Me.lblMaxLength.ImageAlign = CType(resources.GetObject("lblMaxLength.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblMaxLength.ImageIndex = CType(resources.GetObject("lblMaxLength.ImageIndex"), Integer)
        Me.lblMaxLength.ImeMode = CType(resources.GetObject("lblMaxLength.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblMaxLength.Location = CType(resources.GetObject("lblMaxLength.Location"), System.Drawing.Point)
        Me.lblMaxLength.Name = "lblMaxLength"
        Me.lblMaxLength.RightToLeft = CType(resources.GetObject("lblMaxLength.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblMaxLength.Size = CType(resources.GetObject("lblMaxLength.Size"), System.Drawing.Size)
        Me.lblMaxLength.TabIndex = CType(resources.GetObject("lblMaxLength.TabIndex"), Integer)
        Me.lblMaxLength.Text = resources.GetString("lblMaxLength.Text")
        Me.lblMaxLength.TextAlign = CType(resources.GetObject("lblMaxLength.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblMaxLength, resources.GetString("lblMaxLength.ToolTip"))
        Me.lblMaxLength.Visible = CType(resources.GetObject("lblMaxLength.Visible"), Boolean)
        '
        'txtTotalMaxLog
        '
        Me.txtTotalMaxLog.AccessibleDescription = resources.GetString("txtTotalMaxLog.AccessibleDescription")
        Me.txtTotalMaxLog.AccessibleName = resources.GetString("txtTotalMaxLog.AccessibleName")
        Me.txtTotalMaxLog.Anchor = CType(resources.GetObject("txtTotalMaxLog.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtTotalMaxLog.Dock = CType(resources.GetObject("txtTotalMaxLog.Dock"), System.Windows.Forms.DockStyle)
        Me.txtTotalMaxLog.Enabled = CType(resources.GetObject("txtTotalMaxLog.Enabled"), Boolean)
        Me.txtTotalMaxLog.Font = CType(resources.GetObject("txtTotalMaxLog.Font"), System.Drawing.Font)
        Me.txtTotalMaxLog.ImeMode = CType(resources.GetObject("txtTotalMaxLog.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtTotalMaxLog.Location = CType(resources.GetObject("txtTotalMaxLog.Location"), System.Drawing.Point)
        Me.txtTotalMaxLog.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.txtTotalMaxLog.Name = "txtTotalMaxLog"
        Me.txtTotalMaxLog.RightToLeft = CType(resources.GetObject("txtTotalMaxLog.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtTotalMaxLog.Size = CType(resources.GetObject("txtTotalMaxLog.Size"), System.Drawing.Size)
        Me.txtTotalMaxLog.TabIndex = CType(resources.GetObject("txtTotalMaxLog.TabIndex"), Integer)
        Me.txtTotalMaxLog.TextAlign = CType(resources.GetObject("txtTotalMaxLog.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtTotalMaxLog.ThousandsSeparator = CType(resources.GetObject("txtTotalMaxLog.ThousandsSeparator"), Boolean)
        Me.ToolTip1.SetToolTip(Me.txtTotalMaxLog, resources.GetString("txtTotalMaxLog.ToolTip"))
        Me.txtTotalMaxLog.UpDownAlign = CType(resources.GetObject("txtTotalMaxLog.UpDownAlign"), System.Windows.Forms.LeftRightAlignment)
        Me.txtTotalMaxLog.Visible = CType(resources.GetObject("txtTotalMaxLog.Visible"), Boolean)
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'chkEvent
        '
        Me.chkEvent.AccessibleDescription = resources.GetString("chkEvent.AccessibleDescription")
        Me.chkEvent.AccessibleName = resources.GetString("chkEvent.AccessibleName")
        Me.chkEvent.Anchor = CType(resources.GetObject("chkEvent.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkEvent.Appearance = CType(resources.GetObject("chkEvent.Appearance"), System.Windows.Forms.Appearance)
        Me.chkEvent.BackgroundImage = CType(resources.GetObject("chkEvent.BackgroundImage"), System.Drawing.Image)
        Me.chkEvent.CheckAlign = CType(resources.GetObject("chkEvent.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkEvent.Dock = CType(resources.GetObject("chkEvent.Dock"), System.Windows.Forms.DockStyle)
        Me.chkEvent.Enabled = CType(resources.GetObject("chkEvent.Enabled"), Boolean)
        Me.chkEvent.FlatStyle = CType(resources.GetObject("chkEvent.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkEvent.Font = CType(resources.GetObject("chkEvent.Font"), System.Drawing.Font)
        Me.chkEvent.Image = CType(resources.GetObject("chkEvent.Image"), System.Drawing.Image)
        Me.chkEvent.ImageAlign = CType(resources.GetObject("chkEvent.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkEvent.ImageIndex = CType(resources.GetObject("chkEvent.ImageIndex"), Integer)
        Me.chkEvent.ImeMode = CType(resources.GetObject("chkEvent.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkEvent.Location = CType(resources.GetObject("chkEvent.Location"), System.Drawing.Point)
        Me.chkEvent.Name = "chkEvent"
        Me.chkEvent.RightToLeft = CType(resources.GetObject("chkEvent.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkEvent.Size = CType(resources.GetObject("chkEvent.Size"), System.Drawing.Size)
        Me.chkEvent.TabIndex = CType(resources.GetObject("chkEvent.TabIndex"), Integer)
        Me.chkEvent.Text = resources.GetString("chkEvent.Text")
        Me.chkEvent.TextAlign = CType(resources.GetObject("chkEvent.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.chkEvent, resources.GetString("chkEvent.ToolTip"))
        Me.chkEvent.Visible = CType(resources.GetObject("chkEvent.Visible"), Boolean)
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = CType(resources.GetObject("Label2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label2.ImageIndex = CType(resources.GetObject("Label2.ImageIndex"), Integer)
        Me.Label2.ImeMode = CType(resources.GetObject("Label2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.Point)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = CType(resources.GetObject("Label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.Size)
        Me.Label2.TabIndex = CType(resources.GetObject("Label2.TabIndex"), Integer)
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = CType(resources.GetObject("Label2.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        Me.Label2.Visible = CType(resources.GetObject("Label2.Visible"), Boolean)
        '
        'txtMaxLog
        '
        Me.txtMaxLog.AccessibleDescription = resources.GetString("txtMaxLog.AccessibleDescription")
        Me.txtMaxLog.AccessibleName = resources.GetString("txtMaxLog.AccessibleName")
        Me.txtMaxLog.Anchor = CType(resources.GetObject("txtMaxLog.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtMaxLog.Dock = CType(resources.GetObject("txtMaxLog.Dock"), System.Windows.Forms.DockStyle)
        Me.txtMaxLog.Enabled = CType(resources.GetObject("txtMaxLog.Enabled"), Boolean)
        Me.txtMaxLog.Font = CType(resources.GetObject("txtMaxLog.Font"), System.Drawing.Font)
        Me.txtMaxLog.ImeMode = CType(resources.GetObject("txtMaxLog.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtMaxLog.Location = CType(resources.GetObject("txtMaxLog.Location"), System.Drawing.Point)
        Me.txtMaxLog.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.txtMaxLog.Name = "txtMaxLog"
        Me.txtMaxLog.RightToLeft = CType(resources.GetObject("txtMaxLog.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtMaxLog.Size = CType(resources.GetObject("txtMaxLog.Size"), System.Drawing.Size)
        Me.txtMaxLog.TabIndex = CType(resources.GetObject("txtMaxLog.TabIndex"), Integer)
        Me.txtMaxLog.TextAlign = CType(resources.GetObject("txtMaxLog.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtMaxLog.ThousandsSeparator = CType(resources.GetObject("txtMaxLog.ThousandsSeparator"), Boolean)
        Me.ToolTip1.SetToolTip(Me.txtMaxLog, resources.GetString("txtMaxLog.ToolTip"))
        Me.txtMaxLog.UpDownAlign = CType(resources.GetObject("txtMaxLog.UpDownAlign"), System.Windows.Forms.LeftRightAlignment)
        Me.txtMaxLog.Visible = CType(resources.GetObject("txtMaxLog.Visible"), Boolean)
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'chkError
        '
        Me.chkError.AccessibleDescription = resources.GetString("chkError.AccessibleDescription")
        Me.chkError.AccessibleName = resources.GetString("chkError.AccessibleName")
        Me.chkError.Anchor = CType(resources.GetObject("chkError.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkError.Appearance = CType(resources.GetObject("chkError.Appearance"), System.Windows.Forms.Appearance)
        Me.chkError.BackgroundImage = CType(resources.GetObject("chkError.BackgroundImage"), System.Drawing.Image)
        Me.chkError.CheckAlign = CType(resources.GetObject("chkError.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkError.Dock = CType(resources.GetObject("chkError.Dock"), System.Windows.Forms.DockStyle)
        Me.chkError.Enabled = CType(resources.GetObject("chkError.Enabled"), Boolean)
        Me.chkError.FlatStyle = CType(resources.GetObject("chkError.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkError.Font = CType(resources.GetObject("chkError.Font"), System.Drawing.Font)
        Me.chkError.Image = CType(resources.GetObject("chkError.Image"), System.Drawing.Image)
        Me.chkError.ImageAlign = CType(resources.GetObject("chkError.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkError.ImageIndex = CType(resources.GetObject("chkError.ImageIndex"), Integer)
        Me.chkError.ImeMode = CType(resources.GetObject("chkError.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkError.Location = CType(resources.GetObject("chkError.Location"), System.Drawing.Point)
        Me.chkError.Name = "chkError"
        Me.chkError.RightToLeft = CType(resources.GetObject("chkError.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkError.Size = CType(resources.GetObject("chkError.Size"), System.Drawing.Size)
        Me.chkError.TabIndex = CType(resources.GetObject("chkError.TabIndex"), Integer)
        Me.chkError.Text = resources.GetString("chkError.Text")
        Me.chkError.TextAlign = CType(resources.GetObject("chkError.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.chkError, resources.GetString("chkError.ToolTip"))
        Me.chkError.Visible = CType(resources.GetObject("chkError.Visible"), Boolean)
        '
        'chkCommon
        '
        Me.chkCommon.AccessibleDescription = resources.GetString("chkCommon.AccessibleDescription")
        Me.chkCommon.AccessibleName = resources.GetString("chkCommon.AccessibleName")
        Me.chkCommon.Anchor = CType(resources.GetObject("chkCommon.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkCommon.Appearance = CType(resources.GetObject("chkCommon.Appearance"), System.Windows.Forms.Appearance)
        Me.chkCommon.BackgroundImage = CType(resources.GetObject("chkCommon.BackgroundImage"), System.Drawing.Image)
        Me.chkCommon.CheckAlign = CType(resources.GetObject("chkCommon.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkCommon.Dock = CType(resources.GetObject("chkCommon.Dock"), System.Windows.Forms.DockStyle)
        Me.chkCommon.Enabled = CType(resources.GetObject("chkCommon.Enabled"), Boolean)
        Me.chkCommon.FlatStyle = CType(resources.GetObject("chkCommon.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkCommon.Font = CType(resources.GetObject("chkCommon.Font"), System.Drawing.Font)
        Me.chkCommon.Image = CType(resources.GetObject("chkCommon.Image"), System.Drawing.Image)
        Me.chkCommon.ImageAlign = CType(resources.GetObject("chkCommon.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkCommon.ImageIndex = CType(resources.GetObject("chkCommon.ImageIndex"), Integer)
        Me.chkCommon.ImeMode = CType(resources.GetObject("chkCommon.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkCommon.Location = CType(resources.GetObject("chkCommon.Location"), System.Drawing.Point)
        Me.chkCommon.Name = "chkCommon"
        Me.chkCommon.RightToLeft = CType(resources.GetObject("chkCommon.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkCommon.Size = CType(resources.GetObject("chkCommon.Size"), System.Drawing.Size)
        Me.chkCommon.TabIndex = CType(resources.GetObject("chkCommon.TabIndex"), Integer)
        Me.chkCommon.Text = resources.GetString("chkCommon.Text")
        Me.chkCommon.TextAlign = CType(resources.GetObject("chkCommon.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.chkCommon, resources.GetString("chkCommon.ToolTip"))
        Me.chkCommon.Visible = CType(resources.GetObject("chkCommon.Visible"), Boolean)
        '
        'btnShowSeconds
        '
        Me.btnShowSeconds.AccessibleDescription = resources.GetString("btnShowSeconds.AccessibleDescription")
        Me.btnShowSeconds.AccessibleName = resources.GetString("btnShowSeconds.AccessibleName")
        Me.btnShowSeconds.Anchor = CType(resources.GetObject("btnShowSeconds.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnShowSeconds.BackgroundImage = CType(resources.GetObject("btnShowSeconds.BackgroundImage"), System.Drawing.Image)
        Me.btnShowSeconds.Dock = CType(resources.GetObject("btnShowSeconds.Dock"), System.Windows.Forms.DockStyle)
        Me.btnShowSeconds.Enabled = CType(resources.GetObject("btnShowSeconds.Enabled"), Boolean)
        Me.btnShowSeconds.FlatStyle = CType(resources.GetObject("btnShowSeconds.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnShowSeconds.Font = CType(resources.GetObject("btnShowSeconds.Font"), System.Drawing.Font)
        Me.btnShowSeconds.Image = CType(resources.GetObject("btnShowSeconds.Image"), System.Drawing.Image)
        Me.btnShowSeconds.ImageAlign = CType(resources.GetObject("btnShowSeconds.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnShowSeconds.ImageIndex = CType(resources.GetObject("btnShowSeconds.ImageIndex"), Integer)
        Me.btnShowSeconds.ImeMode = CType(resources.GetObject("btnShowSeconds.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnShowSeconds.Location = CType(resources.GetObject("btnShowSeconds.Location"), System.Drawing.Point)
        Me.btnShowSeconds.Name = "btnShowSeconds"
        Me.btnShowSeconds.RightToLeft = CType(resources.GetObject("btnShowSeconds.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnShowSeconds.Size = CType(resources.GetObject("btnShowSeconds.Size"), System.Drawing.Size)
        Me.btnShowSeconds.TabIndex = CType(resources.GetObject("btnShowSeconds.TabIndex"), Integer)
        Me.btnShowSeconds.Text = resources.GetString("btnShowSeconds.Text")
        Me.btnShowSeconds.TextAlign = CType(resources.GetObject("btnShowSeconds.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.btnShowSeconds, resources.GetString("btnShowSeconds.ToolTip"))
        Me.btnShowSeconds.Visible = CType(resources.GetObject("btnShowSeconds.Visible"), Boolean)
        '
        'txtSeconds
        '
        Me.txtSeconds.AccessibleDescription = resources.GetString("txtSeconds.AccessibleDescription")
        Me.txtSeconds.AccessibleName = resources.GetString("txtSeconds.AccessibleName")
        Me.txtSeconds.Anchor = CType(resources.GetObject("txtSeconds.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtSeconds.Dock = CType(resources.GetObject("txtSeconds.Dock"), System.Windows.Forms.DockStyle)
        Me.txtSeconds.Enabled = CType(resources.GetObject("txtSeconds.Enabled"), Boolean)
        Me.txtSeconds.Font = CType(resources.GetObject("txtSeconds.Font"), System.Drawing.Font)
        Me.txtSeconds.ImeMode = CType(resources.GetObject("txtSeconds.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtSeconds.Location = CType(resources.GetObject("txtSeconds.Location"), System.Drawing.Point)
        Me.txtSeconds.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtSeconds.Name = "txtSeconds"
        Me.txtSeconds.RightToLeft = CType(resources.GetObject("txtSeconds.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtSeconds.Size = CType(resources.GetObject("txtSeconds.Size"), System.Drawing.Size)
        Me.txtSeconds.TabIndex = CType(resources.GetObject("txtSeconds.TabIndex"), Integer)
        Me.txtSeconds.TextAlign = CType(resources.GetObject("txtSeconds.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtSeconds.ThousandsSeparator = CType(resources.GetObject("txtSeconds.ThousandsSeparator"), Boolean)
        Me.ToolTip1.SetToolTip(Me.txtSeconds, resources.GetString("txtSeconds.ToolTip"))
        Me.txtSeconds.UpDownAlign = CType(resources.GetObject("txtSeconds.UpDownAlign"), System.Windows.Forms.LeftRightAlignment)
        Me.txtSeconds.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtSeconds.Visible = CType(resources.GetObject("txtSeconds.Visible"), Boolean)
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.AccessibleDescription = resources.GetString("btnDeleteAll.AccessibleDescription")
        Me.btnDeleteAll.AccessibleName = resources.GetString("btnDeleteAll.AccessibleName")
        Me.btnDeleteAll.Anchor = CType(resources.GetObject("btnDeleteAll.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteAll.BackgroundImage = CType(resources.GetObject("btnDeleteAll.BackgroundImage"), System.Drawing.Image)
        Me.btnDeleteAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteAll.Dock = CType(resources.GetObject("btnDeleteAll.Dock"), System.Windows.Forms.DockStyle)
        Me.btnDeleteAll.Enabled = CType(resources.GetObject("btnDeleteAll.Enabled"), Boolean)
        Me.btnDeleteAll.FlatStyle = CType(resources.GetObject("btnDeleteAll.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnDeleteAll.Font = CType(resources.GetObject("btnDeleteAll.Font"), System.Drawing.Font)
        Me.btnDeleteAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteAll.Image = CType(resources.GetObject("btnDeleteAll.Image"), System.Drawing.Image)
        Me.btnDeleteAll.ImageAlign = CType(resources.GetObject("btnDeleteAll.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnDeleteAll.ImageIndex = CType(resources.GetObject("btnDeleteAll.ImageIndex"), Integer)
        Me.btnDeleteAll.ImeMode = CType(resources.GetObject("btnDeleteAll.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnDeleteAll.Location = CType(resources.GetObject("btnDeleteAll.Location"), System.Drawing.Point)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.RightToLeft = CType(resources.GetObject("btnDeleteAll.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnDeleteAll.Size = CType(resources.GetObject("btnDeleteAll.Size"), System.Drawing.Size)
        Me.btnDeleteAll.TabIndex = CType(resources.GetObject("btnDeleteAll.TabIndex"), Integer)
        Me.btnDeleteAll.Text = resources.GetString("btnDeleteAll.Text")
        Me.btnDeleteAll.TextAlign = CType(resources.GetObject("btnDeleteAll.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.btnDeleteAll, resources.GetString("btnDeleteAll.ToolTip"))
        Me.btnDeleteAll.Visible = CType(resources.GetObject("btnDeleteAll.Visible"), Boolean)
        '
        'frmLog
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScale = False
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnDeleteAll)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkCommon)
        Me.Controls.Add(Me.txtSeconds)
        Me.Controls.Add(Me.btnShowSeconds)
        Me.Controls.Add(Me.lblMaxLength)
        Me.Controls.Add(Me.chkError)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMaxLog)
        Me.Controls.Add(Me.chkEvent)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTotalMaxLog)
        Me.Controls.Add(Me.chkWatch)
        Me.Controls.Add(Me.chkFunctions)
        Me.Controls.Add(Me.chkNormal)
        Me.Controls.Add(Me.cboLogLevel)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.lblLogLevel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.KeyPreview = True
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmLog"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.txtTotalMaxLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboLogLevel As System.Windows.Forms.ComboBox
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdCopy As System.Windows.Forms.Button
    Public WithEvents txtLog As System.Windows.Forms.TextBox
    Public WithEvents lblLogLevel As System.Windows.Forms.Label
    Friend WithEvents chkNormal As System.Windows.Forms.CheckBox
    Friend WithEvents chkFunctions As System.Windows.Forms.CheckBox
    Friend WithEvents chkWatch As System.Windows.Forms.CheckBox
    Friend WithEvents lblMaxLength As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEvent As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMaxLog As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTotalMaxLog As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkError As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommon As System.Windows.Forms.CheckBox
    Friend WithEvents btnShowSeconds As System.Windows.Forms.Button
    Friend WithEvents txtSeconds As System.Windows.Forms.NumericUpDown
    Public WithEvents btnDeleteAll As System.Windows.Forms.Button
#End Region
End Class
End Namespace
