Namespace Terrapene
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCreatePackage
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCreatePackage))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cdSaveAs = New System.Windows.Forms.SaveFileDialog
		Me.pb = New Terrapene.mkccontrols.windows.forms.control.evnora_ProgressBar
		Me.lblStatus = New System.Windows.Forms.Label
		Me.lblCreatePackage = New System.Windows.Forms.Label
		Me.btnCancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'cdSaveAs
		'
		Me.cdSaveAs.DefaultExt = "tpkg"
		Me.cdSaveAs.FileName = "Terrapene.tpkg"
		Me.cdSaveAs.Filter = resources.GetString("cdSaveAs.Filter")
		Me.cdSaveAs.OverwritePrompt = False
		Me.cdSaveAs.Title = resources.GetString("cdSaveAs.Title")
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
		Me.pb.Maximum = 1000000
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
		'lblCreatePackage
		'
		Me.lblCreatePackage.AccessibleDescription = resources.GetString("lblCreatePackage.AccessibleDescription")
		Me.lblCreatePackage.AccessibleName = resources.GetString("lblCreatePackage.AccessibleName")
		Me.lblCreatePackage.Anchor = CType(resources.GetObject("lblCreatePackage.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.lblCreatePackage.AutoSize = CType(resources.GetObject("lblCreatePackage.AutoSize"), Boolean)
		Me.lblCreatePackage.BackColor = System.Drawing.SystemColors.Control
		Me.lblCreatePackage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCreatePackage.Dock = CType(resources.GetObject("lblCreatePackage.Dock"), System.Windows.Forms.DockStyle)
		Me.lblCreatePackage.Enabled = CType(resources.GetObject("lblCreatePackage.Enabled"), Boolean)
		Me.lblCreatePackage.Font = CType(resources.GetObject("lblCreatePackage.Font"), System.Drawing.Font)
		Me.lblCreatePackage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCreatePackage.Image = CType(resources.GetObject("lblCreatePackage.Image"), System.Drawing.Image)
		Me.lblCreatePackage.ImageAlign = CType(resources.GetObject("lblCreatePackage.ImageAlign"), System.Drawing.ContentAlignment)
		Me.lblCreatePackage.ImageIndex = CType(resources.GetObject("lblCreatePackage.ImageIndex"), Integer)
		Me.lblCreatePackage.ImeMode = CType(resources.GetObject("lblCreatePackage.ImeMode"), System.Windows.Forms.ImeMode)
		Me.lblCreatePackage.Location = CType(resources.GetObject("lblCreatePackage.Location"), System.Drawing.Point)
		Me.lblCreatePackage.Name = "lblCreatePackage"
		Me.lblCreatePackage.RightToLeft = CType(resources.GetObject("lblCreatePackage.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.lblCreatePackage.Size = CType(resources.GetObject("lblCreatePackage.Size"), System.Drawing.Size)
		Me.lblCreatePackage.TabIndex = CType(resources.GetObject("lblCreatePackage.TabIndex"), Integer)
		Me.lblCreatePackage.Text = resources.GetString("lblCreatePackage.Text")
		Me.lblCreatePackage.TextAlign = CType(resources.GetObject("lblCreatePackage.TextAlign"), System.Drawing.ContentAlignment)
		Me.ToolTip1.SetToolTip(Me.lblCreatePackage, resources.GetString("lblCreatePackage.ToolTip"))
		Me.lblCreatePackage.Visible = CType(resources.GetObject("lblCreatePackage.Visible"), Boolean)
		'
		'btnCancel
		'
		Me.btnCancel.AccessibleDescription = resources.GetString("btnCancel.AccessibleDescription")
		Me.btnCancel.AccessibleName = resources.GetString("btnCancel.AccessibleName")
		Me.btnCancel.Anchor = CType(resources.GetObject("btnCancel.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
		Me.btnCancel.Dock = CType(resources.GetObject("btnCancel.Dock"), System.Windows.Forms.DockStyle)
		Me.btnCancel.Enabled = CType(resources.GetObject("btnCancel.Enabled"), Boolean)
		Me.btnCancel.FlatStyle = CType(resources.GetObject("btnCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.btnCancel.Font = CType(resources.GetObject("btnCancel.Font"), System.Drawing.Font)
		Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
		Me.btnCancel.ImageAlign = CType(resources.GetObject("btnCancel.ImageAlign"), System.Drawing.ContentAlignment)
		Me.btnCancel.ImageIndex = CType(resources.GetObject("btnCancel.ImageIndex"), Integer)
		Me.btnCancel.ImeMode = CType(resources.GetObject("btnCancel.ImeMode"), System.Windows.Forms.ImeMode)
		Me.btnCancel.Location = CType(resources.GetObject("btnCancel.Location"), System.Drawing.Point)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.RightToLeft = CType(resources.GetObject("btnCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.btnCancel.Size = CType(resources.GetObject("btnCancel.Size"), System.Drawing.Size)
		Me.btnCancel.TabIndex = CType(resources.GetObject("btnCancel.TabIndex"), Integer)
		Me.btnCancel.Text = resources.GetString("btnCancel.Text")
		Me.btnCancel.TextAlign = CType(resources.GetObject("btnCancel.TextAlign"), System.Drawing.ContentAlignment)
		Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
		Me.btnCancel.Visible = CType(resources.GetObject("btnCancel.Visible"), Boolean)
		'
		'frmCreatePackage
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
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.pb)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.lblCreatePackage)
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
		Me.Name = "frmCreatePackage"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.ShowInTaskbar = False
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cdSaveAs As System.Windows.Forms.SaveFileDialog
	Friend WithEvents pb As Terrapene.mkccontrols.windows.forms.control.evnora_ProgressBar
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblCreatePackage As System.Windows.Forms.Label
	Friend WithEvents btnCancel As System.Windows.Forms.Button
#End Region 
End Class
End Namespace
