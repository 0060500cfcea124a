Imports System.Collections.Concurrent
Imports System.IO

''' <summary>
''' The board's side of the cable for the connection tests, set up as stubs/start does it: a
''' pseudo-terminal pair from socat whose program end is a /dev/ttyUSB link, with the board stand-in
''' on the far end, or the test itself there for replies that the stand-in never sends. The tests
''' run with stubs/ptyshim.so preloaded, as the programs do.
''' </summary>
Friend Class BoardSide
    Implements IDisposable

    Friend ReadOnly PortName As String
    Private ReadOnly farEnd As String
    Private ReadOnly socat As Process
    Private board As Process
    Private ReadOnly printed As New BlockingCollection(Of String)()

    Friend Sub New()
        Assert.Contains("ptyshim", If(Environment.GetEnvironmentVariable("LD_PRELOAD"), ""))
        Dim n = 90
        Do While File.Exists("/dev/ttyUSB" & n)
            n += 1
        Loop
        PortName = "/dev/ttyUSB" & n
        farEnd = "/tmp/board-ttyUSB" & n
        socat = Process.Start("socat", String.Format("pty,link={0},raw,echo=0 pty,link={1},raw,echo=0", PortName, farEnd))
        Pump(Function() File.Exists(PortName) AndAlso File.Exists(farEnd))
    End Sub

    ''' <summary>Starts the board stand-in with these switches (port D, hex).</summary>
    Friend Sub StartBoard(switches As String)
        Dim exe = Path.Combine(Path.GetDirectoryName(New Uri(GetType(BoardSide).Assembly.CodeBase).LocalPath), "Board.exe")
        board = New Process()
        board.StartInfo = New ProcessStartInfo("mono", String.Format("""{0}"" {1} {2}", exe, farEnd, switches)) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        AddHandler board.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then printed.Add(e.Data)
        board.Start()
        board.BeginOutputReadLine()
    End Sub

    ''' <summary>
    ''' Starts the stand-in with these switches and chooses its port in a program's list: the port
    ''' opens, RB and RD go to the board, and its answers reach the views (PB is set apart first;
    ''' the board's latch, 0, comes before its switches).
    ''' </summary>
    Friend Sub Connect(switches As Byte, list As ListBox, port As IO.Ports.SerialPort, pb As PortView.PortView, pd As PortView.PortView)
        StartBoard(switches.ToString("X2"))
        pb.Value = &HFF
        list.SelectedItem = PortName
        Assert.True(port.IsOpen)
        Assert.Equal("RB", Received())
        Assert.Equal("RD", Received())
        Pump(Function() pd.Value = switches)
    End Sub

    ''' <summary>The next command that the stand-in printed, while the forms go on running.</summary>
    Friend Function Received() As String
        Dim command As String = Nothing
        Pump(Function() printed.TryTake(command))
        Return command
    End Function

    Friend Function TryReceived(ByRef command As String) As Boolean
        Return printed.TryTake(command)
    End Function

    Friend Sub SetSwitches(hex As String)
        board.StandardInput.WriteLine(hex)
    End Sub

    ''' <summary>The far end, for a test that plays the board itself.</summary>
    Friend Function OpenFarEnd() As FileStream
        Return New FileStream(farEnd, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
    End Function

    ''' <summary>Stops the stand-in and the pair, as stubs/start does when the stand-in stops.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If board IsNot Nothing AndAlso Not board.HasExited Then board.Kill()
        Process.Start("kill", socat.Id.ToString()).WaitForExit()
        socat.WaitForExit()
    End Sub
End Class
