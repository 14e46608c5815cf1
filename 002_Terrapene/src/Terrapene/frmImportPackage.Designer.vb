Namespace Terrapene
<global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmImportPackage
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImportPackage))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cdOpen = New System.Windows.Forms.OpenFileDialog
		Me.pb = New Terrapene.mkccontrols.windows.forms.control.evnora_ProgressBar
		Me.lblProgress = New System.Windows.Forms.Label
		Me.lblTitle = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cdOpen
		'
		Me.cdOpen.DefaultExt = "tpkg"
		Me.cdOpen.FileName = "terrapene.tpkg"
		Me.cdOpen.Filter = resources.GetString("cdOpen.Filter")
		Me.cdOpen.Title = resources.GetString("cdOpen.Title")
		'
		'pb
		'
		Me.pb.AccessibleDescription = resources.GetString("pb.AccessibleDescription")
		Me.pb.AccessibleName = resources.GetString("pb.AccessibleName")
		Me.pb.Anchor = CType(resources.GetObject("pb.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.pb.AutoScroll = CType(resources.GetObject("pb.AutoScroll"), Boolean)
		Me.pb.AutoScrollMargin = CType(resources.GetObject("pb.AutoScrollMargin"), System.Drawing.Size)
		Me.pb.AutoScrollMinSize = CType(resources.GetObject("pb.AutoScrollMinSize"), System.Drawing.Size)
		Me.pb.BackgroundImage = CType(resources.GetObject("pb.BackgroundImage"), System.Drawing.Image)
		Me.pb.Border = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pb.BorderColor = System.Drawing.Color.DarkGray
		Me.pb.Dock = CType(resources.GetObject("pb.Dock"), System.Windows.Forms.DockStyle)
		Me.pb.Enabled = CType(resources.GetObject("pb.Enabled"), Boolean)
		Me.pb.Font = CType(resources.GetObject("pb.Font"), System.Drawing.Font)
		Me.pb.ImeMode = CType(resources.GetObject("pb.ImeMode"), System.Windows.Forms.ImeMode)
		Me.pb.Location = CType(resources.GetObject("pb.Location"), System.Drawing.Point)
		Me.pb.Maximum = 10000
		Me.pb.Minimum = 0
		Me.pb.Name = "pb"
		Me.pb.ProgressBarColor = System.Drawing.Color.Blue
		Me.pb.RightToLeft = CType(resources.GetObject("pb.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.pb.Size = CType(resources.GetObject("pb.Size"), System.Drawing.Size)
		Me.pb.TabIndex = CType(resources.GetObject("pb.TabIndex"), Integer)
		Me.ToolTip1.SetToolTip(Me.pb, resources.GetString("pb.ToolTip"))
		Me.pb.Value = 0
		Me.pb.Visible = CType(resources.GetObject("pb.Visible"), Boolean)
		'
		'lblProgress
		'
		Me.lblProgress.AccessibleDescription = resources.GetString("lblProgress.AccessibleDescription")
		Me.lblProgress.AccessibleName = resources.GetString("lblProgress.AccessibleName")
		Me.lblProgress.Anchor = CType(resources.GetObject("lblProgress.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.lblProgress.AutoSize = CType(resources.GetObject("lblProgress.AutoSize"), Boolean)
		Me.lblProgress.BackColor = System.Drawing.SystemColors.Control
		Me.lblProgress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProgress.Dock = CType(resources.GetObject("lblProgress.Dock"), System.Windows.Forms.DockStyle)
		Me.lblProgress.Enabled = CType(resources.GetObject("lblProgress.Enabled"), Boolean)
		Me.lblProgress.Font = CType(resources.GetObject("lblProgress.Font"), System.Drawing.Font)
		Me.lblProgress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProgress.Image = CType(resources.GetObject("lblProgress.Image"), System.Drawing.Image)
		Me.lblProgress.ImageAlign = CType(resources.GetObject("lblProgress.ImageAlign"), System.Drawing.ContentAlignment)
		Me.lblProgress.ImageIndex = CType(resources.GetObject("lblProgress.ImageIndex"), Integer)
		Me.lblProgress.ImeMode = CType(resources.GetObject("lblProgress.ImeMode"), System.Windows.Forms.ImeMode)
		Me.lblProgress.Location = CType(resources.GetObject("lblProgress.Location"), System.Drawing.Point)
		Me.lblProgress.Name = "lblProgress"
		Me.lblProgress.RightToLeft = CType(resources.GetObject("lblProgress.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.lblProgress.Size = CType(resources.GetObject("lblProgress.Size"), System.Drawing.Size)
		Me.lblProgress.TabIndex = CType(resources.GetObject("lblProgress.TabIndex"), Integer)
		Me.lblProgress.Text = resources.GetString("lblProgress.Text")
		Me.lblProgress.TextAlign = CType(resources.GetObject("lblProgress.TextAlign"), System.Drawing.ContentAlignment)
		Me.ToolTip1.SetToolTip(Me.lblProgress, resources.GetString("lblProgress.ToolTip"))
		Me.lblProgress.Visible = CType(resources.GetObject("lblProgress.Visible"), Boolean)
		'
		'lblTitle
		'
		Me.lblTitle.AccessibleDescription = resources.GetString("lblTitle.AccessibleDescription")
		Me.lblTitle.AccessibleName = resources.GetString("lblTitle.AccessibleName")
		Me.lblTitle.Anchor = CType(resources.GetObject("lblTitle.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.lblTitle.AutoSize = CType(resources.GetObject("lblTitle.AutoSize"), Boolean)
		Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
		Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle.Dock = CType(resources.GetObject("lblTitle.Dock"), System.Windows.Forms.DockStyle)
		Me.lblTitle.Enabled = CType(resources.GetObject("lblTitle.Enabled"), Boolean)
		Me.lblTitle.Font = CType(resources.GetObject("lblTitle.Font"), System.Drawing.Font)
		Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTitle.Image = CType(resources.GetObject("lblTitle.Image"), System.Drawing.Image)
		Me.lblTitle.ImageAlign = CType(resources.GetObject("lblTitle.ImageAlign"), System.Drawing.ContentAlignment)
		Me.lblTitle.ImageIndex = CType(resources.GetObject("lblTitle.ImageIndex"), Integer)
		Me.lblTitle.ImeMode = CType(resources.GetObject("lblTitle.ImeMode"), System.Windows.Forms.ImeMode)
		Me.lblTitle.Location = CType(resources.GetObject("lblTitle.Location"), System.Drawing.Point)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.RightToLeft = CType(resources.GetObject("lblTitle.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.lblTitle.Size = CType(resources.GetObject("lblTitle.Size"), System.Drawing.Size)
		Me.lblTitle.TabIndex = CType(resources.GetObject("lblTitle.TabIndex"), Integer)
		Me.lblTitle.Text = resources.GetString("lblTitle.Text")
		Me.lblTitle.TextAlign = CType(resources.GetObject("lblTitle.TextAlign"), System.Drawing.ContentAlignment)
		Me.ToolTip1.SetToolTip(Me.lblTitle, resources.GetString("lblTitle.ToolTip"))
		Me.lblTitle.Visible = CType(resources.GetObject("lblTitle.Visible"), Boolean)
		'
		'frmImportPackage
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
		Me.Controls.Add(Me.pb)
		Me.Controls.Add(Me.lblProgress)
		Me.Controls.Add(Me.lblTitle)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
		Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
		Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
		Me.MaximizeBox = False
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
		Me.MinimizeBox = False
		Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
		Me.Name = "frmImportPackage"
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
	Friend WithEvents cdOpen As System.Windows.Forms.OpenFileDialog
	Friend WithEvents pb As Terrapene.mkccontrols.windows.forms.control.evnora_ProgressBar
#End Region
	Public WithEvents lblProgress As System.Windows.Forms.Label
	Public WithEvents lblTitle As System.Windows.Forms.Label
End Class
End Namespace
