<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PatternEdit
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.EditPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataSize = New System.Windows.Forms.NumericUpDown()
        Me.ReadBinary = New System.Windows.Forms.Button()
        Me.WriteBinary = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReadHex2 = New System.Windows.Forms.Button()
        Me.ReadHex = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.WriteHex2 = New System.Windows.Forms.Button()
        Me.WriteHex = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Rectangle = New System.Windows.Forms.RadioButton()
        Me.Circle = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Square = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.EditPanel.SuspendLayout()
        CType(Me.DataSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(421, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(93, 59)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(13, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(13, 33)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.AccessibleRole = System.Windows.Forms.AccessibleRole.ScrollBar
        Me.VScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScrollBar1.LargeChange = 24
        Me.VScrollBar1.Location = New System.Drawing.Point(388, 0)
        Me.VScrollBar1.Maximum = 10000
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(17, 471)
        Me.VScrollBar1.TabIndex = 1
        '
        'EditPanel
        '
        Me.EditPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.EditPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.EditPanel.Controls.Add(Me.VScrollBar1)
        Me.EditPanel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EditPanel.Location = New System.Drawing.Point(0, 0)
        Me.EditPanel.Name = "EditPanel"
        Me.EditPanel.Size = New System.Drawing.Size(409, 475)
        Me.EditPanel.TabIndex = 2
        Me.EditPanel.TabStop = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(426, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "データサイズ"
        '
        'DataSize
        '
        Me.DataSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataSize.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataSize.Location = New System.Drawing.Point(428, 92)
        Me.DataSize.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.DataSize.Name = "DataSize"
        Me.DataSize.Size = New System.Drawing.Size(84, 23)
        Me.DataSize.TabIndex = 4
        Me.DataSize.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'ReadBinary
        '
        Me.ReadBinary.Location = New System.Drawing.Point(5, 74)
        Me.ReadBinary.Name = "ReadBinary"
        Me.ReadBinary.Size = New System.Drawing.Size(75, 23)
        Me.ReadBinary.TabIndex = 5
        Me.ReadBinary.Text = "バイナリ"
        Me.ReadBinary.UseVisualStyleBackColor = True
        '
        'WriteBinary
        '
        Me.WriteBinary.Location = New System.Drawing.Point(7, 74)
        Me.WriteBinary.Name = "WriteBinary"
        Me.WriteBinary.Size = New System.Drawing.Size(75, 23)
        Me.WriteBinary.TabIndex = 6
        Me.WriteBinary.Text = "バイナリ"
        Me.WriteBinary.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.RestoreDirectory = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.RestoreDirectory = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.ReadHex2)
        Me.Panel1.Controls.Add(Me.ReadHex)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ReadBinary)
        Me.Panel1.Location = New System.Drawing.Point(423, 145)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(91, 104)
        Me.Panel1.TabIndex = 7
        '
        'ReadHex2
        '
        Me.ReadHex2.Location = New System.Drawing.Point(5, 49)
        Me.ReadHex2.Name = "ReadHex2"
        Me.ReadHex2.Size = New System.Drawing.Size(75, 23)
        Me.ReadHex2.TabIndex = 7
        Me.ReadHex2.Text = "16進(0x)"
        Me.ReadHex2.UseVisualStyleBackColor = True
        '
        'ReadHex
        '
        Me.ReadHex.Location = New System.Drawing.Point(5, 24)
        Me.ReadHex.Name = "ReadHex"
        Me.ReadHex.Size = New System.Drawing.Size(75, 23)
        Me.ReadHex.TabIndex = 6
        Me.ReadHex.Text = "16進（&&H)"
        Me.ReadHex.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "ファイル読込"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.WriteHex2)
        Me.Panel2.Controls.Add(Me.WriteHex)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.WriteBinary)
        Me.Panel2.Location = New System.Drawing.Point(421, 255)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(91, 105)
        Me.Panel2.TabIndex = 8
        '
        'WriteHex2
        '
        Me.WriteHex2.Location = New System.Drawing.Point(7, 49)
        Me.WriteHex2.Name = "WriteHex2"
        Me.WriteHex2.Size = New System.Drawing.Size(75, 23)
        Me.WriteHex2.TabIndex = 8
        Me.WriteHex2.Text = "16進(0x)"
        Me.WriteHex2.UseVisualStyleBackColor = True
        '
        'WriteHex
        '
        Me.WriteHex.Location = New System.Drawing.Point(7, 24)
        Me.WriteHex.Name = "WriteHex"
        Me.WriteHex.Size = New System.Drawing.Size(75, 23)
        Me.WriteHex.TabIndex = 7
        Me.WriteHex.Text = "16進(&&H)"
        Me.WriteHex.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "ファイル書込"
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.Location = New System.Drawing.Point(437, 121)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(65, 18)
        Me.ClearButton.TabIndex = 9
        Me.ClearButton.Text = "データクリア"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Square)
        Me.Panel3.Controls.Add(Me.Rectangle)
        Me.Panel3.Controls.Add(Me.Circle)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Location = New System.Drawing.Point(421, 383)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(91, 89)
        Me.Panel3.TabIndex = 10
        '
        'Rectangle
        '
        Me.Rectangle.AutoSize = True
        Me.Rectangle.Location = New System.Drawing.Point(9, 47)
        Me.Rectangle.Name = "Rectangle"
        Me.Rectangle.Size = New System.Drawing.Size(67, 16)
        Me.Rectangle.TabIndex = 2
        Me.Rectangle.Text = "■　四角"
        Me.Rectangle.UseVisualStyleBackColor = True
        '
        'Circle
        '
        Me.Circle.AutoSize = True
        Me.Circle.Checked = True
        Me.Circle.Location = New System.Drawing.Point(9, 29)
        Me.Circle.Name = "Circle"
        Me.Circle.Size = New System.Drawing.Size(55, 16)
        Me.Circle.TabIndex = 1
        Me.Circle.TabStop = True
        Me.Circle.Text = "●　円"
        Me.Circle.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "ビット表示"
        '
        'Square
        '
        Me.Square.AutoSize = True
        Me.Square.Location = New System.Drawing.Point(9, 65)
        Me.Square.Name = "Square"
        Me.Square.Size = New System.Drawing.Size(63, 16)
        Me.Square.TabIndex = 3
        Me.Square.TabStop = True
        Me.Square.Text = "□ 矩形"
        Me.Square.UseVisualStyleBackColor = True
        '
        'PatternEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(524, 475)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataSize)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.EditPanel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "PatternEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "送出パターンの編集"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.EditPanel.ResumeLayout(False)
        CType(Me.DataSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents EditPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents ReadBinary As System.Windows.Forms.Button
    Friend WithEvents WriteBinary As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ReadHex As System.Windows.Forms.Button
    Friend WithEvents WriteHex As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents ReadHex2 As System.Windows.Forms.Button
    Friend WithEvents WriteHex2 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Rectangle As System.Windows.Forms.RadioButton
    Friend WithEvents Circle As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Square As System.Windows.Forms.RadioButton

End Class
