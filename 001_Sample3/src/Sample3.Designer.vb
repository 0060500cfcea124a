<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sample3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sample3))
        Me.CeramicButton = New System.Windows.Forms.Button()
        Me.SwitchButton = New System.Windows.Forms.Button()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.PortList = New System.Windows.Forms.ListBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DeviceList = New System.Windows.Forms.ComboBox()
        Me.ToolTipLabel = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.PortDView = New PortView.PortViewWithEnable()
        Me.PortBView = New PortView.PortView()
        Me.SuspendLayout()
        '
        'CeramicButton
        '
        Me.CeramicButton.BackColor = System.Drawing.Color.Transparent
        Me.CeramicButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CeramicButton.Location = New System.Drawing.Point(121, 81)
        Me.CeramicButton.Name = "CeramicButton"
        Me.CeramicButton.Size = New System.Drawing.Size(8, 14)
        Me.CeramicButton.TabIndex = 15
        Me.CeramicButton.UseVisualStyleBackColor = False
        '
        'SwitchButton
        '
        Me.SwitchButton.BackColor = System.Drawing.Color.DodgerBlue
        Me.SwitchButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SwitchButton.Location = New System.Drawing.Point(137, 63)
        Me.SwitchButton.Name = "SwitchButton"
        Me.SwitchButton.Size = New System.Drawing.Size(7, 14)
        Me.SwitchButton.TabIndex = 14
        Me.SwitchButton.Tag = ""
        Me.SwitchButton.UseVisualStyleBackColor = False
        '
        'EditButton
        '
        Me.EditButton.BackColor = System.Drawing.Color.Transparent
        Me.EditButton.BackgroundImage = CType(resources.GetObject("EditButton.BackgroundImage"), System.Drawing.Image)
        Me.EditButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.EditButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EditButton.Location = New System.Drawing.Point(20, 64)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(8, 18)
        Me.EditButton.TabIndex = 13
        Me.EditButton.UseVisualStyleBackColor = False
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CopyrightLabel.ForeColor = System.Drawing.Color.Black
        Me.CopyrightLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CopyrightLabel.Location = New System.Drawing.Point(164, 185)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(168, 12)
        Me.CopyrightLabel.TabIndex = 12
        Me.CopyrightLabel.Text = "Copyright(c) 2009 Kenta Mori"
        Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PortList
        '
        Me.PortList.BackColor = System.Drawing.Color.ForestGreen
        Me.PortList.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PortList.ForeColor = System.Drawing.Color.White
        Me.PortList.FormattingEnabled = True
        Me.PortList.Location = New System.Drawing.Point(237, 81)
        Me.PortList.Name = "PortList"
        Me.PortList.Size = New System.Drawing.Size(51, 56)
        Me.PortList.TabIndex = 10
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Transparent
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CloseButton.CausesValidation = False
        Me.CloseButton.FlatAppearance.BorderColor = System.Drawing.Color.Brown
        Me.CloseButton.FlatAppearance.BorderSize = 3
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.White
        Me.CloseButton.Location = New System.Drawing.Point(12, 113)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(25, 25)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "終"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "grayCircle.bmp")
        Me.ImageList1.Images.SetKeyName(1, "redCircle.bmp")
        Me.ImageList1.Images.SetKeyName(2, "greenCircle.bmp")
        Me.ImageList1.Images.SetKeyName(3, "blueCircle.bmp")
        Me.ImageList1.Images.SetKeyName(4, "switchOff.bmp")
        Me.ImageList1.Images.SetKeyName(5, "switchOn.bmp")
        Me.ImageList1.Images.SetKeyName(6, "switchNA.bmp")
        '
        'SerialPort1
        '
        Me.SerialPort1.ReadTimeout = 10
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 50
        '
        'DeviceList
        '
        Me.DeviceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DeviceList.DropDownWidth = 200
        Me.DeviceList.FormattingEnabled = True
        Me.DeviceList.Items.AddRange(New Object() {"ATtyny2313", "PIC16F648A", "78K0 USBマイコン トラ技2008-09付録"})
        Me.DeviceList.Location = New System.Drawing.Point(26, 70)
        Me.DeviceList.Name = "DeviceList"
        Me.DeviceList.Size = New System.Drawing.Size(108, 20)
        Me.DeviceList.TabIndex = 19
        '
        'ToolTipLabel
        '
        Me.ToolTipLabel.AutoSize = True
        Me.ToolTipLabel.BackColor = System.Drawing.SystemColors.Info
        Me.ToolTipLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ToolTipLabel.Location = New System.Drawing.Point(310, 136)
        Me.ToolTipLabel.Name = "ToolTipLabel"
        Me.ToolTipLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.ToolTipLabel.Size = New System.Drawing.Size(78, 20)
        Me.ToolTipLabel.TabIndex = 20
        Me.ToolTipLabel.Text = "ToolTipLabel"
        Me.ToolTipLabel.Visible = False
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.Location = New System.Drawing.Point(344, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 22)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.AutoSize = True
        Me.Button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button2.Location = New System.Drawing.Point(344, 24)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(55, 22)
        Me.Button2.TabIndex = 22
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.AutoSize = True
        Me.Button3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button3.Location = New System.Drawing.Point(344, 45)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(55, 22)
        Me.Button3.TabIndex = 23
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.Black
        Me.TitleLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TitleLabel.Location = New System.Drawing.Point(163, 169)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(173, 16)
        Me.TitleLabel.TabIndex = 24
        Me.TitleLabel.Text = "Digital In-Out Sample"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PortDView
        '
        Me.PortDView.BackColor = System.Drawing.Color.Transparent
        Me.PortDView.BitDisplay = CType(127, Byte)
        Me.PortDView.BitEnable = CType(127, Byte)
        Me.PortDView.ImageGap = 2
        Me.PortDView.ImageSize = New System.Drawing.Size(12, 24)
        Me.PortDView.LabelBackColor = System.Drawing.Color.Khaki
        Me.PortDView.LabelColor = System.Drawing.Color.Black
        Me.PortDView.LabelEnable = True
        Me.PortDView.LabelGap = 4
        Me.PortDView.LabelPosition = True
        Me.PortDView.LabelPostfix = Nothing
        Me.PortDView.LabelPrefix = Nothing
        Me.PortDView.Location = New System.Drawing.Point(22, 148)
        Me.PortDView.Name = "PortDView"
        Me.PortDView.Size = New System.Drawing.Size(112, 50)
        Me.PortDView.TabIndex = 17
        Me.PortDView.Value = CType(76, Byte)
        '
        'PortBView
        '
        Me.PortBView.BackColor = System.Drawing.Color.Transparent
        Me.PortBView.ImageGap = 0
        Me.PortBView.ImageSize = New System.Drawing.Size(32, 32)
        Me.PortBView.LabelBackColor = System.Drawing.Color.Transparent
        Me.PortBView.LabelColor = System.Drawing.Color.White
        Me.PortBView.LabelEnable = True
        Me.PortBView.LabelGap = 4
        Me.PortBView.LabelPosition = False
        Me.PortBView.LabelPostfix = Nothing
        Me.PortBView.LabelPrefix = "PB"
        Me.PortBView.Location = New System.Drawing.Point(20, 0)
        Me.PortBView.Name = "PortBView"
        Me.PortBView.Size = New System.Drawing.Size(256, 58)
        Me.PortBView.TabIndex = 16
        Me.PortBView.Value = CType(0, Byte)
        '
        'Sample3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(400, 200)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ToolTipLabel)
        Me.Controls.Add(Me.DeviceList)
        Me.Controls.Add(Me.PortDView)
        Me.Controls.Add(Me.PortBView)
        Me.Controls.Add(Me.CeramicButton)
        Me.Controls.Add(Me.SwitchButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.PortList)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Sample3"
        Me.Text = "Sample3"
        Me.TransparencyKey = System.Drawing.Color.Blue
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CeramicButton As System.Windows.Forms.Button
    Friend WithEvents SwitchButton As System.Windows.Forms.Button
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents PortList As System.Windows.Forms.ListBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PortBView As PortView.PortView
    Friend WithEvents PortDView As PortView.PortViewWithEnable
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents DeviceList As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipLabel As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label

End Class
