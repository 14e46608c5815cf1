Partial Class frmError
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
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnDetails As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmError))
        Me.txtError = New System.Windows.Forms.TextBox
        Me.pbIcon = New System.Windows.Forms.PictureBox
        Me.lblError = New System.Windows.Forms.Label
        Me.btnCopy = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnDetails = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtError
        '
        Me.txtError.AccessibleDescription = resources.GetString("txtError.AccessibleDescription")
        Me.txtError.AccessibleName = resources.GetString("txtError.AccessibleName")
        Me.txtError.Anchor = CType(resources.GetObject("txtError.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtError.AutoSize = CType(resources.GetObject("txtError.AutoSize"), Boolean)
        Me.txtError.BackgroundImage = CType(resources.GetObject("txtError.BackgroundImage"), System.Drawing.Image)
        Me.txtError.Dock = CType(resources.GetObject("txtError.Dock"), System.Windows.Forms.DockStyle)
        Me.txtError.Enabled = CType(resources.GetObject("txtError.Enabled"), Boolean)
        Me.txtError.Font = CType(resources.GetObject("txtError.Font"), System.Drawing.Font)
        Me.txtError.ImeMode = CType(resources.GetObject("txtError.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtError.Location = CType(resources.GetObject("txtError.Location"), System.Drawing.Point)
        Me.txtError.MaxLength = CType(resources.GetObject("txtError.MaxLength"), Integer)
        Me.txtError.Multiline = CType(resources.GetObject("txtError.Multiline"), Boolean)
        Me.txtError.Name = "txtError"
        Me.txtError.PasswordChar = CType(resources.GetObject("txtError.PasswordChar"), Char)
        Me.txtError.ReadOnly = True
        Me.txtError.RightToLeft = CType(resources.GetObject("txtError.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtError.ScrollBars = CType(resources.GetObject("txtError.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtError.Size = CType(resources.GetObject("txtError.Size"), System.Drawing.Size)
        Me.txtError.TabIndex = CType(resources.GetObject("txtError.TabIndex"), Integer)
        Me.txtError.Text = resources.GetString("txtError.Text")
        Me.txtError.TextAlign = CType(resources.GetObject("txtError.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtError.Visible = CType(resources.GetObject("txtError.Visible"), Boolean)
        Me.txtError.WordWrap = CType(resources.GetObject("txtError.WordWrap"), Boolean)
        '
        'pbIcon
        '
        Me.pbIcon.AccessibleDescription = resources.GetString("pbIcon.AccessibleDescription")
        Me.pbIcon.AccessibleName = resources.GetString("pbIcon.AccessibleName")
        Me.pbIcon.Anchor = CType(resources.GetObject("pbIcon.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.pbIcon.BackgroundImage = CType(resources.GetObject("pbIcon.BackgroundImage"), System.Drawing.Image)
        Me.pbIcon.Dock = CType(resources.GetObject("pbIcon.Dock"), System.Windows.Forms.DockStyle)
        Me.pbIcon.Enabled = CType(resources.GetObject("pbIcon.Enabled"), Boolean)
        Me.pbIcon.Font = CType(resources.GetObject("pbIcon.Font"), System.Drawing.Font)
        Me.pbIcon.Image = CType(resources.GetObject("pbIcon.Image"), System.Drawing.Image)
        Me.pbIcon.ImeMode = CType(resources.GetObject("pbIcon.ImeMode"), System.Windows.Forms.ImeMode)
        Me.pbIcon.Location = CType(resources.GetObject("pbIcon.Location"), System.Drawing.Point)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.RightToLeft = CType(resources.GetObject("pbIcon.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.pbIcon.Size = CType(resources.GetObject("pbIcon.Size"), System.Drawing.Size)
        Me.pbIcon.SizeMode = CType(resources.GetObject("pbIcon.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.pbIcon.TabIndex = CType(resources.GetObject("pbIcon.TabIndex"), Integer)
        Me.pbIcon.TabStop = False
        Me.pbIcon.Text = resources.GetString("pbIcon.Text")
        Me.pbIcon.Visible = CType(resources.GetObject("pbIcon.Visible"), Boolean)
        '
        'lblError
        '
        Me.lblError.AccessibleDescription = resources.GetString("lblError.AccessibleDescription")
        Me.lblError.AccessibleName = resources.GetString("lblError.AccessibleName")
        Me.lblError.Anchor = CType(resources.GetObject("lblError.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblError.AutoSize = CType(resources.GetObject("lblError.AutoSize"), Boolean)
        Me.lblError.Dock = CType(resources.GetObject("lblError.Dock"), System.Windows.Forms.DockStyle)
        Me.lblError.Enabled = CType(resources.GetObject("lblError.Enabled"), Boolean)
        Me.lblError.Font = CType(resources.GetObject("lblError.Font"), System.Drawing.Font)
        Me.lblError.Image = CType(resources.GetObject("lblError.Image"), System.Drawing.Image)
        Me.lblError.ImageAlign = CType(resources.GetObject("lblError.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblError.ImageIndex = CType(resources.GetObject("lblError.ImageIndex"), Integer)
        Me.lblError.ImeMode = CType(resources.GetObject("lblError.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblError.Location = CType(resources.GetObject("lblError.Location"), System.Drawing.Point)
        Me.lblError.Name = "lblError"
        Me.lblError.RightToLeft = CType(resources.GetObject("lblError.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblError.Size = CType(resources.GetObject("lblError.Size"), System.Drawing.Size)
        Me.lblError.TabIndex = CType(resources.GetObject("lblError.TabIndex"), Integer)
        Me.lblError.Text = resources.GetString("lblError.Text")
        Me.lblError.TextAlign = CType(resources.GetObject("lblError.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblError.Visible = CType(resources.GetObject("lblError.Visible"), Boolean)
        '
        'btnCopy
        '
        Me.btnCopy.AccessibleDescription = resources.GetString("btnCopy.AccessibleDescription")
        Me.btnCopy.AccessibleName = resources.GetString("btnCopy.AccessibleName")
        Me.btnCopy.Anchor = CType(resources.GetObject("btnCopy.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.BackgroundImage = CType(resources.GetObject("btnCopy.BackgroundImage"), System.Drawing.Image)
        Me.btnCopy.Dock = CType(resources.GetObject("btnCopy.Dock"), System.Windows.Forms.DockStyle)
        Me.btnCopy.Enabled = CType(resources.GetObject("btnCopy.Enabled"), Boolean)
        Me.btnCopy.FlatStyle = CType(resources.GetObject("btnCopy.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnCopy.Font = CType(resources.GetObject("btnCopy.Font"), System.Drawing.Font)
        Me.btnCopy.Image = CType(resources.GetObject("btnCopy.Image"), System.Drawing.Image)
        Me.btnCopy.ImageAlign = CType(resources.GetObject("btnCopy.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnCopy.ImageIndex = CType(resources.GetObject("btnCopy.ImageIndex"), Integer)
        Me.btnCopy.ImeMode = CType(resources.GetObject("btnCopy.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnCopy.Location = CType(resources.GetObject("btnCopy.Location"), System.Drawing.Point)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.RightToLeft = CType(resources.GetObject("btnCopy.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnCopy.Size = CType(resources.GetObject("btnCopy.Size"), System.Drawing.Size)
        Me.btnCopy.TabIndex = CType(resources.GetObject("btnCopy.TabIndex"), Integer)
        Me.btnCopy.Text = resources.GetString("btnCopy.Text")
        Me.btnCopy.TextAlign = CType(resources.GetObject("btnCopy.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnCopy.Visible = CType(resources.GetObject("btnCopy.Visible"), Boolean)
        '
        'Timer1
        '
        '
        'btnDetails
        '
        Me.btnDetails.AccessibleDescription = resources.GetString("btnDetails.AccessibleDescription")
        Me.btnDetails.AccessibleName = resources.GetString("btnDetails.AccessibleName")
        Me.btnDetails.Anchor = CType(resources.GetObject("btnDetails.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnDetails.BackgroundImage = CType(resources.GetObject("btnDetails.BackgroundImage"), System.Drawing.Image)
        Me.btnDetails.Dock = CType(resources.GetObject("btnDetails.Dock"), System.Windows.Forms.DockStyle)
        Me.btnDetails.Enabled = CType(resources.GetObject("btnDetails.Enabled"), Boolean)
        Me.btnDetails.FlatStyle = CType(resources.GetObject("btnDetails.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnDetails.Font = CType(resources.GetObject("btnDetails.Font"), System.Drawing.Font)
        Me.btnDetails.Image = CType(resources.GetObject("btnDetails.Image"), System.Drawing.Image)
        Me.btnDetails.ImageAlign = CType(resources.GetObject("btnDetails.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnDetails.ImageIndex = CType(resources.GetObject("btnDetails.ImageIndex"), Integer)
        Me.btnDetails.ImeMode = CType(resources.GetObject("btnDetails.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnDetails.Location = CType(resources.GetObject("btnDetails.Location"), System.Drawing.Point)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.RightToLeft = CType(resources.GetObject("btnDetails.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnDetails.Size = CType(resources.GetObject("btnDetails.Size"), System.Drawing.Size)
        Me.btnDetails.TabIndex = CType(resources.GetObject("btnDetails.TabIndex"), Integer)
        Me.btnDetails.Text = resources.GetString("btnDetails.Text")
        Me.btnDetails.TextAlign = CType(resources.GetObject("btnDetails.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnDetails.Visible = CType(resources.GetObject("btnDetails.Visible"), Boolean)
        '
        'btnClose
        '
        Me.btnClose.AccessibleDescription = resources.GetString("btnClose.AccessibleDescription")
        Me.btnClose.AccessibleName = resources.GetString("btnClose.AccessibleName")
        Me.btnClose.Anchor = CType(resources.GetObject("btnClose.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.Dock = CType(resources.GetObject("btnClose.Dock"), System.Windows.Forms.DockStyle)
        Me.btnClose.Enabled = CType(resources.GetObject("btnClose.Enabled"), Boolean)
        Me.btnClose.FlatStyle = CType(resources.GetObject("btnClose.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnClose.Font = CType(resources.GetObject("btnClose.Font"), System.Drawing.Font)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = CType(resources.GetObject("btnClose.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnClose.ImageIndex = CType(resources.GetObject("btnClose.ImageIndex"), Integer)
        Me.btnClose.ImeMode = CType(resources.GetObject("btnClose.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnClose.Location = CType(resources.GetObject("btnClose.Location"), System.Drawing.Point)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = CType(resources.GetObject("btnClose.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnClose.Size = CType(resources.GetObject("btnClose.Size"), System.Drawing.Size)
        Me.btnClose.TabIndex = CType(resources.GetObject("btnClose.TabIndex"), Integer)
        Me.btnClose.Text = resources.GetString("btnClose.Text")
        Me.btnClose.TextAlign = CType(resources.GetObject("btnClose.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnClose.Visible = CType(resources.GetObject("btnClose.Visible"), Boolean)
        '
        'frmError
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
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.pbIcon)
        Me.Controls.Add(Me.txtError)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmError"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
