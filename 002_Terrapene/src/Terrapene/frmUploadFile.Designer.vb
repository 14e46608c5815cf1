Namespace Terrapene
Partial Class frmUploadFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents pb As Terrapene.mkccontrols.windows.forms.control.evnora_ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblFilename As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUploadFile))
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.pb = New Terrapene.mkccontrols.windows.forms.control.evnora_ProgressBar()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = resources.GetString("lblStatus.AccessibleDescription")
        Me.lblStatus.AccessibleName = resources.GetString("lblStatus.AccessibleName")
        Me.lblStatus.Anchor = CType(resources.GetObject("lblStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = CType(resources.GetObject("lblStatus.AutoSize"), Boolean)
        Me.lblStatus.Dock = CType(resources.GetObject("lblStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.lblStatus.Enabled = CType(resources.GetObject("lblStatus.Enabled"), Boolean)
        Me.lblStatus.Font = CType(resources.GetObject("lblStatus.Font"), System.Drawing.Font)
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
        Me.lblStatus.Visible = CType(resources.GetObject("lblStatus.Visible"), Boolean)
        '
        'btn_Cancel
        '
        Me.btn_Cancel.AccessibleDescription = resources.GetString("btn_Cancel.AccessibleDescription")
        Me.btn_Cancel.AccessibleName = resources.GetString("btn_Cancel.AccessibleName")
        Me.btn_Cancel.Anchor = CType(resources.GetObject("btn_Cancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn_Cancel.BackgroundImage = CType(resources.GetObject("btn_Cancel.BackgroundImage"), System.Drawing.Image)
        Me.btn_Cancel.Dock = CType(resources.GetObject("btn_Cancel.Dock"), System.Windows.Forms.DockStyle)
        Me.btn_Cancel.Enabled = CType(resources.GetObject("btn_Cancel.Enabled"), Boolean)
        Me.btn_Cancel.FlatStyle = CType(resources.GetObject("btn_Cancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn_Cancel.Font = CType(resources.GetObject("btn_Cancel.Font"), System.Drawing.Font)
        Me.btn_Cancel.Image = CType(resources.GetObject("btn_Cancel.Image"), System.Drawing.Image)
        Me.btn_Cancel.ImageAlign = CType(resources.GetObject("btn_Cancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn_Cancel.ImageIndex = CType(resources.GetObject("btn_Cancel.ImageIndex"), Integer)
        Me.btn_Cancel.ImeMode = CType(resources.GetObject("btn_Cancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn_Cancel.Location = CType(resources.GetObject("btn_Cancel.Location"), System.Drawing.Point)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.RightToLeft = CType(resources.GetObject("btn_Cancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn_Cancel.Size = CType(resources.GetObject("btn_Cancel.Size"), System.Drawing.Size)
        Me.btn_Cancel.TabIndex = CType(resources.GetObject("btn_Cancel.TabIndex"), Integer)
        Me.btn_Cancel.Text = resources.GetString("btn_Cancel.Text")
        Me.btn_Cancel.TextAlign = CType(resources.GetObject("btn_Cancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn_Cancel.Visible = CType(resources.GetObject("btn_Cancel.Visible"), Boolean)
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
        Me.pb.Value = 0
        Me.pb.Visible = CType(resources.GetObject("pb.Visible"), Boolean)
        '
        'lblFilename
        '
        Me.lblFilename.AccessibleDescription = resources.GetString("lblFilename.AccessibleDescription")
        Me.lblFilename.AccessibleName = resources.GetString("lblFilename.AccessibleName")
        Me.lblFilename.Anchor = CType(resources.GetObject("lblFilename.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFilename.AutoSize = CType(resources.GetObject("lblFilename.AutoSize"), Boolean)
        Me.lblFilename.Dock = CType(resources.GetObject("lblFilename.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFilename.Enabled = CType(resources.GetObject("lblFilename.Enabled"), Boolean)
        Me.lblFilename.Font = CType(resources.GetObject("lblFilename.Font"), System.Drawing.Font)
        Me.lblFilename.Image = CType(resources.GetObject("lblFilename.Image"), System.Drawing.Image)
        Me.lblFilename.ImageAlign = CType(resources.GetObject("lblFilename.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFilename.ImageIndex = CType(resources.GetObject("lblFilename.ImageIndex"), Integer)
        Me.lblFilename.ImeMode = CType(resources.GetObject("lblFilename.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFilename.Location = CType(resources.GetObject("lblFilename.Location"), System.Drawing.Point)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.RightToLeft = CType(resources.GetObject("lblFilename.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFilename.Size = CType(resources.GetObject("lblFilename.Size"), System.Drawing.Size)
        Me.lblFilename.TabIndex = CType(resources.GetObject("lblFilename.TabIndex"), Integer)
        Me.lblFilename.Text = resources.GetString("lblFilename.Text")
        Me.lblFilename.TextAlign = CType(resources.GetObject("lblFilename.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFilename.Visible = CType(resources.GetObject("lblFilename.Visible"), Boolean)
        '
        'frmUploadFile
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
        Me.Controls.Add(Me.lblFilename)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.lblStatus)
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
        Me.Name = "frmUploadFile"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
