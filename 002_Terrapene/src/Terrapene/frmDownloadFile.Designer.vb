Namespace Terrapene
Partial Class frmDownloadFile
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pb As mkccontrols.windows.forms.control.evnora_ProgressBar
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblMessage2 As System.Windows.Forms.Label
    Friend WithEvents lblMessage1 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDontUpdate As System.Windows.Forms.Button
    Friend WithEvents lblDownload As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDownloadFile))
        Me.pb = New mkccontrols.windows.forms.control.evnora_ProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblDownload = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMessage2 = New System.Windows.Forms.Label
        Me.lblMessage1 = New System.Windows.Forms.Label
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnDontUpdate = New System.Windows.Forms.Button
        Me.SuspendLayout()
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
        Me.pb.Maximum = 100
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
        'lblDownload
        '
        Me.lblDownload.AccessibleDescription = resources.GetString("lblDownload.AccessibleDescription")
        Me.lblDownload.AccessibleName = resources.GetString("lblDownload.AccessibleName")
        Me.lblDownload.Anchor = CType(resources.GetObject("lblDownload.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDownload.AutoSize = CType(resources.GetObject("lblDownload.AutoSize"), Boolean)
        Me.lblDownload.Dock = CType(resources.GetObject("lblDownload.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDownload.Enabled = CType(resources.GetObject("lblDownload.Enabled"), Boolean)
        Me.lblDownload.Font = CType(resources.GetObject("lblDownload.Font"), System.Drawing.Font)
        Me.lblDownload.Image = CType(resources.GetObject("lblDownload.Image"), System.Drawing.Image)
        Me.lblDownload.ImageAlign = CType(resources.GetObject("lblDownload.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDownload.ImageIndex = CType(resources.GetObject("lblDownload.ImageIndex"), Integer)
        Me.lblDownload.ImeMode = CType(resources.GetObject("lblDownload.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDownload.Location = CType(resources.GetObject("lblDownload.Location"), System.Drawing.Point)
        Me.lblDownload.Name = "lblDownload"
        Me.lblDownload.RightToLeft = CType(resources.GetObject("lblDownload.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDownload.Size = CType(resources.GetObject("lblDownload.Size"), System.Drawing.Size)
        Me.lblDownload.TabIndex = CType(resources.GetObject("lblDownload.TabIndex"), Integer)
        Me.lblDownload.Text = resources.GetString("lblDownload.Text")
        Me.lblDownload.TextAlign = CType(resources.GetObject("lblDownload.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblDownload, resources.GetString("lblDownload.ToolTip"))
        Me.lblDownload.Visible = CType(resources.GetObject("lblDownload.Visible"), Boolean)
        '
        'lblMessage2
        '
        Me.lblMessage2.AccessibleDescription = resources.GetString("lblMessage2.AccessibleDescription")
        Me.lblMessage2.AccessibleName = resources.GetString("lblMessage2.AccessibleName")
        Me.lblMessage2.Anchor = CType(resources.GetObject("lblMessage2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblMessage2.AutoSize = CType(resources.GetObject("lblMessage2.AutoSize"), Boolean)
        Me.lblMessage2.Dock = CType(resources.GetObject("lblMessage2.Dock"), System.Windows.Forms.DockStyle)
        Me.lblMessage2.Enabled = CType(resources.GetObject("lblMessage2.Enabled"), Boolean)
        Me.lblMessage2.Font = CType(resources.GetObject("lblMessage2.Font"), System.Drawing.Font)
        Me.lblMessage2.Image = CType(resources.GetObject("lblMessage2.Image"), System.Drawing.Image)
        Me.lblMessage2.ImageAlign = CType(resources.GetObject("lblMessage2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblMessage2.ImageIndex = CType(resources.GetObject("lblMessage2.ImageIndex"), Integer)
        Me.lblMessage2.ImeMode = CType(resources.GetObject("lblMessage2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblMessage2.Location = CType(resources.GetObject("lblMessage2.Location"), System.Drawing.Point)
        Me.lblMessage2.Name = "lblMessage2"
        Me.lblMessage2.RightToLeft = CType(resources.GetObject("lblMessage2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblMessage2.Size = CType(resources.GetObject("lblMessage2.Size"), System.Drawing.Size)
        Me.lblMessage2.TabIndex = CType(resources.GetObject("lblMessage2.TabIndex"), Integer)
        Me.lblMessage2.Text = resources.GetString("lblMessage2.Text")
        Me.lblMessage2.TextAlign = CType(resources.GetObject("lblMessage2.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblMessage2, resources.GetString("lblMessage2.ToolTip"))
        Me.lblMessage2.Visible = CType(resources.GetObject("lblMessage2.Visible"), Boolean)
        '
        'lblMessage1
        '
        Me.lblMessage1.AccessibleDescription = resources.GetString("lblMessage1.AccessibleDescription")
        Me.lblMessage1.AccessibleName = resources.GetString("lblMessage1.AccessibleName")
        Me.lblMessage1.Anchor = CType(resources.GetObject("lblMessage1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblMessage1.AutoSize = CType(resources.GetObject("lblMessage1.AutoSize"), Boolean)
        Me.lblMessage1.Dock = CType(resources.GetObject("lblMessage1.Dock"), System.Windows.Forms.DockStyle)
        Me.lblMessage1.Enabled = CType(resources.GetObject("lblMessage1.Enabled"), Boolean)
        Me.lblMessage1.Font = CType(resources.GetObject("lblMessage1.Font"), System.Drawing.Font)
        Me.lblMessage1.Image = CType(resources.GetObject("lblMessage1.Image"), System.Drawing.Image)
        Me.lblMessage1.ImageAlign = CType(resources.GetObject("lblMessage1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblMessage1.ImageIndex = CType(resources.GetObject("lblMessage1.ImageIndex"), Integer)
        Me.lblMessage1.ImeMode = CType(resources.GetObject("lblMessage1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblMessage1.Location = CType(resources.GetObject("lblMessage1.Location"), System.Drawing.Point)
        Me.lblMessage1.Name = "lblMessage1"
        Me.lblMessage1.RightToLeft = CType(resources.GetObject("lblMessage1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblMessage1.Size = CType(resources.GetObject("lblMessage1.Size"), System.Drawing.Size)
        Me.lblMessage1.TabIndex = CType(resources.GetObject("lblMessage1.TabIndex"), Integer)
        Me.lblMessage1.Text = resources.GetString("lblMessage1.Text")
        Me.lblMessage1.TextAlign = CType(resources.GetObject("lblMessage1.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblMessage1, resources.GetString("lblMessage1.ToolTip"))
        Me.lblMessage1.Visible = CType(resources.GetObject("lblMessage1.Visible"), Boolean)
        '
        'btnUpdate
        '
        Me.btnUpdate.AccessibleDescription = resources.GetString("btnUpdate.AccessibleDescription")
        Me.btnUpdate.AccessibleName = resources.GetString("btnUpdate.AccessibleName")
        Me.btnUpdate.Anchor = CType(resources.GetObject("btnUpdate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.BackgroundImage = CType(resources.GetObject("btnUpdate.BackgroundImage"), System.Drawing.Image)
        Me.btnUpdate.Dock = CType(resources.GetObject("btnUpdate.Dock"), System.Windows.Forms.DockStyle)
        Me.btnUpdate.Enabled = CType(resources.GetObject("btnUpdate.Enabled"), Boolean)
        Me.btnUpdate.FlatStyle = CType(resources.GetObject("btnUpdate.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnUpdate.Font = CType(resources.GetObject("btnUpdate.Font"), System.Drawing.Font)
        Me.btnUpdate.Image = CType(resources.GetObject("btnUpdate.Image"), System.Drawing.Image)
        Me.btnUpdate.ImageAlign = CType(resources.GetObject("btnUpdate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnUpdate.ImageIndex = CType(resources.GetObject("btnUpdate.ImageIndex"), Integer)
        Me.btnUpdate.ImeMode = CType(resources.GetObject("btnUpdate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnUpdate.Location = CType(resources.GetObject("btnUpdate.Location"), System.Drawing.Point)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.RightToLeft = CType(resources.GetObject("btnUpdate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnUpdate.Size = CType(resources.GetObject("btnUpdate.Size"), System.Drawing.Size)
        Me.btnUpdate.TabIndex = CType(resources.GetObject("btnUpdate.TabIndex"), Integer)
        Me.btnUpdate.Text = resources.GetString("btnUpdate.Text")
        Me.btnUpdate.TextAlign = CType(resources.GetObject("btnUpdate.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.btnUpdate, resources.GetString("btnUpdate.ToolTip"))
        Me.btnUpdate.Visible = CType(resources.GetObject("btnUpdate.Visible"), Boolean)
        '
        'btnDontUpdate
        '
        Me.btnDontUpdate.AccessibleDescription = resources.GetString("btnDontUpdate.AccessibleDescription")
        Me.btnDontUpdate.AccessibleName = resources.GetString("btnDontUpdate.AccessibleName")
        Me.btnDontUpdate.Anchor = CType(resources.GetObject("btnDontUpdate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnDontUpdate.BackgroundImage = CType(resources.GetObject("btnDontUpdate.BackgroundImage"), System.Drawing.Image)
        Me.btnDontUpdate.Dock = CType(resources.GetObject("btnDontUpdate.Dock"), System.Windows.Forms.DockStyle)
        Me.btnDontUpdate.Enabled = CType(resources.GetObject("btnDontUpdate.Enabled"), Boolean)
        Me.btnDontUpdate.FlatStyle = CType(resources.GetObject("btnDontUpdate.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnDontUpdate.Font = CType(resources.GetObject("btnDontUpdate.Font"), System.Drawing.Font)
        Me.btnDontUpdate.Image = CType(resources.GetObject("btnDontUpdate.Image"), System.Drawing.Image)
        Me.btnDontUpdate.ImageAlign = CType(resources.GetObject("btnDontUpdate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnDontUpdate.ImageIndex = CType(resources.GetObject("btnDontUpdate.ImageIndex"), Integer)
        Me.btnDontUpdate.ImeMode = CType(resources.GetObject("btnDontUpdate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnDontUpdate.Location = CType(resources.GetObject("btnDontUpdate.Location"), System.Drawing.Point)
        Me.btnDontUpdate.Name = "btnDontUpdate"
        Me.btnDontUpdate.RightToLeft = CType(resources.GetObject("btnDontUpdate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnDontUpdate.Size = CType(resources.GetObject("btnDontUpdate.Size"), System.Drawing.Size)
        Me.btnDontUpdate.TabIndex = CType(resources.GetObject("btnDontUpdate.TabIndex"), Integer)
        Me.btnDontUpdate.Text = resources.GetString("btnDontUpdate.Text")
        Me.btnDontUpdate.TextAlign = CType(resources.GetObject("btnDontUpdate.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.btnDontUpdate, resources.GetString("btnDontUpdate.ToolTip"))
        Me.btnDontUpdate.Visible = CType(resources.GetObject("btnDontUpdate.Visible"), Boolean)
        '
        'frmDownloadFile
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScale = False
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnDontUpdate)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblMessage1)
        Me.Controls.Add(Me.lblMessage2)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblDownload)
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
        Me.Name = "frmDownloadFile"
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
