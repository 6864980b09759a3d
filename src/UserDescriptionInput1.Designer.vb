<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserDescriptionInput1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserDescriptionInput1))
        Me.LBL1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.LBL2 = New System.Windows.Forms.Label()
        Me.DescriptionTextBox1 = New System.Windows.Forms.TextBox()
        Me.BTNrecall = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LBL4 = New System.Windows.Forms.Label()
        Me.BTNgoBack = New System.Windows.Forms.Button()
        Me.BTNgoForward = New System.Windows.Forms.Button()
        Me.BTNquit = New System.Windows.Forms.Button()
        Me.LBLmoveon = New System.Windows.Forms.Label()
        Me.ComboBoxProjectNames = New System.Windows.Forms.ComboBox()
        Me.PicBox_BC_Icon = New System.Windows.Forms.PictureBox()
        Me.LBLBackupSource = New System.Windows.Forms.Label()
        Me.LBLsourceTitle = New System.Windows.Forms.Label()
        CType(Me.PicBox_BC_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBL1
        '
        Me.LBL1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LBL1.AutoSize = True
        Me.LBL1.BackColor = System.Drawing.Color.Transparent
        Me.LBL1.Font = New System.Drawing.Font(My.Resources.Pls, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LBL1.Location = New System.Drawing.Point(18, 79)
        Me.LBL1.Name = "LBL1"
        Me.LBL1.Size = New System.Drawing.Size(165, 17)
        Me.LBL1.TabIndex = 227
        Me.LBL1.Text = "Summary of Changes:"
        Me.LBL1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LBL1, "*This brief summary will be placed within the name of the folder that contains bac" & _
                "ked-up files. (optional)")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "BC_Champ_icon.png")
        Me.ImageList1.Images.SetKeyName(1, "folder.png")
        '
        'BtnOK
        '
        Me.BtnOK.BackColor = System.Drawing.Color.Olive
        Me.BtnOK.Font = New System.Drawing.Font(My.Resources.Pls, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOK.ForeColor = System.Drawing.Color.Ivory
        Me.BtnOK.Location = New System.Drawing.Point(396, 376)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(160, 39)
        Me.BtnOK.TabIndex = 230
        Me.BtnOK.Text = "Change/Update"
        Me.ToolTip1.SetToolTip(Me.BtnOK, "Updates the most recently added backup record with any changes that have been mad" & _
                "e to the description, if any.")
        Me.BtnOK.UseVisualStyleBackColor = False
        '
        'LBL2
        '
        Me.LBL2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LBL2.AutoSize = True
        Me.LBL2.BackColor = System.Drawing.Color.Transparent
        Me.LBL2.Font = New System.Drawing.Font(My.Resources.Pls, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL2.ForeColor = System.Drawing.Color.DarkKhaki
        Me.LBL2.Location = New System.Drawing.Point(18, 305)
        Me.LBL2.Name = "LBL2"
        Me.LBL2.Size = New System.Drawing.Size(390, 17)
        Me.LBL2.TabIndex = 231
        Me.LBL2.Text = "*Click ""Cancel"" if no previous versions need to be recalled."
        Me.LBL2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DescriptionTextBox1
        '
        Me.DescriptionTextBox1.Font = New System.Drawing.Font(My.Resources.Pls, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionTextBox1.Location = New System.Drawing.Point(21, 109)
        Me.DescriptionTextBox1.Multiline = True
        Me.DescriptionTextBox1.Name = "DescriptionTextBox1"
        Me.DescriptionTextBox1.Size = New System.Drawing.Size(535, 131)
        Me.DescriptionTextBox1.TabIndex = 233
        '
        'BTNrecall
        '
        Me.BTNrecall.Font = New System.Drawing.Font(My.Resources.Pls, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTNrecall.ForeColor = System.Drawing.Color.Olive
        Me.BTNrecall.Location = New System.Drawing.Point(404, 261)
        Me.BTNrecall.Name = "BTNrecall"
        Me.BTNrecall.Size = New System.Drawing.Size(83, 26)
        Me.BTNrecall.TabIndex = 234
        Me.BTNrecall.Text = "Previous ID"
        Me.ToolTip1.SetToolTip(Me.BTNrecall, resources.GetString("BTNrecall.ToolTip"))
        Me.BTNrecall.UseVisualStyleBackColor = True
        Me.BTNrecall.Visible = False
        '
        'LBL4
        '
        Me.LBL4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LBL4.AutoSize = True
        Me.LBL4.BackColor = System.Drawing.Color.Transparent
        Me.LBL4.Font = New System.Drawing.Font(My.Resources.Pls, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.LBL4.Location = New System.Drawing.Point(18, 267)
        Me.LBL4.Name = "LBL4"
        Me.LBL4.Size = New System.Drawing.Size(64, 17)
        Me.LBL4.TabIndex = 236
        Me.LBL4.Text = "Project:"
        Me.LBL4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LBL4, "*Project name to assign to this backup. (optional)")
        '
        'BTNgoBack
        '
        Me.BTNgoBack.Font = New System.Drawing.Font(My.Resources.Pls, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTNgoBack.ForeColor = System.Drawing.Color.Olive
        Me.BTNgoBack.Location = New System.Drawing.Point(498, 250)
        Me.BTNgoBack.Name = "BTNgoBack"
        Me.BTNgoBack.Size = New System.Drawing.Size(58, 31)
        Me.BTNgoBack.TabIndex = 241
        Me.BTNgoBack.Text = "View Previous ID"
        Me.ToolTip1.SetToolTip(Me.BTNgoBack, "Click to scroll previous IDs")
        Me.BTNgoBack.UseVisualStyleBackColor = True
        Me.BTNgoBack.Visible = False
        '
        'BTNgoForward
        '
        Me.BTNgoForward.Font = New System.Drawing.Font(My.Resources.Pls, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTNgoForward.ForeColor = System.Drawing.Color.Olive
        Me.BTNgoForward.Location = New System.Drawing.Point(498, 284)
        Me.BTNgoForward.Name = "BTNgoForward"
        Me.BTNgoForward.Size = New System.Drawing.Size(58, 31)
        Me.BTNgoForward.TabIndex = 242
        Me.BTNgoForward.Text = "View Next ID"
        Me.ToolTip1.SetToolTip(Me.BTNgoForward, "Click to move to view the next ID")
        Me.BTNgoForward.UseVisualStyleBackColor = True
        Me.BTNgoForward.Visible = False
        '
        'BTNquit
        '
        Me.BTNquit.BackColor = System.Drawing.Color.Cornsilk
        Me.BTNquit.Font = New System.Drawing.Font(My.Resources.Pls, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTNquit.ForeColor = System.Drawing.Color.Olive
        Me.BTNquit.Location = New System.Drawing.Point(12, 376)
        Me.BTNquit.Name = "BTNquit"
        Me.BTNquit.Size = New System.Drawing.Size(140, 39)
        Me.BTNquit.TabIndex = 243
        Me.BTNquit.Text = "Cancel w/o Changes"
        Me.ToolTip1.SetToolTip(Me.BTNquit, "Backups will be made w/o changing any details of recent backup... previous backu" & _
                "ps are recallable.")
        Me.BTNquit.UseVisualStyleBackColor = False
        '
        'LBLmoveon
        '
        Me.LBLmoveon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LBLmoveon.AutoSize = True
        Me.LBLmoveon.BackColor = System.Drawing.Color.Yellow
        Me.LBLmoveon.Font = New System.Drawing.Font(My.Resources.Pls, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLmoveon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LBLmoveon.Location = New System.Drawing.Point(5, 327)
        Me.LBLmoveon.Name = "LBLmoveon"
        Me.LBLmoveon.Padding = New System.Windows.Forms.Padding(5)
        Me.LBLmoveon.Size = New System.Drawing.Size(556, 44)
        Me.LBLmoveon.TabIndex = 238
        Me.LBLmoveon.Text = "ALERT ABOUT LAST BACKUP"
        Me.LBLmoveon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LBLmoveon.Visible = False
        '
        'ComboBoxProjectNames
        '
        Me.ComboBoxProjectNames.Font = New System.Drawing.Font(My.Resources.Pls, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxProjectNames.FormattingEnabled = True
        Me.ComboBoxProjectNames.Location = New System.Drawing.Point(90, 263)
        Me.ComboBoxProjectNames.Name = "ComboBoxProjectNames"
        Me.ComboBoxProjectNames.Size = New System.Drawing.Size(311, 24)
        Me.ComboBoxProjectNames.TabIndex = 235
        '
        'PicBox_BC_Icon
        '
        Me.PicBox_BC_Icon.Image = My.Resources.BC_Champ_icon_transparent_b1
        Me.PicBox_BC_Icon.Location = New System.Drawing.Point(21, 14)
        Me.PicBox_BC_Icon.Name = "PicBox_BC_Icon"
        Me.PicBox_BC_Icon.Size = New System.Drawing.Size(365, 40)
        Me.PicBox_BC_Icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBox_BC_Icon.TabIndex = 237
        Me.PicBox_BC_Icon.TabStop = False
        '
        'LBLBackupSource
        '
        Me.LBLBackupSource.AutoSize = True
        Me.LBLBackupSource.Font = New System.Drawing.Font(My.Resources.Pls, 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLBackupSource.ForeColor = System.Drawing.Color.Olive
        Me.LBLBackupSource.Location = New System.Drawing.Point(508, 23)
        Me.LBLBackupSource.Name = "LBLBackupSource"
        Me.LBLBackupSource.Size = New System.Drawing.Size(32, 31)
        Me.LBLBackupSource.TabIndex = 240
        Me.LBLBackupSource.Text = "<"
        Me.LBLBackupSource.Visible = False
        '
        'LBLsourceTitle
        '
        Me.LBLsourceTitle.AutoSize = True
        Me.LBLsourceTitle.Font = New System.Drawing.Font(My.Resources.Pls, 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLsourceTitle.ForeColor = System.Drawing.Color.Olive
        Me.LBLsourceTitle.Location = New System.Drawing.Point(400, 29)
        Me.LBLsourceTitle.Name = "LBLsourceTitle"
        Me.LBLsourceTitle.Size = New System.Drawing.Size(103, 25)
        Me.LBLsourceTitle.TabIndex = 239
        Me.LBLsourceTitle.Text = "Source:"
        Me.LBLsourceTitle.Visible = False
        '
        'UserDescriptionInput1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(570, 423)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTNquit)
        Me.Controls.Add(Me.BTNgoForward)
        Me.Controls.Add(Me.BTNgoBack)
        Me.Controls.Add(Me.LBLBackupSource)
        Me.Controls.Add(Me.LBLsourceTitle)
        Me.Controls.Add(Me.LBLmoveon)
        Me.Controls.Add(Me.PicBox_BC_Icon)
        Me.Controls.Add(Me.LBL4)
        Me.Controls.Add(Me.ComboBoxProjectNames)
        Me.Controls.Add(Me.BTNrecall)
        Me.Controls.Add(Me.DescriptionTextBox1)
        Me.Controls.Add(Me.LBL2)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.LBL1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Name = "UserDescriptionInput1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.PicBox_BC_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBL1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents LBL2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents BTNrecall As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ComboBoxProjectNames As System.Windows.Forms.ComboBox
    Friend WithEvents LBL4 As System.Windows.Forms.Label
    Friend WithEvents PicBox_BC_Icon As System.Windows.Forms.PictureBox
    Friend WithEvents LBLmoveon As System.Windows.Forms.Label
    Friend WithEvents LBLBackupSource As System.Windows.Forms.Label
    Friend WithEvents LBLsourceTitle As System.Windows.Forms.Label
    Friend WithEvents BTNgoBack As System.Windows.Forms.Button
    Friend WithEvents BTNgoForward As System.Windows.Forms.Button
    Friend WithEvents BTNquit As System.Windows.Forms.Button
End Class
