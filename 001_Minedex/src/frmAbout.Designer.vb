<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
    Friend WithEvents lblProductVal As System.Windows.Forms.Label
    Friend WithEvents lblVersionVal As System.Windows.Forms.Label
    Friend WithEvents lblCopyrightVal As System.Windows.Forms.Label
    Friend WithEvents lstVersion As System.Windows.Forms.ListBox
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Public WithEvents _Line1_ As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnSys As System.Windows.Forms.Button
    Friend WithEvents picToolKit As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.lblProductVal = New System.Windows.Forms.Label()
        Me.lblVersionVal = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.lblCopyrightVal = New System.Windows.Forms.Label()
        Me.lstVersion = New System.Windows.Forms.ListBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me._Line1_ = New System.Windows.Forms.Label()
        Me.btnSys = New System.Windows.Forms.Button()
        Me.picToolKit = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'lblProductVal
        '
        Me.lblProductVal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProductVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductVal.Location = New System.Drawing.Point(80, 8)
        Me.lblProductVal.Name = "lblProductVal"
        Me.lblProductVal.Size = New System.Drawing.Size(264, 20)
        Me.lblProductVal.TabIndex = 4
        Me.lblProductVal.Text = "lblProductVal"
        Me.lblProductVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersionVal
        '
        Me.lblVersionVal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVersionVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersionVal.Location = New System.Drawing.Point(80, 32)
        Me.lblVersionVal.Name = "lblVersionVal"
        Me.lblVersionVal.Size = New System.Drawing.Size(264, 20)
        Me.lblVersionVal.TabIndex = 5
        Me.lblVersionVal.Text = "lblVersionVal"
        Me.lblVersionVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(344, 176)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(136, 32)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "btnOK"
        '
        'PictureBox
        '
        Me.PictureBox.Image = CType(resources.GetObject("PictureBox.Image"), System.Drawing.Image)
        Me.PictureBox.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(64, 152)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 10
        Me.PictureBox.TabStop = False
        '
        'lblCopyrightVal
        '
        Me.lblCopyrightVal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyrightVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyrightVal.Location = New System.Drawing.Point(80, 56)
        Me.lblCopyrightVal.Name = "lblCopyrightVal"
        Me.lblCopyrightVal.Size = New System.Drawing.Size(264, 20)
        Me.lblCopyrightVal.TabIndex = 7
        Me.lblCopyrightVal.Text = "lblCopyrightVal"
        Me.lblCopyrightVal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstVersion
        '
        Me.lstVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstVersion.ItemHeight = 15
        Me.lstVersion.Location = New System.Drawing.Point(80, 80)
        Me.lstVersion.Name = "lstVersion"
        Me.lstVersion.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstVersion.Size = New System.Drawing.Size(256, 79)
        Me.lstVersion.TabIndex = 11
        '
        'btnCopy
        '
        Me.btnCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopy.Location = New System.Drawing.Point(344, 80)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(136, 32)
        Me.btnCopy.TabIndex = 12
        Me.btnCopy.Text = "btnCopy"
        '
        'lblCopyright
        '
        Me.lblCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(8, 176)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(328, 112)
        Me.lblCopyright.TabIndex = 13
        Me.lblCopyright.Text = "Warning: This computer program is protected by copyright law and international tr" & _
            "eaties.  Unauthorized reproduction or distribution of this program, or any porti" & _
            "on of it, may result in severe civil and criminal penalties, and will be prosecu" & _
            "ted to the maximum extent possible under the law. "
        '
        '_Line1_
        '
        Me._Line1_.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Line1_.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Line1_.Location = New System.Drawing.Point(8, 168)
        Me._Line1_.Name = "_Line1_"
        Me._Line1_.Size = New System.Drawing.Size(470, 1)
        Me._Line1_.TabIndex = 14
        '
        'btnSys
        '
        Me.btnSys.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSys.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSys.Location = New System.Drawing.Point(344, 128)
        Me.btnSys.Name = "btnSys"
        Me.btnSys.Size = New System.Drawing.Size(136, 32)
        Me.btnSys.TabIndex = 15
        Me.btnSys.Text = "btnSys"
        '
        'picToolKit
        '
        Me.picToolKit.Image = CType(resources.GetObject("picToolKit.Image"), System.Drawing.Image)
        Me.picToolKit.Location = New System.Drawing.Point(256, 8)
        Me.picToolKit.Name = "picToolKit"
        Me.picToolKit.Size = New System.Drawing.Size(224, 40)
        Me.picToolKit.TabIndex = 16
        Me.picToolKit.TabStop = False
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(490, 296)
        Me.Controls.Add(Me.picToolKit)
        Me.Controls.Add(Me.btnSys)
        Me.Controls.Add(Me._Line1_)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.lstVersion)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblVersionVal)
        Me.Controls.Add(Me.lblProductVal)
        Me.Controls.Add(Me.lblCopyrightVal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Minedex Software Updater"
        Me.ResumeLayout(False)

    End Sub
End Class
