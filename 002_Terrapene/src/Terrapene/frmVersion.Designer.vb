Namespace Terrapene
Partial Class frmVersion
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lstVersion As System.Windows.Forms.ListBox
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVersion))
        Me.lstVersion = New System.Windows.Forms.ListBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstVersion
        '
        Me.lstVersion.AccessibleDescription = resources.GetString("lstVersion.AccessibleDescription")
        Me.lstVersion.AccessibleName = resources.GetString("lstVersion.AccessibleName")
        Me.lstVersion.Anchor = CType(resources.GetObject("lstVersion.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lstVersion.BackgroundImage = CType(resources.GetObject("lstVersion.BackgroundImage"), System.Drawing.Image)
        Me.lstVersion.ColumnWidth = CType(resources.GetObject("lstVersion.ColumnWidth"), Integer)
        Me.lstVersion.Dock = CType(resources.GetObject("lstVersion.Dock"), System.Windows.Forms.DockStyle)
        Me.lstVersion.Enabled = CType(resources.GetObject("lstVersion.Enabled"), Boolean)
        Me.lstVersion.Font = CType(resources.GetObject("lstVersion.Font"), System.Drawing.Font)
        Me.lstVersion.HorizontalExtent = CType(resources.GetObject("lstVersion.HorizontalExtent"), Integer)
        Me.lstVersion.HorizontalScrollbar = CType(resources.GetObject("lstVersion.HorizontalScrollbar"), Boolean)
        Me.lstVersion.ImeMode = CType(resources.GetObject("lstVersion.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lstVersion.IntegralHeight = CType(resources.GetObject("lstVersion.IntegralHeight"), Boolean)
        Me.lstVersion.ItemHeight = CType(resources.GetObject("lstVersion.ItemHeight"), Integer)
        Me.lstVersion.Location = CType(resources.GetObject("lstVersion.Location"), System.Drawing.Point)
        Me.lstVersion.Name = "lstVersion"
        Me.lstVersion.RightToLeft = CType(resources.GetObject("lstVersion.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lstVersion.ScrollAlwaysVisible = CType(resources.GetObject("lstVersion.ScrollAlwaysVisible"), Boolean)
        Me.lstVersion.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstVersion.Size = CType(resources.GetObject("lstVersion.Size"), System.Drawing.Size)
        Me.lstVersion.TabIndex = CType(resources.GetObject("lstVersion.TabIndex"), Integer)
        Me.lstVersion.Visible = CType(resources.GetObject("lstVersion.Visible"), Boolean)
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
        'btnOK
        '
        Me.btnOK.AccessibleDescription = resources.GetString("btnOK.AccessibleDescription")
        Me.btnOK.AccessibleName = resources.GetString("btnOK.AccessibleName")
        Me.btnOK.Anchor = CType(resources.GetObject("btnOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Dock = CType(resources.GetObject("btnOK.Dock"), System.Windows.Forms.DockStyle)
        Me.btnOK.Enabled = CType(resources.GetObject("btnOK.Enabled"), Boolean)
        Me.btnOK.FlatStyle = CType(resources.GetObject("btnOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnOK.Font = CType(resources.GetObject("btnOK.Font"), System.Drawing.Font)
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = CType(resources.GetObject("btnOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnOK.ImageIndex = CType(resources.GetObject("btnOK.ImageIndex"), Integer)
        Me.btnOK.ImeMode = CType(resources.GetObject("btnOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnOK.Location = CType(resources.GetObject("btnOK.Location"), System.Drawing.Point)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = CType(resources.GetObject("btnOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnOK.Size = CType(resources.GetObject("btnOK.Size"), System.Drawing.Size)
        Me.btnOK.TabIndex = CType(resources.GetObject("btnOK.TabIndex"), Integer)
        Me.btnOK.Text = resources.GetString("btnOK.Text")
        Me.btnOK.TextAlign = CType(resources.GetObject("btnOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnOK.Visible = CType(resources.GetObject("btnOK.Visible"), Boolean)
        '
        'frmVersion
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.lstVersion)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmVersion"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
