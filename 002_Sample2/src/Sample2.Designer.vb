<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sample2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sample2))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PortList = New System.Windows.Forms.ListBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.EditButton = New System.Windows.Forms.Button()
        Me.SwitchButton = New System.Windows.Forms.Button()
        Me.CeramicButton = New System.Windows.Forms.Button()
        Me.PortBView = New PortView.PortView()
        Me.PortDView = New PortView.PortViewWithEnable()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Blue
        Me.ImageList1.Images.SetKeyName(0, "grayCircle.bmp")
        Me.ImageList1.Images.SetKeyName(1, "redCircle.bmp")
        Me.ImageList1.Images.SetKeyName(2, "switchOff.bmp")
        Me.ImageList1.Images.SetKeyName(3, "switchOn.bmp")
        Me.ImageList1.Images.SetKeyName(4, "switchNA.bmp")
        '
        'PortList
        '
        Me.PortList.BackColor = System.Drawing.Color.White
        Me.PortList.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PortList.ForeColor = System.Drawing.Color.Black
        Me.PortList.FormattingEnabled = True
        Me.PortList.Location = New System.Drawing.Point(168, 7)
        Me.PortList.Name = "PortList"
        Me.PortList.Size = New System.Drawing.Size(54, 69)
        Me.PortList.TabIndex = 3
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.Black
        Me.TitleLabel.Location = New System.Drawing.Point(3, 9)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(160, 38)
        Me.TitleLabel.TabIndex = 4
        Me.TitleLabel.Text = "Atmel AVR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Digital IO sample"
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.Black
        Me.CopyrightLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CopyrightLabel.Location = New System.Drawing.Point(58, 55)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(98, 24)
        Me.CopyrightLabel.TabIndex = 5
        Me.CopyrightLabel.Text = "Copyright(c) 2009." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Example Author"
        Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20
        '
        'EditButton
        '
        Me.EditButton.AutoSize = True
        Me.EditButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.EditButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.EditButton.Location = New System.Drawing.Point(227, 55)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(76, 22)
        Me.EditButton.TabIndex = 6
        Me.EditButton.Text = "パターン編集"
        Me.EditButton.UseVisualStyleBackColor = False
        '
        'SwitchButton
        '
        Me.SwitchButton.AutoSize = True
        Me.SwitchButton.BackColor = System.Drawing.Color.DodgerBlue
        Me.SwitchButton.Location = New System.Drawing.Point(227, 30)
        Me.SwitchButton.Name = "SwitchButton"
        Me.SwitchButton.Size = New System.Drawing.Size(76, 22)
        Me.SwitchButton.TabIndex = 7
        Me.SwitchButton.Tag = "1"
        Me.SwitchButton.Text = "PD変更"
        Me.SwitchButton.UseVisualStyleBackColor = False
        '
        'CeramicButton
        '
        Me.CeramicButton.AutoSize = True
        Me.CeramicButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CeramicButton.Location = New System.Drawing.Point(227, 3)
        Me.CeramicButton.Name = "CeramicButton"
        Me.CeramicButton.Size = New System.Drawing.Size(76, 22)
        Me.CeramicButton.TabIndex = 8
        Me.CeramicButton.Text = "About"
        Me.CeramicButton.UseVisualStyleBackColor = False
        '
        'PortBView
        '
        Me.PortBView.BackColor = System.Drawing.Color.White
        Me.PortBView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PortBView.ImageGap = 4
        Me.PortBView.ImageSize = New System.Drawing.Size(32, 32)
        Me.PortBView.LabelBackColor = System.Drawing.Color.White
        Me.PortBView.LabelColor = System.Drawing.Color.Black
        Me.PortBView.LabelEnable = True
        Me.PortBView.LabelGap = 2
        Me.PortBView.LabelPosition = True
        Me.PortBView.LabelPostfix = Nothing
        Me.PortBView.LabelPrefix = "PB"
        Me.PortBView.LeftOffset = 0
        Me.PortBView.Location = New System.Drawing.Point(10, 84)
        Me.PortBView.Name = "PortBView"
        Me.PortBView.RightOffset = 4
        Me.PortBView.Size = New System.Drawing.Size(296, 56)
        Me.PortBView.TabIndex = 9
        Me.PortBView.Value = CType(0, Byte)
        '
        'PortDView
        '
        Me.PortDView.BackColor = System.Drawing.Color.White
        Me.PortDView.BitDisplay = CType(127, Byte)
        Me.PortDView.BitEnable = CType(124, Byte)
        Me.PortDView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PortDView.ImageGap = 4
        Me.PortDView.ImageSize = New System.Drawing.Size(32, 64)
        Me.PortDView.LabelBackColor = System.Drawing.Color.Transparent
        Me.PortDView.LabelColor = System.Drawing.Color.Black
        Me.PortDView.LabelEnable = True
        Me.PortDView.LabelGap = 2
        Me.PortDView.LabelPosition = True
        Me.PortDView.LabelPostfix = Nothing
        Me.PortDView.LabelPrefix = "PD"
        Me.PortDView.LeftOffset = 0
        Me.PortDView.Location = New System.Drawing.Point(10, 146)
        Me.PortDView.Name = "PortDView"
        Me.PortDView.RightOffset = 4
        Me.PortDView.Size = New System.Drawing.Size(296, 88)
        Me.PortDView.TabIndex = 1
        Me.PortDView.Value = CType(76, Byte)
        '
        'Sample2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(313, 238)
        Me.Controls.Add(Me.PortBView)
        Me.Controls.Add(Me.CeramicButton)
        Me.Controls.Add(Me.SwitchButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.PortList)
        Me.Controls.Add(Me.PortDView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Sample2"
        Me.Text = "Sample2"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PortDView As PortView.PortViewWithEnable
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PortList As System.Windows.Forms.ListBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents SwitchButton As System.Windows.Forms.Button
    Friend WithEvents CeramicButton As System.Windows.Forms.Button
    Friend WithEvents PortBView As PortView.PortView

End Class
