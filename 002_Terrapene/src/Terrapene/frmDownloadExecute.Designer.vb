Namespace Terrapene
Partial Class frmDownloadExecute
#Region "Windows Form Designer generated code "
	Public Sub New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDownloadExecute))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.cmdDontUpdate = New System.Windows.Forms.Button
        Me.lblDescription2 = New System.Windows.Forms.Label
        Me.lblDescription1 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblStatusTitle = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdUpdate
        '
        Me.cmdUpdate.AccessibleDescription = resources.GetString("cmdUpdate.AccessibleDescription")
        Me.cmdUpdate.AccessibleName = resources.GetString("cmdUpdate.AccessibleName")
        Me.cmdUpdate.Anchor = CType(resources.GetObject("cmdUpdate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUpdate.BackgroundImage = CType(resources.GetObject("cmdUpdate.BackgroundImage"), System.Drawing.Image)
        Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpdate.Dock = CType(resources.GetObject("cmdUpdate.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdUpdate.Enabled = CType(resources.GetObject("cmdUpdate.Enabled"), Boolean)
        Me.cmdUpdate.FlatStyle = CType(resources.GetObject("cmdUpdate.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdUpdate.Font = CType(resources.GetObject("cmdUpdate.Font"), System.Drawing.Font)
        Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpdate.Image = CType(resources.GetObject("cmdUpdate.Image"), System.Drawing.Image)
        Me.cmdUpdate.ImageAlign = CType(resources.GetObject("cmdUpdate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdUpdate.ImageIndex = CType(resources.GetObject("cmdUpdate.ImageIndex"), Integer)
        Me.cmdUpdate.ImeMode = CType(resources.GetObject("cmdUpdate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdUpdate.Location = CType(resources.GetObject("cmdUpdate.Location"), System.Drawing.Point)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.RightToLeft = CType(resources.GetObject("cmdUpdate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdUpdate.Size = CType(resources.GetObject("cmdUpdate.Size"), System.Drawing.Size)
        Me.cmdUpdate.TabIndex = CType(resources.GetObject("cmdUpdate.TabIndex"), Integer)
        Me.cmdUpdate.Text = resources.GetString("cmdUpdate.Text")
        Me.cmdUpdate.TextAlign = CType(resources.GetObject("cmdUpdate.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdUpdate, resources.GetString("cmdUpdate.ToolTip"))
        Me.cmdUpdate.Visible = CType(resources.GetObject("cmdUpdate.Visible"), Boolean)
        '
        'cmdDontUpdate
        '
        Me.cmdDontUpdate.AccessibleDescription = resources.GetString("cmdDontUpdate.AccessibleDescription")
        Me.cmdDontUpdate.AccessibleName = resources.GetString("cmdDontUpdate.AccessibleName")
        Me.cmdDontUpdate.Anchor = CType(resources.GetObject("cmdDontUpdate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdDontUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDontUpdate.BackgroundImage = CType(resources.GetObject("cmdDontUpdate.BackgroundImage"), System.Drawing.Image)
        Me.cmdDontUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDontUpdate.Dock = CType(resources.GetObject("cmdDontUpdate.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdDontUpdate.Enabled = CType(resources.GetObject("cmdDontUpdate.Enabled"), Boolean)
        Me.cmdDontUpdate.FlatStyle = CType(resources.GetObject("cmdDontUpdate.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdDontUpdate.Font = CType(resources.GetObject("cmdDontUpdate.Font"), System.Drawing.Font)
        Me.cmdDontUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDontUpdate.Image = CType(resources.GetObject("cmdDontUpdate.Image"), System.Drawing.Image)
        Me.cmdDontUpdate.ImageAlign = CType(resources.GetObject("cmdDontUpdate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdDontUpdate.ImageIndex = CType(resources.GetObject("cmdDontUpdate.ImageIndex"), Integer)
        Me.cmdDontUpdate.ImeMode = CType(resources.GetObject("cmdDontUpdate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdDontUpdate.Location = CType(resources.GetObject("cmdDontUpdate.Location"), System.Drawing.Point)
        Me.cmdDontUpdate.Name = "cmdDontUpdate"
        Me.cmdDontUpdate.RightToLeft = CType(resources.GetObject("cmdDontUpdate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdDontUpdate.Size = CType(resources.GetObject("cmdDontUpdate.Size"), System.Drawing.Size)
        Me.cmdDontUpdate.TabIndex = CType(resources.GetObject("cmdDontUpdate.TabIndex"), Integer)
        Me.cmdDontUpdate.Text = resources.GetString("cmdDontUpdate.Text")
        Me.cmdDontUpdate.TextAlign = CType(resources.GetObject("cmdDontUpdate.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdDontUpdate, resources.GetString("cmdDontUpdate.ToolTip"))
        Me.cmdDontUpdate.Visible = CType(resources.GetObject("cmdDontUpdate.Visible"), Boolean)
        '
        'lblDescription2
        '
        Me.lblDescription2.AccessibleDescription = resources.GetString("lblDescription2.AccessibleDescription")
        Me.lblDescription2.AccessibleName = resources.GetString("lblDescription2.AccessibleName")
        Me.lblDescription2.Anchor = CType(resources.GetObject("lblDescription2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDescription2.AutoSize = CType(resources.GetObject("lblDescription2.AutoSize"), Boolean)
        Me.lblDescription2.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription2.Dock = CType(resources.GetObject("lblDescription2.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDescription2.Enabled = CType(resources.GetObject("lblDescription2.Enabled"), Boolean)
        Me.lblDescription2.Font = CType(resources.GetObject("lblDescription2.Font"), System.Drawing.Font)
        Me.lblDescription2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription2.Image = CType(resources.GetObject("lblDescription2.Image"), System.Drawing.Image)
        Me.lblDescription2.ImageAlign = CType(resources.GetObject("lblDescription2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDescription2.ImageIndex = CType(resources.GetObject("lblDescription2.ImageIndex"), Integer)
        Me.lblDescription2.ImeMode = CType(resources.GetObject("lblDescription2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDescription2.Location = CType(resources.GetObject("lblDescription2.Location"), System.Drawing.Point)
        Me.lblDescription2.Name = "lblDescription2"
        Me.lblDescription2.RightToLeft = CType(resources.GetObject("lblDescription2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDescription2.Size = CType(resources.GetObject("lblDescription2.Size"), System.Drawing.Size)
        Me.lblDescription2.TabIndex = CType(resources.GetObject("lblDescription2.TabIndex"), Integer)
        Me.lblDescription2.Text = resources.GetString("lblDescription2.Text")
        Me.lblDescription2.TextAlign = CType(resources.GetObject("lblDescription2.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblDescription2, resources.GetString("lblDescription2.ToolTip"))
        Me.lblDescription2.Visible = CType(resources.GetObject("lblDescription2.Visible"), Boolean)
        '
        'lblDescription1
        '
        Me.lblDescription1.AccessibleDescription = resources.GetString("lblDescription1.AccessibleDescription")
        Me.lblDescription1.AccessibleName = resources.GetString("lblDescription1.AccessibleName")
        Me.lblDescription1.Anchor = CType(resources.GetObject("lblDescription1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDescription1.AutoSize = CType(resources.GetObject("lblDescription1.AutoSize"), Boolean)
        Me.lblDescription1.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription1.Dock = CType(resources.GetObject("lblDescription1.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDescription1.Enabled = CType(resources.GetObject("lblDescription1.Enabled"), Boolean)
        Me.lblDescription1.Font = CType(resources.GetObject("lblDescription1.Font"), System.Drawing.Font)
        Me.lblDescription1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription1.Image = CType(resources.GetObject("lblDescription1.Image"), System.Drawing.Image)
        Me.lblDescription1.ImageAlign = CType(resources.GetObject("lblDescription1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDescription1.ImageIndex = CType(resources.GetObject("lblDescription1.ImageIndex"), Integer)
        Me.lblDescription1.ImeMode = CType(resources.GetObject("lblDescription1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDescription1.Location = CType(resources.GetObject("lblDescription1.Location"), System.Drawing.Point)
        Me.lblDescription1.Name = "lblDescription1"
        Me.lblDescription1.RightToLeft = CType(resources.GetObject("lblDescription1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDescription1.Size = CType(resources.GetObject("lblDescription1.Size"), System.Drawing.Size)
        Me.lblDescription1.TabIndex = CType(resources.GetObject("lblDescription1.TabIndex"), Integer)
        Me.lblDescription1.Text = resources.GetString("lblDescription1.Text")
        Me.lblDescription1.TextAlign = CType(resources.GetObject("lblDescription1.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblDescription1, resources.GetString("lblDescription1.ToolTip"))
        Me.lblDescription1.Visible = CType(resources.GetObject("lblDescription1.Visible"), Boolean)
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = resources.GetString("lblStatus.AccessibleDescription")
        Me.lblStatus.AccessibleName = resources.GetString("lblStatus.AccessibleName")
        Me.lblStatus.Anchor = CType(resources.GetObject("lblStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = CType(resources.GetObject("lblStatus.AutoSize"), Boolean)
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Dock = CType(resources.GetObject("lblStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.lblStatus.Enabled = CType(resources.GetObject("lblStatus.Enabled"), Boolean)
        Me.lblStatus.Font = CType(resources.GetObject("lblStatus.Font"), System.Drawing.Font)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Image = CType(resources.GetObject("lblStatus.Image"), System.Drawing.Image)
        Me.lblStatus.ImageAlign = CType(resources.GetObject("lblStatus.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblStatus.ImageIndex = CType(resources.GetObject("lblStatus.ImageIndex"), Integer)
        Me.lblStatus.ImeMode = CType(resources.GetObject("lblStatus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblStatus.Location = CType(resources.GetObject("lblStatus.Location"), System.Drawing.Point)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = CType(resources.GetObject("lblStatus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblStatus.Size = CType(resources.GetObject("lblStatus.Size"), System.Drawing.Size)
        Me.lblStatus.TabIndex = CType(resources.GetObject("lblStatus.TabIndex"), Integer)
        Me.lblStatus.Text = resources.GetString("lblStatus.Text")
        Me.lblStatus.TextAlign = CType(resources.GetObject("lblStatus.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblStatus, resources.GetString("lblStatus.ToolTip"))
        Me.lblStatus.Visible = CType(resources.GetObject("lblStatus.Visible"), Boolean)
        '
        'lblStatusTitle
        '
        Me.lblStatusTitle.AccessibleDescription = resources.GetString("lblStatusTitle.AccessibleDescription")
        Me.lblStatusTitle.AccessibleName = resources.GetString("lblStatusTitle.AccessibleName")
        Me.lblStatusTitle.Anchor = CType(resources.GetObject("lblStatusTitle.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblStatusTitle.AutoSize = CType(resources.GetObject("lblStatusTitle.AutoSize"), Boolean)
        Me.lblStatusTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatusTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatusTitle.Dock = CType(resources.GetObject("lblStatusTitle.Dock"), System.Windows.Forms.DockStyle)
        Me.lblStatusTitle.Enabled = CType(resources.GetObject("lblStatusTitle.Enabled"), Boolean)
        Me.lblStatusTitle.Font = CType(resources.GetObject("lblStatusTitle.Font"), System.Drawing.Font)
        Me.lblStatusTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatusTitle.Image = CType(resources.GetObject("lblStatusTitle.Image"), System.Drawing.Image)
        Me.lblStatusTitle.ImageAlign = CType(resources.GetObject("lblStatusTitle.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblStatusTitle.ImageIndex = CType(resources.GetObject("lblStatusTitle.ImageIndex"), Integer)
        Me.lblStatusTitle.ImeMode = CType(resources.GetObject("lblStatusTitle.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblStatusTitle.Location = CType(resources.GetObject("lblStatusTitle.Location"), System.Drawing.Point)
        Me.lblStatusTitle.Name = "lblStatusTitle"
        Me.lblStatusTitle.RightToLeft = CType(resources.GetObject("lblStatusTitle.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblStatusTitle.Size = CType(resources.GetObject("lblStatusTitle.Size"), System.Drawing.Size)
        Me.lblStatusTitle.TabIndex = CType(resources.GetObject("lblStatusTitle.TabIndex"), Integer)
        Me.lblStatusTitle.Text = resources.GetString("lblStatusTitle.Text")
        Me.lblStatusTitle.TextAlign = CType(resources.GetObject("lblStatusTitle.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblStatusTitle, resources.GetString("lblStatusTitle.ToolTip"))
        Me.lblStatusTitle.Visible = CType(resources.GetObject("lblStatusTitle.Visible"), Boolean)
        '
        'frmDownloadExecute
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
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdDontUpdate)
        Me.Controls.Add(Me.lblDescription2)
        Me.Controls.Add(Me.lblDescription1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblStatusTitle)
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
        Me.Name = "frmDownloadExecute"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ResumeLayout(False)
    End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdUpdate As System.Windows.Forms.Button
    Public WithEvents cmdDontUpdate As System.Windows.Forms.Button
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblStatusTitle As System.Windows.Forms.Label
    Public WithEvents lblDescription2 As System.Windows.Forms.Label
    Public WithEvents lblDescription1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
#End Region 
End Class
End Namespace
