Imports System.Text

''' <summary>Sample2 connected, with the board stand-in at the other end of the cable.</summary>
Public Class Sample2BoardTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test has its own pseudo-terminal pair and
    ''' its own window.
    ''' </summary>
    Private ReadOnly side As New BoardSide()
    Private ReadOnly f As New Sample2.Sample2()

    Public Sub New()
        f.Show()
        ' Switches off until the board reports its own, so the pattern sends nothing before that.
        f.PortDView.Value = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Some tests close the window themselves; the form is closed before the pair is stopped.
        If Not f.IsDisposed Then f.Close()
        side.Dispose()
    End Sub

    Private Sub Connect(switches As Byte)
        side.Connect(switches, f.PortList, f.SerialPort1, f.PortBView, f.PortDView)
    End Sub

    <Fact>
    Public Sub ChoosingThePortShowsTheBoardAndCloseOrClosingTheWindowClosesIt()
        ' &H2C leaves bit 6 clear, so no pattern writes come between the commands that the tests
        ' expect.
        Connect(&H2C)
        Assert.Equal(CByte(0), f.PortBView.Value)
        ' Item 0 is "Close"; choosing it closes the port.
        f.PortList.SelectedIndex = 0
        Assert.False(f.SerialPort1.IsOpen)
        f.PortList.SelectedItem = side.PortName
        Assert.True(f.SerialPort1.IsOpen)
        f.Close()
        Assert.False(f.SerialPort1.IsOpen)
    End Sub

    <Fact>
    Public Sub APortWithNoBoardGoesBackToClose()
        ' The pair is stopped first, so there is no board behind the port name when it is chosen.
        side.Dispose()
        f.PortList.SelectedItem = side.PortName
        Assert.Equal(0, f.PortList.SelectedIndex)
        Assert.False(f.SerialPort1.IsOpen)
    End Sub

    <Fact>
    Public Sub PortBClickWritesTheLatch()
        Connect(&H2C)
        ' PB is 0 after Connect, so bit 3 alone gives &H08.
        ClickBit(f.PortBView, 3)
        Assert.Equal("WB08", side.Received())
    End Sub

    <Fact>
    Public Sub SwitchesChangeInPdModeAndComeFromTheBoardAfterIt()
        Connect(&H2C)
        ClickBit(f.PortDView, 4)
        Assert.Equal(CByte(&H2C), f.PortDView.Value)
        f.SwitchButton.PerformClick()
        Assert.Equal(Color.Pink, f.SwitchButton.BackColor)
        ClickBit(f.PortDView, 4)
        Assert.Equal(CByte(&H3C), f.PortDView.Value)
        side.SetSwitches("0C")
        Assert.Equal("switches 0C", side.Received())
        f.SwitchButton.PerformClick()
        Assert.Equal(Color.DodgerBlue, f.SwitchButton.BackColor)
        Assert.Equal("RD", side.Received())
        Pump(Function() f.PortDView.Value = &HC)
    End Sub

    <Fact>
    Public Sub PatternIsSentToTheBoard()
        Connect(&H40)
        ' &H40 turns bit 6 on, and the pattern's first two steps are 2 and 4, as the timer test
        ' without a board shows.
        Assert.Equal("WB02", side.Received())
        Assert.Equal("WB04", side.Received())
    End Sub

    <Fact>
    Public Sub ShortAndGarbledRepliesAreDropped()
        Using board = side.OpenFarEnd()
            f.PortList.SelectedItem = side.PortName
            ' "?B" is too short and "?Q12" names a port the program does not read, so only "?B3C"
            ' may change a view; PD stays 0 and the port stays open.
            Dim reply = Encoding.ASCII.GetBytes("?B" & vbCrLf & "?Q12" & vbCrLf & "?B3C" & vbCrLf)
            board.Write(reply, 0, reply.Length)
            Pump(Function() f.PortBView.Value = &H3C)
            Assert.Equal(CByte(0), f.PortDView.Value)
            Assert.True(f.SerialPort1.IsOpen)
        End Using
    End Sub
End Class
