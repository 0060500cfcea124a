' Shows and drives two 8-bit ports, B and D, of a device on a serial line. Choosing an entry in
' PortList opens the port and sends read requests. BackgroundWorker1 parses each reply into a
' value tagged with its port in bits 8-11 and passes it through ReportProgress to the UI thread,
' which updates PortBView or PortDView. Clicks on port B bits and the AutoPattern loop in
' BackgroundWorker2 send write commands through WritePort, whose lock keeps messages from the two
' threads whole. The device chosen in DeviceList sets the layout, baud rate and line ending, and
' can only change while the port is closed.
Imports PortView
Imports System.ComponentModel
Imports System.Threading

Public Class Sample3

    ''' <summary>
    ''' Loop condition for both background workers; set True before they start and cleared in
    ''' FormClosed so their loops end.
    ''' </summary>
    Dim ThreadContinue As Boolean
    ''' <summary>
    ''' Supplies port B values from the pattern table while bit 6 of port D is set; its table is
    ''' edited through EditButton_Click.
    ''' </summary>
    Dim AutoControl As New AutoPattern
    ''' <summary>
    ''' Counts Timer1 ticks since the tooltip was last shown; each hover handler resets it to 0.
    ''' </summary>
    Dim toolTipLabelTimer As Integer
    ''' <summary>
    ''' Serialises WritePort between the UI thread and BackgroundWorker2, so one command is never
    ''' split by the other's bytes.
    ''' </summary>
    Private SerialPortWriteLock As New Object
    ''' <summary>
    ''' Kept as a field, so a partly received reply survives a read timeout and keeps growing on the
    ''' next pass of the reader loop.
    ''' </summary>
    Dim recvMessage As String = ""
    ' Counts the ports opened, so a read failure reported for an earlier port is told apart.
    Dim portOpenCount As Integer

    Public Sub New()
        MyBase.New()


        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' ListBoxに表示するアイコン作成
        ImageList1.Images.SetKeyName(0, "BitOff")
        ' Keys are set by index so the images can be fetched by name below and in
        ' DeviceList_SelectedIndexChanged.
        ImageList1.Images.SetKeyName(1, "RED_CIRCLE")
        ImageList1.Images.SetKeyName(2, "GREEN_CIRCLE")
        ImageList1.Images.SetKeyName(3, "BLUE_CIRCLE")
        ImageList1.Images.SetKeyName(4, "SwitchOff")
        ImageList1.Images.SetKeyName(5, "SwitchOn")
        ImageList1.Images.SetKeyName(6, "SwitchNA")

        ' Port表示用イメージ作成
        PortBView.ImageAdd("BitOff", ImageList1.Images.Item("BitOff"))
        PortBView.ImageAdd("BitOn", ImageList1.Images.Item("RED_CIRCLE"))
        PortBView.ShowValue()

        PortDView.ImageAdd("SwitchOff", ImageList1.Images.Item("SwitchOff"))
        PortDView.ImageAdd("SwitchOn", ImageList1.Images.Item("SwitchOn"))
        PortDView.ImageAdd("SwitchNA", ImageList1.Images.Item("SwitchNA"))
        PortDView.ShowValue()

        ' デバイスタイプ選択時判定用拡張
        Me.CloseButton.BackgroundImage = Me.ImageList1.Images(1)
        ' Setting the index runs DeviceList_SelectedIndexChanged, which lays out the form for the
        ' first device while no port is open yet.
        DeviceList.SelectedIndex = 0

        ' ListBox
        PortList.Items.Clear()
        ' Entry 0 stands for no port, so any index above 0 is a real port name.
        PortList.Items.Add("Close")
        ' 使用可能Portを収集
        For Each sp As String In System.IO.Ports.SerialPort.GetPortNames()
            PortList.Items.Add(sp)
        Next sp
        ' Runs PortList_SelectedIndexChanged with index 0, which only resets SwitchButton and
        ' opens nothing.
        PortList.SelectedIndex = 0


        toolTipLabelTimer = 0
        ThreadContinue = True
        ' Both workers loop until ThreadContinue turns False, so it must be set before they start.
        BackgroundWorker1.RunWorkerAsync()
        BackgroundWorker2.RunWorkerAsync()

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub Sample3_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ThreadContinue = False
        ' Closing the port makes a ReadByte blocked in BackgroundWorker1 fail, so the reader can
        ' leave its inner loop.
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

        ' 次のスレッドがExitするまで待つ
        Thread.Sleep(60)
    End Sub


    ''' <summary>
    ''' No masking here, so val must already be within 0 to 255 for the Byte conversion.
    ''' </summary>
    Public Sub UpdatePortB(ByVal val As Integer)
        PortBView.Value = CType(val, Byte)
    End Sub

    Public Sub UpdatePortD(ByVal val As Integer)
        PortDView.Value = CType(val, Byte)
    End Sub

    Private Sub WritePort(ByVal cmnd As String, ByVal portName As String, ByVal portVal As Integer)
        SyncLock SerialPortWriteLock
            If SerialPort1.IsOpen Then
                Dim outputMessage As String
                If cmnd = "W" Then
                    ' Only the low byte is sent, as two upper-case hex digits; for example "W",
                    ' "B", 300 gives 300 And 255 = 44 and the text "WB2C".
                    outputMessage = String.Format("{0}{1}{2:X2}", cmnd, portName, portVal And &HFF)
                Else
                    ' A read request is just the letter and port name, such as "RB"; the value is
                    ' ignored.
                    outputMessage = String.Format("{0}{1}", cmnd, portName)
                End If
                Try
                    ' Device index 2 takes a bare CR as line ending, the others CR LF, matching
                    ' the baud choice made when the port opens.
                    If lastDeviceIndex = 2 Then
                        SerialPort1.Write(outputMessage & vbCr)
                    Else
                        SerialPort1.Write(outputMessage & vbCrLf)
                    End If
                Catch ex As System.Exception
                End Try
            End If
        End SyncLock
    End Sub

    Private Sub PortList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PortList.SelectedIndexChanged
        ' Every port change returns SwitchButton to Tag 1, the blue state in which clicks on
        ' PortDView are ignored while the port is open.
        SwitchButton.Tag = 1
        SwitchButton.BackColor = Color.DodgerBlue


        ' Any open port is closed first, so only one port is ever open and the device may be
        ' chosen again.
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
            DeviceList.Enabled = True
        End If
        If PortList.SelectedIndex > 0 And PortList.SelectedIndex < PortList.Items.Count Then
            SerialPort1.PortName = PortList.SelectedItem
            Try
                If lastDeviceIndex = 2 Then
                    ' Baud rate follows the device chosen before opening: 38400 for index 2, 9600
                    ' for the others.
                    SerialPort1.BaudRate = 38400
                Else
                    SerialPort1.BaudRate = 9600
                End If

                SerialPort1.Open()
                ' The reader takes this count before each read, so a failure can be matched to the
                ' port it came from.
                portOpenCount += 1

                ' 初期化
                SerialPort1.Write(vbCr)

                If lastDeviceIndex = 2 Then
                    ' Device index 2 gets this extra command and 100 ms before the read requests
                    ' are sent.
                    SerialPort1.Write("jmp 2000" & vbCr)
                    Thread.Sleep(100)
                End If

                SerialPort1.Write(vbCr)
                ' Asking for both ports at once fills the views with the device's current state
                ' without waiting for a change.
                WritePort("R", "B", 0)
                Thread.Sleep(1)
                WritePort("R", "D", 0)

                ' The device can't change while a port is open, because baud rate and line ending
                ' depend on it.
                DeviceList.Enabled = False

            Catch
                ' Selecting index 0 runs this handler again, which closes the port if Open
                ' succeeded before the failure.
                PortList.SelectedIndex = 0
                DeviceList.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Turns one hex character into its value from its ASCII code: digits keep their low four bits,
    ''' and letters, upper or lower case, add 9 to theirs, so 'C' (67) gives 3 + 9 = 12.
    ''' </summary>
    Private Shared Function GetHexDigit(ByVal dig As Char) As Byte
        If Asc(dig) <= Asc("9") Then
            Return Asc(dig) And 15
        Else
            Return (Asc(dig) And 15) + 9
        End If
    End Function

    ' DoWorkイベントハンドラ
    ' このメソッドは、バックグラウンド スレッド上で実行されます。
    Private Sub BackgroundWorker1_DoWork( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles BackgroundWorker1.DoWork

        ' 別スレッドでPort状態を読みに行く

        Do While ThreadContinue
            If SerialPort1.IsOpen Then
                ' Taken before reading so an error reported later names the port that was open
                ' when it happened.
                Dim openCount As Integer = portOpenCount
                Try
                    '-B00FF
                    Do While ThreadContinue
                        Dim ch As Integer

                        ch = SerialPort1.ReadByte()
                        ' Any control character, such as the CR ending a reply, throws away what
                        ' was gathered, so only printable runs count.
                        If ch >= AscW(" ") Then
                            recvMessage += Chr(ch)
                        Else
                            recvMessage = ""
                        End If

                        If recvMessage.Length >= 4 Then
                            Exit Do
                        End If
                    Loop


                    If recvMessage.Length >= 4 Then
                        ' The first character is not checked; the second names the port and the
                        ' third and fourth are hex. For "RB3C", 3 << 4 plus 12 gives 60, reported
                        ' as 60 Or &H100 = 316.
                        Dim val As Byte = (GetHexDigit(recvMessage.Substring(2, 1)) << 4) + GetHexDigit(recvMessage.Substring(3, 1))
                        If recvMessage.Substring(1, 1) = "B" Then
                            ' The port is kept in bits 8-11 so a real value is never 0, the value
                            ' that marks a failure.
                            BackgroundWorker1.ReportProgress(val Or &H100)
                        ElseIf recvMessage.Substring(1, 1) = "D" Then
                            BackgroundWorker1.ReportProgress(val Or &H200)
                        End If

                        recvMessage = ""
                    End If

                Catch ex As TimeoutException
                    ' A timeout only means no reply yet; the partial message in recvMessage is
                    ' kept and reading resumes.
                    Thread.Sleep(20)
                Catch ex As System.Exception
                    ' Any error other than a timeout is sent as 0, with the port it came from, and
                    ' the UI thread then closes that port if it is still the open one.
                    BackgroundWorker1.ReportProgress(0, openCount)
                End Try
            Else
                ' With no port open the loop only waits and checks the port again.
                Thread.Sleep(50)
            End If

        Loop

    End Sub

    ' ProgressChangedイベントハンドラ
    ' このメソッドは、UI スレッド上で実行されるため、UI を直接操作可能です。
    Private Sub BackgroundWorker1_ProgressChanged( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
        Handles BackgroundWorker1.ProgressChanged

        Dim val As Integer

        ' ReportProgress is used to carry the tagged port value, for example 316 for port B with
        ' value 60.
        val = e.ProgressPercentage
        ' 0 means the reader failed. Selecting index 0 ("Close") re-runs
        ' PortList_SelectedIndexChanged with the port already closed.
        ' That handler then leaves DeviceList disabled, so the device choice is given back here.
        ' A failure of a port that has been closed since then is left alone.
        If val = 0 AndAlso CInt(e.UserState) = portOpenCount Then
            SerialPort1.Close()
            DeviceList.Enabled = True
            PortList.SelectedIndex = 0
        ElseIf (val And &HF00) = &H100 Then
            PortBView.Value = CType(val And &HFF, Byte)
        ElseIf (val And &HF00) = &H200 Then
            ' For example 0x23C gives bits 8-11 = 2, so PortDView gets 0x3C.
            PortDView.Value = CType(val And &HFF, Byte)
        End If
    End Sub

    Private Sub PortBView_PortValueChanged(ByVal sender As PortView.PortView, ByVal bitPosition As Integer) Handles PortBView.PortValueChanged
        ' The clicked bit is flipped and redrawn, then the whole byte is written out, so the
        ' device's port B follows the view.
        PortBView.NotBit(bitPosition)
        PortBView.ShowBit(bitPosition)
        WritePort("W", "B", PortBView.Value)
    End Sub

    Private Sub PortDView_PortValueChanged(ByVal sender As PortView.PortView, ByVal bitPosition As Integer) Handles PortDView.PortValueChanged
        ' PortDView only takes clicks in manual mode (Tag 0, pink) or with no port open; otherwise
        ' it shows only what the device reports.
        If SwitchButton.Tag = 0 Or (Not SerialPort1.IsOpen) Then
            PortDView.NotBit(bitPosition)
            PortDView.ShowBit(bitPosition)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If (ToolTipLabel.Visible = True) Then
            toolTipLabelTimer += 1
            ' The tooltip hides after more than 50 ticks with no new hover.
            If toolTipLabelTimer > 50 Then
                ToolTipLabel.Visible = False
            End If
        End If
    End Sub

    Private Sub BackgroundWorker2_DoWork(ByVal sender As Object, _
        ByVal e As DoWorkEventArgs) Handles BackgroundWorker2.DoWork

        Do While ThreadContinue
            ' The pattern runs only while bit 6 (value 64) of port D is set; the loop checks this
            ' every 49 ms.
            If ((PortDView.Value And 64) <> 0) Then
                Dim val As Integer
                val = AutoControl.TimeTick(PortDView.Value)
                If SerialPort1.IsOpen Then
                    WritePort("W", "B", val)
                    ' The read request after the write lets the reader report the value the device
                    ' now holds.
                    WritePort("R", "B", val)
                Else
                    ' With no port, the value still reaches PortBView by the same progress path
                    ' the reader uses, tagged as port B.
                    BackgroundWorker1.ReportProgress(val Or &H100)
                End If
            End If
            Thread.Sleep(49)
        Loop

    End Sub

    Private mouseOffset As Point
    Private isMouseDown As Boolean = False

    Private Sub Sample3_MouseDown(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, _
      CopyrightLabel.MouseDown

        If e.Button = MouseButtons.Left Then
            ' Stores where the pointer sits relative to the form's corner; with the form at
            ' (100,100) and the pointer at (130,110) the offset is (30,10).
            mouseOffset = Control.MousePosition - CType(Me.Location, Size)
            isMouseDown = True
        End If
    End Sub

    Private Sub Sample3_MouseMove(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, _
        CopyrightLabel.MouseMove
        If Me.isMouseDown Then
            ' Keeps the grab point under the pointer: moving the pointer to (200,150) with offset
            ' (30,10) puts the form at (170,140).
            Me.Location = Control.MousePosition - CType(Me.mouseOffset, Size)
        End If
    End Sub

    Private Sub Sample3_MouseUp(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, _
        CopyrightLabel.MouseUp
        If e.Button = MouseButtons.Left Then
            Me.isMouseDown = False
        End If
    End Sub

    Private Sub EditButton_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles EditButton.Click
        Dim editDialog = New PatternEdit

        ToolTipLabel.Visible = False
        For Cnt = 0 To 19999
            ' The dialog works on its own copy of all 20000 entries, so a cancelled edit leaves
            ' AutoControl unchanged.
            editDialog.PortPattern(Cnt) = AutoControl.PortPattern(Cnt)
        Next
        editDialog.PortPatternSize = AutoControl.PortPatternSize
        If editDialog.ShowDialog() = DialogResult.OK Then
            ' data save here
            For Cnt = 0 To 19999
                AutoControl.PortPattern(Cnt) = editDialog.PortPattern(Cnt)
            Next
            AutoControl.PortPatternSize = editDialog.PortPatternSize
            ' After new patterns are stored the count is set back to 0.
            AutoControl.AutoCount = 0
        End If
        editDialog.Dispose()

    End Sub

    Private Sub SwitchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchButton.Click
        If SerialPort1.IsOpen Then
            ' Tag 0 is manual mode (pink), Tag 1 is device mode (blue); the button does nothing
            ' while no port is open.
            If (sender.tag = 0) Then
                sender.tag = 1
                CType(sender, Button).BackColor = Color.DodgerBlue
                ' Going back to device mode asks for port D at once, so the view replaces the
                ' manual settings with the device's state.
                WritePort("R", "D", 0)
            Else
                sender.tag = 0
                CType(sender, Button).BackColor = Color.Pink
            End If
        End If
    End Sub

    Private Sub CeramicButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CeramicButton.Click
        Dim aboutForm = New AboutDialog()

        ToolTipLabel.Visible = False
        aboutForm.ShowDialog()
        aboutForm.Dispose()

    End Sub

    ''' <summary>
    ''' Device index used by WritePort and PortList_SelectedIndexChanged for line ending and baud
    ''' rate; updated only while the port is closed.
    ''' </summary>
    Dim lastDeviceIndex As Integer = 0

    Private Sub DeviceList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceList.SelectedIndexChanged
        ' Supplies the stored EditButton image that devices 0 and 1 use.
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Sample3))

        If Not SerialPort1.IsOpen Then
            Select Case DeviceList.SelectedIndex
                Case 0
                    Me.BackgroundImage = Me.Button1.BackgroundImage

                    ' アイコン位置の移動
                    DeviceList.Location = New System.Drawing.Point(28, 70)
                    DeviceList.Size = New System.Drawing.Size(108, 20)
                    PortList.Location = New System.Drawing.Point(224, 70)


                    ' ポートごとのアイコン色変更（イメージコンポーネントを再定義する）
                    PortBView.ImageAdd("BitOn", ImageList1.Images.Item("RED_CIRCLE"))
                    ' Devices get different port D masks: 0x7F covers bits 0-6, 0x7E bits 1-6 and
                    ' 0x7C bits 2-6.
                    PortDView.BitDisplay = &H7F
                    PortDView.BitEnable = &H7F

                    ' ポートマーク表示位置の移動
                    Me.EditButton.Location = New System.Drawing.Point(18, 64)
                    Me.EditButton.Size = New System.Drawing.Size(8, 18)
                    Me.EditButton.BackgroundImage = CType(resources.GetObject("EditButton.BackgroundImage"), System.Drawing.Image)
                    Me.EditButton.BackColor = System.Drawing.Color.Transparent
                    Me.SwitchButton.Location = New System.Drawing.Point(138, 64)
                    Me.SwitchButton.Size = New System.Drawing.Size(7, 14)
                    Me.CeramicButton.Location = New System.Drawing.Point(121, 81)
                    Me.CeramicButton.Size = New System.Drawing.Size(8, 14)
                    Me.CeramicButton.BackColor = System.Drawing.Color.Transparent

                    Me.Text = "Sample3 - Atmel ATtiny2313"
                Case 1
                    Me.BackgroundImage = Me.Button2.BackgroundImage

                    ' アイコン位置の移動
                    DeviceList.Location = New System.Drawing.Point(41, 71)
                    DeviceList.Size = New System.Drawing.Size(94, 20)
                    PortList.Location = New System.Drawing.Point(224, 70)


                    ' ポートごとのアイコン色変更（イメージコンポーネントを再定義する）
                    PortBView.ImageAdd("BitOn", ImageList1.Images.Item("GREEN_CIRCLE"))
                    PortDView.BitDisplay = &H7E
                    PortDView.BitEnable = &H7C

                    ' ポートマーク表示位置の移動
                    Me.EditButton.Location = New System.Drawing.Point(31, 65)
                    Me.EditButton.Size = New System.Drawing.Size(8, 18)
                    Me.EditButton.BackgroundImage = CType(resources.GetObject("EditButton.BackgroundImage"), System.Drawing.Image)
                    Me.EditButton.BackColor = System.Drawing.Color.Transparent
                    Me.SwitchButton.Location = New System.Drawing.Point(138, 65)
                    Me.SwitchButton.Size = New System.Drawing.Size(7, 14)
                    Me.CeramicButton.Location = New System.Drawing.Point(121, 81)
                    Me.CeramicButton.Size = New System.Drawing.Size(8, 14)
                    Me.CeramicButton.BackColor = System.Drawing.Color.Transparent

                    Me.Text = "Sample3 - Microchip PIC16F648A"
                Case 2
                    Me.BackgroundImage = Me.Button3.BackgroundImage

                    ' アイコン位置の移動
                    DeviceList.Location = New System.Drawing.Point(140, 60)
                    DeviceList.Size = New System.Drawing.Size(110, 20)
                    PortList.Location = New System.Drawing.Point(237, 81)


                    ' ポートごとのアイコン色変更（イメージコンポーネントを再定義する）
                    PortBView.ImageAdd("BitOn", ImageList1.Images.Item("BLUE_CIRCLE"))
                    PortDView.BitDisplay = &H7C
                    PortDView.BitEnable = &H7C

                    ' ポートマーク表示位置の移動
                    Me.EditButton.Location = New System.Drawing.Point(29, 75)
                    Me.EditButton.Size = New System.Drawing.Size(8, 18)
                    Me.EditButton.BackgroundImage = Nothing
                    Me.EditButton.BackColor = Color.DodgerBlue
                    Me.SwitchButton.Location = New System.Drawing.Point(50, 75)
                    Me.SwitchButton.Size = New System.Drawing.Size(8, 18)
                    Me.CeramicButton.Location = New System.Drawing.Point(71, 75)
                    Me.CeramicButton.Size = New System.Drawing.Size(8, 18)
                    Me.CeramicButton.BackColor = System.Drawing.Color.DodgerBlue

                    Me.Text = "Sample3 - 78K0 USBマイコン　トラ技2008-08付録"
            End Select

            ' 背景画像改造に合わせて定義替えをする
            lastDeviceIndex = DeviceList.SelectedIndex
            PortBView.ShowValue()
        Else
            ' While a port is open the choice is undone; this runs the handler again, and as the
            ' port is still open it only sets the same index.
            DeviceList.SelectedIndex = lastDeviceIndex
        End If

    End Sub

    Private Sub EditButton_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles EditButton.MouseHover
        ToolTipLabel.Text = "パターンテーブルを編集する"
        ' Places the tooltip 5 px left of and 20 px above the pointer, in coordinates taken from
        ' the form's location.
        ToolTipLabel.Location = Control.MousePosition - CType(Me.Location, Size) + CType(New Point(-5, -20), Size)
        ToolTipLabel.AutoSize = True

        ToolTipLabel.BringToFront()
        ToolTipLabel.Visible = True
        ' Restarting the count gives the tooltip its full time before Timer1_Tick hides it.
        toolTipLabelTimer = 0
    End Sub

    Private Sub SwitchButton_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles SwitchButton.MouseHover
        ToolTipLabel.Text = "スィッチを手動で設定する"
        ToolTipLabel.Location = Control.MousePosition - CType(Me.Location, Size) + CType(New Point(-5, -20), Size)
        ToolTipLabel.AutoSize = True

        ToolTipLabel.BringToFront()
        ToolTipLabel.Visible = True
        toolTipLabelTimer = 0
    End Sub

    Private Sub CeramicButton_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles CeramicButton.MouseHover
        ToolTipLabel.Text = "About画面を表示する"
        ToolTipLabel.Location = Control.MousePosition - CType(Me.Location, Size) + CType(New Point(-5, -20), Size)
        ToolTipLabel.AutoSize = True

        ToolTipLabel.BringToFront()
        ToolTipLabel.Visible = True
        toolTipLabelTimer = 0
    End Sub

    Private Sub ToolTip_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) _
    Handles EditButton.MouseLeave, SwitchButton.MouseLeave, CeramicButton.MouseLeave
        ' Leaving any of the three buttons hides the tooltip at once, without waiting for the
        ' timer.
        ToolTipLabel.Visible = False
    End Sub


End Class
