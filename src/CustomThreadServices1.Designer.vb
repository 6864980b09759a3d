<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomThreadServices1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomThreadServices1))
        Me.LBLvol = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BTN100 = New System.Windows.Forms.Button
        Me.BTN75 = New System.Windows.Forms.Button
        Me.BTN50 = New System.Windows.Forms.Button
        Me.BTN25 = New System.Windows.Forms.Button
        Me.BTNmute = New System.Windows.Forms.Button
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBLvol
        '
        Me.LBLvol.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LBLvol.BackColor = System.Drawing.Color.Transparent
        Me.LBLvol.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLvol.ForeColor = System.Drawing.Color.Olive
        Me.LBLvol.Location = New System.Drawing.Point(27, 17)
        Me.LBLvol.Name = "LBLvol"
        Me.LBLvol.Size = New System.Drawing.Size(67, 22)
        Me.LBLvol.TabIndex = 227
        Me.LBLvol.Text = "Beep Level"
        Me.LBLvol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Music1.ico")
        Me.ImageList1.Images.SetKeyName(1, "Music.ico")
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.AutoSize = True
        Me.NumericUpDown1.BackColor = System.Drawing.Color.Olive
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDown1.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "BeepLevel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDown1.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.ForeColor = System.Drawing.Color.White
        Me.NumericUpDown1.Location = New System.Drawing.Point(136, 17)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 23)
        Me.NumericUpDown1.TabIndex = 229
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = My.MySettings.Default.BeepLevel
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(69, 358)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(110, 39)
        Me.BtnOK.TabIndex = 230
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BTN100
        '
        Me.BTN100.Location = New System.Drawing.Point(42, 68)
        Me.BTN100.Name = "BTN100"
        Me.BTN100.Size = New System.Drawing.Size(154, 33)
        Me.BTN100.TabIndex = 231
        Me.BTN100.Text = "1000  Freqcy , Lvl 100%"
        Me.BTN100.UseVisualStyleBackColor = True
        '
        'BTN75
        '
        Me.BTN75.Location = New System.Drawing.Point(54, 120)
        Me.BTN75.Name = "BTN75"
        Me.BTN75.Size = New System.Drawing.Size(142, 33)
        Me.BTN75.TabIndex = 232
        Me.BTN75.Text = "1000 Freqcy , Lvl 75%"
        Me.BTN75.UseVisualStyleBackColor = True
        '
        'BTN50
        '
        Me.BTN50.Location = New System.Drawing.Point(69, 172)
        Me.BTN50.Name = "BTN50"
        Me.BTN50.Size = New System.Drawing.Size(127, 33)
        Me.BTN50.TabIndex = 233
        Me.BTN50.Text = "1000 Freqcy , Lvl 50%"
        Me.BTN50.UseVisualStyleBackColor = True
        '
        'BTN25
        '
        Me.BTN25.Location = New System.Drawing.Point(98, 224)
        Me.BTN25.Name = "BTN25"
        Me.BTN25.Size = New System.Drawing.Size(98, 33)
        Me.BTN25.TabIndex = 234
        Me.BTN25.Text = "2000 Freqcy , Lvl 25%"
        Me.BTN25.UseVisualStyleBackColor = True
        '
        'BTNmute
        '
        Me.BTNmute.Location = New System.Drawing.Point(124, 276)
        Me.BTNmute.Name = "BTNmute"
        Me.BTNmute.Size = New System.Drawing.Size(72, 33)
        Me.BTNmute.TabIndex = 235
        Me.BTNmute.Text = "2000 Freqcy"
        Me.BTNmute.UseVisualStyleBackColor = True
        '
        'CustomThreadServices1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(242, 415)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTNmute)
        Me.Controls.Add(Me.BTN25)
        Me.Controls.Add(Me.BTN50)
        Me.Controls.Add(Me.BTN75)
        Me.Controls.Add(Me.BTN100)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.LBLvol)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Name = "CustomThreadServices1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBLvol As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BTN100 As System.Windows.Forms.Button
    Friend WithEvents BTN75 As System.Windows.Forms.Button
    Friend WithEvents BTN50 As System.Windows.Forms.Button
    Friend WithEvents BTN25 As System.Windows.Forms.Button
    Friend WithEvents BTNmute As System.Windows.Forms.Button
End Class
