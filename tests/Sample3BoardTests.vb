Imports System.Text

''' <summary>Sample3 connected, with the board stand-in at the other end of the cable.</summary>
Public Class Sample3BoardTests
    Implements IDisposable

    ''' <summary>
    ''' As in the Sample2 board tests, each test gets its own pair and its own window.
    ''' </summary>
    Private ReadOnly side As New BoardSide()
    Private ReadOnly f As New Sample3.Sample3()

    Public Sub New()
        f.Show()
        ' Switches off until the board reports its own, so the pattern sends nothing before that.
        f.PortDView.Value = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not f.IsDisposed Then f.Close()
        side.Dispose()
    End Sub

    Private Sub Connect(switches As Byte)
        side.Connect(switches, f.PortList, f.SerialPort1, f.PortBView, f.PortDView)
    End Sub

    ''' <summary>Reads what the program sent to the far end, until count bytes have come.</summary>
    Private Shared Function Sent(board As IO.Stream, count As Integer) As String
        ' ReadAsync is looped because a read may return fewer bytes than asked; the inner Pump
        ' keeps the forms running until each read completes, and got counts what has come so far.
        Dim buffer(count - 1) As Byte
        Dim got = 0
        Pump(Function()
                 Dim read = board.ReadAsync(buffer, got, count - got)
                 Pump(Function() read.IsCompleted)
                 got += read.Result
                 Return got = count
             End Function)
        Return Encoding.ASCII.GetString(buffer)
    End Function

    <Fact>
    Public Sub ChoosingThePortShowsTheBoardAndLocksTheDeviceChoiceUntil終Closes()
        Connect(&H2C)
        Assert.Equal(CByte(0), f.PortBView.Value)
        ' The first device uses 9600 baud; the 78K0 test expects 38400.
        Assert.Equal(9600, f.SerialPort1.BaudRate)
        ' While the port is open the device choice is locked: choosing item 1 goes back to 0, and
        ' the title stays the same.
        f.DeviceList.SelectedIndex = 1
        Assert.Equal(0, f.DeviceList.SelectedIndex)
        Assert.Equal("Sample3 - Atmel ATtiny2313", f.Text)
        f.CloseButton.PerformClick()
        Assert.False(f.SerialPort1.IsOpen)
        ' Both reader workers must finish after the port is closed.
        Pump(Function() Not f.BackgroundWorker1.IsBusy AndAlso Not f.BackgroundWorker2.IsBusy)
    End Sub

    <Fact>
    Public Sub The78K0OpensWithJmpAndCrLineEnds()
        ' The device is chosen before the port, since the choice is locked once a port is open.
        f.DeviceList.SelectedIndex = 2
        Using board = side.OpenFarEnd()
            f.PortList.SelectedItem = side.PortName
            Assert.Equal(38400, f.SerialPort1.BaudRate)
            ' The 78K0 gets a bare CR, "jmp 2000", an empty line, then RB and RD, each ended by a
            ' CR alone; the test reads these bytes raw from the far end.
            Dim expected = vbCr & "jmp 2000" & vbCr & vbCr & "RB" & vbCr & "RD" & vbCr
            Assert.Equal(expected, Sent(board, expected.Length))
        End Using
    End Sub

    <Fact>
    Public Sub APortWithNoBoardGoesBackToClose()
        side.Dispose()
        f.PortList.SelectedItem = side.PortName
        Assert.Equal(0, f.PortList.SelectedIndex)
        Assert.False(f.SerialPort1.IsOpen)
    End Sub

    <Fact>
    Public Sub PortBClickWritesTheLatch()
        Connect(&H2C)
        ClickBit(f.PortBView, 3)
        Assert.Equal("WB08", side.Received())
    End Sub

    <Fact>
    Public Sub SwitchesChangeByHandAndComeFromTheBoardAfter()
        Connect(&H2C)
        ' Unlike the Sample2 test, no click is tried before switch mode is turned on.
        f.SwitchButton.PerformClick()
        Assert.Equal(Color.Pink, f.SwitchButton.BackColor)
        ClickBit(f.PortDView, 4)
        ' &H2C xor &H10 = &H3C.
        Assert.Equal(CByte(&H3C), f.PortDView.Value)
        side.SetSwitches("0C")
        Assert.Equal("switches 0C", side.Received())
        f.SwitchButton.PerformClick()
        Assert.Equal("RD", side.Received())
        Pump(Function() f.PortDView.Value = &HC)
    End Sub

    <Fact>
    Public Sub PatternIsSentAndWhatTheBoardReportsIsShown()
        ' &H40 starts the pattern; each WB is followed by RB, so the program can show what the
        ' board reports back.
        Connect(&H40)
        Dim last = side.Received()
        Assert.StartsWith("WB", last)
        Assert.Equal("RB", side.Received())
        ' PD 0 stops the pattern; after the wait the queue is drained, keeping the last WB, whose
        ' value PB must end up showing from the board's reply.
        f.PortDView.Value = 0
        Wait(300)
        Dim command As String = Nothing
        Do While side.TryReceived(command)
            If command.StartsWith("WB") Then last = command
        Loop
        Pump(Function() f.PortBView.Value = Convert.ToByte(last.Substring(2), 16))
    End Sub

    <Fact>
    Public Sub ShortAndGarbledRepliesAreDroppedAndAReadErrorClosesThePort()
        Using board = side.OpenFarEnd()
            f.PortList.SelectedItem = side.PortName
            Dim reply = Encoding.ASCII.GetBytes("?B" & vbCrLf & "?Q12" & vbCrLf & "?B3C" & vbCrLf)
            board.Write(reply, 0, reply.Length)
            ' Only "?B3C" is used, as in the Sample2 test.
            Pump(Function() f.PortBView.Value = &H3C)
            Assert.Equal(CByte(0), f.PortDView.Value)
        End Using
        ' Stopping the pair makes the reader fail; the port must close, the list must go back to
        ' Close, and the device list must be enabled again.
        side.Dispose()
        Pump(Function() Not f.SerialPort1.IsOpen AndAlso f.PortList.SelectedIndex = 0)
        Assert.True(f.DeviceList.Enabled)
    End Sub

    <Fact>
    Public Sub AReadErrorStillQueuedWhenAnotherPortIsChosenLeavesThatPortOpen()
        ' A second pair, so that there is a second port to switch to.
        Using other As New BoardSide()
            ' A window started after the second port is made, so that its list holds that port.
            Dim g As New Sample3.Sample3()
            g.Show()
            ' Connects g to the first pair, then stops that pair so that the reader fails.
            side.Connect(&H2C, g.PortList, g.SerialPort1, g.PortBView, g.PortDView)
            side.Dispose()
            ' The reader's failures wait for the UI thread while the user chooses the other port.
            Threading.Thread.Sleep(100)
            g.PortList.SelectedItem = other.PortName
            Wait(300)
            ' Read before g.Close and asserted after it, so the window is closed even when the
            ' check fails.
            Dim stayedOpen = g.SerialPort1.IsOpen
            g.Close()
            Assert.True(stayedOpen)
        End Using
    End Sub
End Class
