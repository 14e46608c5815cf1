Namespace Terrapene
Partial Friend Class frmAbout
#Region "Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents cmdVersionCheck As System.Windows.Forms.Button
    Public WithEvents txtCopyrightInfo As System.Windows.Forms.TextBox
    Public WithEvents lblCopyRight As System.Windows.Forms.Label
    Public WithEvents cmdSysInfo As System.Windows.Forms.Button
    Public WithEvents lblSerial As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents _Line1_1 As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCopyrightInfo = New System.Windows.Forms.TextBox
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblCopyRight = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me._Line1_1 = New System.Windows.Forms.Label
        Me.cmdVersionCheck = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdSysInfo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtCopyrightInfo
        '
        Me.txtCopyrightInfo.AcceptsReturn = True
        Me.txtCopyrightInfo.AccessibleDescription = resources.GetString("txtCopyrightInfo.AccessibleDescription")
        Me.txtCopyrightInfo.AccessibleName = resources.GetString("txtCopyrightInfo.AccessibleName")
        Me.txtCopyrightInfo.Anchor = CType(resources.GetObject("txtCopyrightInfo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtCopyrightInfo.AutoSize = CType(resources.GetObject("txtCopyrightInfo.AutoSize"), Boolean)
        Me.txtCopyrightInfo.BackColor = System.Drawing.Color.White
        Me.txtCopyrightInfo.BackgroundImage = CType(resources.GetObject("txtCopyrightInfo.BackgroundImage"), System.Drawing.Image)
        Me.txtCopyrightInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCopyrightInfo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCopyrightInfo.Dock = CType(resources.GetObject("txtCopyrightInfo.Dock"), System.Windows.Forms.DockStyle)
        Me.txtCopyrightInfo.Enabled = CType(resources.GetObject("txtCopyrightInfo.Enabled"), Boolean)
        Me.txtCopyrightInfo.Font = CType(resources.GetObject("txtCopyrightInfo.Font"), System.Drawing.Font)
        Me.txtCopyrightInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopyrightInfo.ImeMode = CType(resources.GetObject("txtCopyrightInfo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtCopyrightInfo.Location = CType(resources.GetObject("txtCopyrightInfo.Location"), System.Drawing.Point)
        Me.txtCopyrightInfo.MaxLength = CType(resources.GetObject("txtCopyrightInfo.MaxLength"), Integer)
        Me.txtCopyrightInfo.Multiline = CType(resources.GetObject("txtCopyrightInfo.Multiline"), Boolean)
        Me.txtCopyrightInfo.Name = "txtCopyrightInfo"
        Me.txtCopyrightInfo.PasswordChar = CType(resources.GetObject("txtCopyrightInfo.PasswordChar"), Char)
        Me.txtCopyrightInfo.ReadOnly = True
        Me.txtCopyrightInfo.RightToLeft = CType(resources.GetObject("txtCopyrightInfo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtCopyrightInfo.ScrollBars = CType(resources.GetObject("txtCopyrightInfo.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtCopyrightInfo.Size = CType(resources.GetObject("txtCopyrightInfo.Size"), System.Drawing.Size)
        Me.txtCopyrightInfo.TabIndex = CType(resources.GetObject("txtCopyrightInfo.TabIndex"), Integer)
        Me.txtCopyrightInfo.TabStop = False
        Me.txtCopyrightInfo.Text = resources.GetString("txtCopyrightInfo.Text")
        Me.txtCopyrightInfo.TextAlign = CType(resources.GetObject("txtCopyrightInfo.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip1.SetToolTip(Me.txtCopyrightInfo, resources.GetString("txtCopyrightInfo.ToolTip"))
        Me.txtCopyrightInfo.Visible = CType(resources.GetObject("txtCopyrightInfo.Visible"), Boolean)
        Me.txtCopyrightInfo.WordWrap = CType(resources.GetObject("txtCopyrightInfo.WordWrap"), Boolean)
        '
        'lblSerial
        '
        Me.lblSerial.AccessibleDescription = resources.GetString("lblSerial.AccessibleDescription")
        Me.lblSerial.AccessibleName = resources.GetString("lblSerial.AccessibleName")
        Me.lblSerial.Anchor = CType(resources.GetObject("lblSerial.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblSerial.AutoSize = CType(resources.GetObject("lblSerial.AutoSize"), Boolean)
        Me.lblSerial.BackColor = System.Drawing.Color.Transparent
        Me.lblSerial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSerial.Dock = CType(resources.GetObject("lblSerial.Dock"), System.Windows.Forms.DockStyle)
        Me.lblSerial.Enabled = CType(resources.GetObject("lblSerial.Enabled"), Boolean)
        Me.lblSerial.Font = CType(resources.GetObject("lblSerial.Font"), System.Drawing.Font)
        Me.lblSerial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerial.Image = CType(resources.GetObject("lblSerial.Image"), System.Drawing.Image)
        Me.lblSerial.ImageAlign = CType(resources.GetObject("lblSerial.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblSerial.ImageIndex = CType(resources.GetObject("lblSerial.ImageIndex"), Integer)
        Me.lblSerial.ImeMode = CType(resources.GetObject("lblSerial.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblSerial.Location = CType(resources.GetObject("lblSerial.Location"), System.Drawing.Point)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.RightToLeft = CType(resources.GetObject("lblSerial.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblSerial.Size = CType(resources.GetObject("lblSerial.Size"), System.Drawing.Size)
        Me.lblSerial.TabIndex = CType(resources.GetObject("lblSerial.TabIndex"), Integer)
        Me.lblSerial.Text = resources.GetString("lblSerial.Text")
        Me.lblSerial.TextAlign = CType(resources.GetObject("lblSerial.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblSerial, resources.GetString("lblSerial.ToolTip"))
        Me.lblSerial.Visible = CType(resources.GetObject("lblSerial.Visible"), Boolean)
        '
        'lblCopyRight
        '
        Me.lblCopyRight.AccessibleDescription = resources.GetString("lblCopyRight.AccessibleDescription")
        Me.lblCopyRight.AccessibleName = resources.GetString("lblCopyRight.AccessibleName")
        Me.lblCopyRight.Anchor = CType(resources.GetObject("lblCopyRight.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCopyRight.AutoSize = CType(resources.GetObject("lblCopyRight.AutoSize"), Boolean)
        Me.lblCopyRight.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyRight.Dock = CType(resources.GetObject("lblCopyRight.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCopyRight.Enabled = CType(resources.GetObject("lblCopyRight.Enabled"), Boolean)
        Me.lblCopyRight.Font = CType(resources.GetObject("lblCopyRight.Font"), System.Drawing.Font)
        Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyRight.Image = CType(resources.GetObject("lblCopyRight.Image"), System.Drawing.Image)
        Me.lblCopyRight.ImageAlign = CType(resources.GetObject("lblCopyRight.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCopyRight.ImageIndex = CType(resources.GetObject("lblCopyRight.ImageIndex"), Integer)
        Me.lblCopyRight.ImeMode = CType(resources.GetObject("lblCopyRight.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCopyRight.Location = CType(resources.GetObject("lblCopyRight.Location"), System.Drawing.Point)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.RightToLeft = CType(resources.GetObject("lblCopyRight.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCopyRight.Size = CType(resources.GetObject("lblCopyRight.Size"), System.Drawing.Size)
        Me.lblCopyRight.TabIndex = CType(resources.GetObject("lblCopyRight.TabIndex"), Integer)
        Me.lblCopyRight.Text = resources.GetString("lblCopyRight.Text")
        Me.lblCopyRight.TextAlign = CType(resources.GetObject("lblCopyRight.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblCopyRight, resources.GetString("lblCopyRight.ToolTip"))
        Me.lblCopyRight.Visible = CType(resources.GetObject("lblCopyRight.Visible"), Boolean)
        '
        'lblVersion
        '
        Me.lblVersion.AccessibleDescription = resources.GetString("lblVersion.AccessibleDescription")
        Me.lblVersion.AccessibleName = resources.GetString("lblVersion.AccessibleName")
        Me.lblVersion.Anchor = CType(resources.GetObject("lblVersion.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = CType(resources.GetObject("lblVersion.AutoSize"), Boolean)
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.Dock = CType(resources.GetObject("lblVersion.Dock"), System.Windows.Forms.DockStyle)
        Me.lblVersion.Enabled = CType(resources.GetObject("lblVersion.Enabled"), Boolean)
        Me.lblVersion.Font = CType(resources.GetObject("lblVersion.Font"), System.Drawing.Font)
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Image = CType(resources.GetObject("lblVersion.Image"), System.Drawing.Image)
        Me.lblVersion.ImageAlign = CType(resources.GetObject("lblVersion.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblVersion.ImageIndex = CType(resources.GetObject("lblVersion.ImageIndex"), Integer)
        Me.lblVersion.ImeMode = CType(resources.GetObject("lblVersion.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblVersion.Location = CType(resources.GetObject("lblVersion.Location"), System.Drawing.Point)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = CType(resources.GetObject("lblVersion.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblVersion.Size = CType(resources.GetObject("lblVersion.Size"), System.Drawing.Size)
        Me.lblVersion.TabIndex = CType(resources.GetObject("lblVersion.TabIndex"), Integer)
        Me.lblVersion.Text = resources.GetString("lblVersion.Text")
        Me.lblVersion.TextAlign = CType(resources.GetObject("lblVersion.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblVersion, resources.GetString("lblVersion.ToolTip"))
        Me.lblVersion.Visible = CType(resources.GetObject("lblVersion.Visible"), Boolean)
        '
        '_Line1_1
        '
        Me._Line1_1.AccessibleDescription = resources.GetString("_Line1_1.AccessibleDescription")
        Me._Line1_1.AccessibleName = resources.GetString("_Line1_1.AccessibleName")
        Me._Line1_1.Anchor = CType(resources.GetObject("_Line1_1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me._Line1_1.AutoSize = CType(resources.GetObject("_Line1_1.AutoSize"), Boolean)
        Me._Line1_1.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(128, Byte))
        Me._Line1_1.Dock = CType(resources.GetObject("_Line1_1.Dock"), System.Windows.Forms.DockStyle)
        Me._Line1_1.Enabled = CType(resources.GetObject("_Line1_1.Enabled"), Boolean)
        Me._Line1_1.Font = CType(resources.GetObject("_Line1_1.Font"), System.Drawing.Font)
        Me._Line1_1.Image = CType(resources.GetObject("_Line1_1.Image"), System.Drawing.Image)
        Me._Line1_1.ImageAlign = CType(resources.GetObject("_Line1_1.ImageAlign"), System.Drawing.ContentAlignment)
        Me._Line1_1.ImageIndex = CType(resources.GetObject("_Line1_1.ImageIndex"), Integer)
        Me._Line1_1.ImeMode = CType(resources.GetObject("_Line1_1.ImeMode"), System.Windows.Forms.ImeMode)
        Me._Line1_1.Location = CType(resources.GetObject("_Line1_1.Location"), System.Drawing.Point)
        Me._Line1_1.Name = "_Line1_1"
        Me._Line1_1.RightToLeft = CType(resources.GetObject("_Line1_1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me._Line1_1.Size = CType(resources.GetObject("_Line1_1.Size"), System.Drawing.Size)
        Me._Line1_1.TabIndex = CType(resources.GetObject("_Line1_1.TabIndex"), Integer)
        Me._Line1_1.Text = resources.GetString("_Line1_1.Text")
        Me._Line1_1.TextAlign = CType(resources.GetObject("_Line1_1.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me._Line1_1, resources.GetString("_Line1_1.ToolTip"))
        Me._Line1_1.Visible = CType(resources.GetObject("_Line1_1.Visible"), Boolean)
        '
        'cmdVersionCheck
        '
        Me.cmdVersionCheck.AccessibleDescription = resources.GetString("cmdVersionCheck.AccessibleDescription")
        Me.cmdVersionCheck.AccessibleName = resources.GetString("cmdVersionCheck.AccessibleName")
        Me.cmdVersionCheck.Anchor = CType(resources.GetObject("cmdVersionCheck.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdVersionCheck.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVersionCheck.BackgroundImage = CType(resources.GetObject("cmdVersionCheck.BackgroundImage"), System.Drawing.Image)
        Me.cmdVersionCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVersionCheck.Dock = CType(resources.GetObject("cmdVersionCheck.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdVersionCheck.Enabled = CType(resources.GetObject("cmdVersionCheck.Enabled"), Boolean)
        Me.cmdVersionCheck.FlatStyle = CType(resources.GetObject("cmdVersionCheck.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdVersionCheck.Font = CType(resources.GetObject("cmdVersionCheck.Font"), System.Drawing.Font)
        Me.cmdVersionCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVersionCheck.Image = CType(resources.GetObject("cmdVersionCheck.Image"), System.Drawing.Image)
        Me.cmdVersionCheck.ImageAlign = CType(resources.GetObject("cmdVersionCheck.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdVersionCheck.ImageIndex = CType(resources.GetObject("cmdVersionCheck.ImageIndex"), Integer)
        Me.cmdVersionCheck.ImeMode = CType(resources.GetObject("cmdVersionCheck.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdVersionCheck.Location = CType(resources.GetObject("cmdVersionCheck.Location"), System.Drawing.Point)
        Me.cmdVersionCheck.Name = "cmdVersionCheck"
        Me.cmdVersionCheck.RightToLeft = CType(resources.GetObject("cmdVersionCheck.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdVersionCheck.Size = CType(resources.GetObject("cmdVersionCheck.Size"), System.Drawing.Size)
        Me.cmdVersionCheck.TabIndex = CType(resources.GetObject("cmdVersionCheck.TabIndex"), Integer)
        Me.cmdVersionCheck.Text = resources.GetString("cmdVersionCheck.Text")
        Me.cmdVersionCheck.TextAlign = CType(resources.GetObject("cmdVersionCheck.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdVersionCheck, resources.GetString("cmdVersionCheck.ToolTip"))
        Me.cmdVersionCheck.Visible = CType(resources.GetObject("cmdVersionCheck.Visible"), Boolean)
        '
        'cmdOK
        '
        Me.cmdOK.AccessibleDescription = resources.GetString("cmdOK.AccessibleDescription")
        Me.cmdOK.AccessibleName = resources.GetString("cmdOK.AccessibleName")
        Me.cmdOK.Anchor = CType(resources.GetObject("cmdOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.BackgroundImage = CType(resources.GetObject("cmdOK.BackgroundImage"), System.Drawing.Image)
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.Dock = CType(resources.GetObject("cmdOK.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdOK.Enabled = CType(resources.GetObject("cmdOK.Enabled"), Boolean)
        Me.cmdOK.FlatStyle = CType(resources.GetObject("cmdOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdOK.Font = CType(resources.GetObject("cmdOK.Font"), System.Drawing.Font)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = CType(resources.GetObject("cmdOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdOK.ImageIndex = CType(resources.GetObject("cmdOK.ImageIndex"), Integer)
        Me.cmdOK.ImeMode = CType(resources.GetObject("cmdOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdOK.Location = CType(resources.GetObject("cmdOK.Location"), System.Drawing.Point)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = CType(resources.GetObject("cmdOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdOK.Size = CType(resources.GetObject("cmdOK.Size"), System.Drawing.Size)
        Me.cmdOK.TabIndex = CType(resources.GetObject("cmdOK.TabIndex"), Integer)
        Me.cmdOK.Text = resources.GetString("cmdOK.Text")
        Me.cmdOK.TextAlign = CType(resources.GetObject("cmdOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdOK, resources.GetString("cmdOK.ToolTip"))
        Me.cmdOK.Visible = CType(resources.GetObject("cmdOK.Visible"), Boolean)
        '
        'cmdSysInfo
        '
        Me.cmdSysInfo.AccessibleDescription = resources.GetString("cmdSysInfo.AccessibleDescription")
        Me.cmdSysInfo.AccessibleName = resources.GetString("cmdSysInfo.AccessibleName")
        Me.cmdSysInfo.Anchor = CType(resources.GetObject("cmdSysInfo.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdSysInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSysInfo.BackgroundImage = CType(resources.GetObject("cmdSysInfo.BackgroundImage"), System.Drawing.Image)
        Me.cmdSysInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSysInfo.Dock = CType(resources.GetObject("cmdSysInfo.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdSysInfo.Enabled = CType(resources.GetObject("cmdSysInfo.Enabled"), Boolean)
        Me.cmdSysInfo.FlatStyle = CType(resources.GetObject("cmdSysInfo.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdSysInfo.Font = CType(resources.GetObject("cmdSysInfo.Font"), System.Drawing.Font)
        Me.cmdSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysInfo.Image = CType(resources.GetObject("cmdSysInfo.Image"), System.Drawing.Image)
        Me.cmdSysInfo.ImageAlign = CType(resources.GetObject("cmdSysInfo.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdSysInfo.ImageIndex = CType(resources.GetObject("cmdSysInfo.ImageIndex"), Integer)
        Me.cmdSysInfo.ImeMode = CType(resources.GetObject("cmdSysInfo.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdSysInfo.Location = CType(resources.GetObject("cmdSysInfo.Location"), System.Drawing.Point)
        Me.cmdSysInfo.Name = "cmdSysInfo"
        Me.cmdSysInfo.RightToLeft = CType(resources.GetObject("cmdSysInfo.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdSysInfo.Size = CType(resources.GetObject("cmdSysInfo.Size"), System.Drawing.Size)
        Me.cmdSysInfo.TabIndex = CType(resources.GetObject("cmdSysInfo.TabIndex"), Integer)
        Me.cmdSysInfo.Text = resources.GetString("cmdSysInfo.Text")
        Me.cmdSysInfo.TextAlign = CType(resources.GetObject("cmdSysInfo.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdSysInfo, resources.GetString("cmdSysInfo.ToolTip"))
        Me.cmdSysInfo.Visible = CType(resources.GetObject("cmdSysInfo.Visible"), Boolean)
        '
        'frmAbout
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScale = False
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.cmdVersionCheck)
        Me.Controls.Add(Me.txtCopyrightInfo)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSysInfo)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me._Line1_1)
        Me.Controls.Add(Me.lblVersion)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmAbout"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
End Namespace
