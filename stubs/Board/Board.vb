' Stand-in for the microcontroller board (a device that is not here; this is not its firmware).
' It speaks the programs' side of the protocol over the far end of a pseudo-terminal pair:
'   "WBxx" sets port B (the output latch), "RB" / "RD" answer "?Bxx" / "?Dxx" and CR LF.
' Port D holds the board's switches: the second argument gives their start value, and a hex byte
' typed on standard input sets them (it says "switches xx"). LF, CR LF and CR all end a command;
' other lines (such as the 78K0's "jmp 2000") are ignored. Each command received is printed on
' standard output.
' Usage: mono Board.exe <pty end> [switches, hex]
Imports System.Globalization
Imports System.IO
Imports System.Threading

Module Board
    Private portB As Byte
    Private portD As Byte

    Sub Main(ByVal args() As String)
        If args.Length > 1 Then portD = Byte.Parse(args(1), NumberStyles.HexNumber)
        Dim switches As New Thread(AddressOf ReadSwitches) With {.IsBackground = True}
        switches.Start()

        ' One stream each way: a stream that both reads and writes drops what it has read ahead
        ' when it writes to a terminal.
        Using pty As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
              replies As New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            Dim command As New Text.StringBuilder()
            Do
                Dim ch As Integer = pty.ReadByte()
                If ch = 13 OrElse ch = 10 Then
                    If command.Length > 0 Then Answer(replies, command.ToString())
                    command.Clear()
                ElseIf ch >= 0 Then
                    command.Append(ChrW(ch))
                Else
                    Exit Do
                End If
            Loop
        End Using
    End Sub

    Private Sub Answer(ByVal replies As Stream, ByVal command As String)
        Console.WriteLine(command)
        Dim value As Byte
        Dim reply As String = Nothing
        If command.Length = 4 AndAlso command.StartsWith("WB") AndAlso
           Byte.TryParse(command.Substring(2), NumberStyles.HexNumber, Nothing, value) Then
            portB = value
        ElseIf command = "RB" Then
            reply = String.Format("?B{0:X2}", portB)
        ElseIf command = "RD" Then
            reply = String.Format("?D{0:X2}", portD)
        End If
        If reply IsNot Nothing Then
            Dim bytes = Text.Encoding.ASCII.GetBytes(reply & vbCrLf)
            replies.Write(bytes, 0, bytes.Length)
            replies.Flush()
        End If
    End Sub

    Private Sub ReadSwitches()
        Dim value As Byte
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then Return
            If Byte.TryParse(line.Trim(), NumberStyles.HexNumber, Nothing, value) Then
                portD = value
                Console.WriteLine("switches {0:X2}", value)
            End If
        Loop
    End Sub
End Module
