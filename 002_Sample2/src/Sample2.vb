' Drives a device over a serial port and mirrors its port B and port D bytes in two bit views. The
' constructor starts BackgroundWorker1, whose loop reads reply lines and passes each parsed byte
' through ReportProgress, tagged with &H100 for B or &H200 for D, so ProgressChanged updates the
' matching view on the UI thread. Clicking a B bit toggles it and sends the whole byte, while D
' bits change locally only in the mode chosen by SwitchButton.Tag. While bit 6 of D is set, Timer1
' takes each new B value from AutoControl and writes it. ThreadContinue is shared by the
' constructor, the worker loop and FormClosed.
Imports System.Threading
Imports System.IO.Ports

Public Class Sample2
    'スレッド停止要因
    Private ThreadContinue As Boolean
    'パターンプレイ
    Private AutoControl As AutoPattern = New AutoPattern
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        'imagelist部品
        ImageList1.Images.SetKeyName(0, "BitOff")
        ' Index-to-key names are set here so the views and the pattern editor can look images up
        ' by key rather than by index.
        ImageList1.Images.SetKeyName(1, "BitOn")

        ImageList1.Images.SetKeyName(2, "SwitchOff")
        ImageList1.Images.SetKeyName(3, "SwitchOn")
        ImageList1.Images.SetKeyName(4, "SwitchNA")

        'Bポート
        PortBView.ImageAdd("BitOff", ImageList1.Images("BitOff"))
        PortBView.ImageAdd("BitOn", ImageList1.Images("BitOn"))
        PortBView.ShowValue()

        'Dポート
        PortDView.ImageAdd("SwitchOff", ImageList1.Images("SwitchOff"))
        PortDView.ImageAdd("SwitchOn", ImageList1.Images("SwitchOn"))
        PortDView.ImageAdd("SwitchNA", ImageList1.Images("SwitchNA"))
        PortDView.ShowValue()

        'comport選択
        PortList.Items.Clear()
        ' Entry 0 stands for "no port": PortList_SelectedIndexChanged opens a port only when the
        ' index is above 0.
        PortList.Items.Add("Close")
        For Each portName As String In System.IO.Ports.SerialPort.GetPortNames()
            PortList.Items.Add(portName)
        Next

        'スレッド制御ルーチン
        ThreadContinue = True
        ' ThreadContinue must already be True here, or the worker loop would end at once.
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    '終わり
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        '開じる
        Me.Close()

    End Sub
    '終了時のイベント
    Private Sub Sample2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'スレッド停止
        ThreadContinue = False

        '開リソース解放
        If (SerialPort1.IsOpen = True) Then
            ' With the port closed, the worker loop only sleeps until it sees ThreadContinue
            ' False.
            SerialPort1.Close()
        End If

        'なんとなくスレッド停止待ち
        Thread.Sleep(10)
    End Sub
    'ポートの表示変更
    Public Sub UpdatePortB(ByVal val As Byte)
        PortBView.Value = val
    End Sub
    Public Sub UpdatePortD(ByVal val As Byte)
        PortDView.Value = val
    End Sub
    ''' <summary>
    ''' Builds a write command as command, port letter and two uppercase hex digits of the low byte,
    ''' e.g. ("W","B",&amp;H1A5) gives "WBA5"; a read command is just "RB" or "RD", and portVal is
    ''' ignored.
    ''' </summary>
    Private Sub WritePort(ByVal cmnd As String, ByVal portName As String, ByVal portVal As Integer)
        If (SerialPort1.IsOpen = True) Then
            Dim writeData As String

            If (cmnd = "W") Then
                '書き込みコマンド
                writeData = String.Format("{0}{1}{2:X2}", cmnd, portName, portVal And &HFF)
            Else
                '読み込みコマンド
                writeData = String.Format("{0}{1}", cmnd, portName)
            End If

            ' A failed write is dropped silently, with no retry or report.
            Try
                'シリアルポートに書き込む
                SerialPort1.WriteLine(writeData)
            Catch
                'エラー
            End Try
        End If
    End Sub
    Private Sub PortList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PortList.SelectedIndexChanged

        ' Every port change puts SwitchButton back into read mode (Tag 1, blue), so D clicks no
        ' longer toggle bits while a port is open.
        SwitchButton.Tag = 1
        SwitchButton.BackColor = Color.DodgerBlue
        If (SerialPort1.IsOpen) Then
            SerialPort1.Close()
        End If

        ' Index 0 ("Close") or -1 leaves the port closed.
        If (PortList.SelectedIndex > 0) Then
            SerialPort1.PortName = CType(PortList.SelectedItem, String)

            Try
                SerialPort1.Open()

                ' Asks for both current port values right after opening; the replies arrive
                ' through the worker loop.
                WritePort("R", "B", 0)
                Thread.Sleep(1)
                WritePort("R", "D", 0)

            Catch
                ' Resetting to "Close" re-enters this handler with index 0, which only resets the
                ' button.
                PortList.SelectedIndex = 0
            End Try
        End If

    End Sub
    'パケット解析関連
    Private Shared Function GetHexDigit(ByVal dig As Char) As Byte
        ' The low nibble of the character gives the digit: '7' (&H37) gives 7, 'C' (&H43) gives
        ' 3+9=12, and lowercase 'c' (&H63) also gives 12; other characters are not checked.
        If (Asc(dig) < Asc("A")) Then
            '0-9であれば
            Return CByte(Asc(dig) And &HF)
        Else
            'A-Fであればか
            'あるいは、小文字が来るのであれば、アスキーコードの0x20を落とす
            Return CByte((Asc(dig) And &HF) + 9)
        End If
    End Function
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        'リプライ 8char 16bit
        'B:xx
        'D:xx
        While ThreadContinue = True
            '動作中なら
            If (SerialPort1.IsOpen = True) Then
                '受信処理してみる
                Try
                    Dim text As String
                    Dim value As Byte
                    text = SerialPort1.ReadLine()

                    ' Characters 2 and 3 hold the hex value, e.g. "3F" gives (3<<4)+15 = 63; a
                    ' line shorter than four characters throws in Substring and is skipped by the
                    ' Catch.
                    value = CByte((GetHexDigit(CChar(text.Substring(2, 1))) << 4) + GetHexDigit(CChar(text.Substring(3, 1))))

                    'ポートb
                    If (text.Substring(1, 1) = "B") Then
                        ' The value rides in ProgressPercentage, with bits 8-11 naming the port
                        ' and the low byte holding the value: B with 63 becomes &H13F (319).
                        BackgroundWorker1.ReportProgress((value Or &H100))
                    ElseIf (text.Substring(1, 1) = "D") Then
                        BackgroundWorker1.ReportProgress((value Or &H200))
                    End If
                Catch
                    'エラーはエラー
                End Try
            Else
                ' Sleeps while no port is open so the loop does not spin.
                Thread.Sleep(5)
            End If
        End While

    End Sub
    '表示変更

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim val As Integer = e.ProgressPercentage

        ' Reverses the worker's tagging; any other tag is ignored.
        If ((val And &HF00) = &H100) Then
            PortBView.Value = CByte(val And &HFF)
        ElseIf ((val And &HF00) = &H200) Then
            PortDView.Value = CByte(val And &HFF)
        End If
    End Sub
    Private Sub PortBView_PortValueChanged(ByVal sender As PortView.PortView, ByVal bitPosition As Integer) Handles PortBView.PortValueChanged
        ' Toggles the clicked bit first, so the byte sent already includes the change.
        PortBView.NotBit(bitPosition)
        WritePort("W", "B", PortBView.Value)


    End Sub
    Private Sub PortDView_PortValueChanged(ByVal sender As PortView.PortView, ByVal bitPosition As Integer) Handles PortDView.PortValueChanged
        ' D is toggled by clicks only in local mode (Tag 0, pink) or when no port is open.
        If (SwitchButton.Tag = 0 Or SerialPort1.IsOpen = False) Then
            PortDView.NotBit(bitPosition)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Bit 6 (&H40) of port D acts as the auto-play switch, checked on every tick.
        If (PortDView.Value And &H40) <> 0 Then
            'モードがONであるときのみ動作
            PortBView.Value = AutoControl.TimeTick(PortDView.Value)
            WritePort("W", "B", PortBView.Value)
        End If

    End Sub

    Private isMouseDown As Boolean = False
    Private mouseOffset As Point
    Private Sub Sample2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, CopyrightLabel.MouseDown, TitleLabel.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The offset is form location minus cursor position: form at (100,100) and cursor at
            ' (150,120) give (-50,-20).
            mouseOffset = Control.MousePosition
            mouseOffset.X = Me.Location.X - mouseOffset.X
            mouseOffset.Y = Me.Location.Y - mouseOffset.Y
            isMouseDown = True
        End If
    End Sub

    Private Sub Sample2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, CopyrightLabel.MouseMove, TitleLabel.MouseMove
        If isMouseDown Then
            ' マウスを動かしたときにフォームを移動させる
            Dim mousePos As Point
            mousePos = Control.MousePosition
            ' Adding the offset back keeps the grabbed point under the cursor: cursor at (200,200)
            ' puts the form at (150,180).
            mousePos.Offset(mouseOffset.X, mouseOffset.Y)
            Me.Location = mousePos
        End If

    End Sub

    Private Sub Sample2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, CopyrightLabel.MouseUp, TitleLabel.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isMouseDown = False
        End If
    End Sub

    Private Sub EditButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditButton.Click
        Dim pEdit As PatternEdit = New PatternEdit

        'コピー
        For count As Integer = 0 To AutoPattern.PATTERNBUFFSIZE
            pEdit.PortPattern(count) = AutoControl.PortPattern(count)
        Next
        pEdit.PortPatternSize = AutoControl.PortPatternSize

        pEdit.ImageAdd("BitOff", ImageList1.Images("BitOff"))
        pEdit.ImageAdd("BitOn", ImageList1.Images("BitOn"))
        If (pEdit.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            '戻す
            For count As Integer = 0 To AutoPattern.PATTERNBUFFSIZE
                AutoControl.PortPattern(count) = pEdit.PortPattern(count)
            Next
            AutoControl.PortPatternSize = pEdit.PortPatternSize
            ' AutoCount goes back to 0 only when the edited pattern is accepted.
            AutoControl.AutoCount = 0
        End If
        ' The editor is disposed whatever the dialog result.
        pEdit.Dispose()

    End Sub

    Private Sub SwitchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SwitchButton.Click
        If (SerialPort1.IsOpen = True) Then

            ' Does nothing without an open port; Tag 0 switches to read mode and asks for D, and
            ' Tag 1 switches to local mode.
            If (sender.tag = 0) Then
                sender.tag = 1
                CType(sender, Button).BackColor = Color.DodgerBlue
                'Rmodeに
                WritePort("R", "D", 0)
            Else
                sender.tag = 0
                CType(sender, Button).BackColor = Color.Pink
            End If
        End If
    End Sub

    Private Sub CeramicButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CeramicButton.Click
        Dim d As AboutDialog = New AboutDialog()

        d.ShowDialog()
        ' The about dialog is modal and disposed once it closes.
        d.Dispose()
    End Sub
End Class
