Imports System.IO
Imports PortView
Imports Sample2

''' <summary>Sample2 without the board: each test starts the program's main form.</summary>
Public Class Sample2Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance per test, so each test starts from a freshly shown form.
    ''' </summary>
    Private ReadOnly f As New Sample2.Sample2()

    Public Sub New()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not f.IsDisposed Then f.Close()
    End Sub

    Private Shared Function Rows(ed As PatternEdit) As List(Of PortViewEdit)
        ' Rows are ordered by the integer in Tag, not by their place in Controls, so index 0 is
        ' the top row.
        Return ed.EditPanel.Controls.OfType(Of PortViewEdit)().OrderBy(Function(r) CInt(r.Tag)).ToList()
    End Function

    Private Sub Tick(pd As Byte)
        ' Raising OnTick directly runs one timer step at once, with PD set first, so a test does
        ' not wait on the timer's interval.
        f.PortDView.Value = pd
        Raise(f.Timer1, "OnTick")
    End Sub

    <Fact>
    Public Sub StartShowsPortViewsAndPortList()
        Assert.Equal("Close", f.PortList.Items(0))
        ' One item for each serial port name, plus the leading "Close".
        Assert.Equal(IO.Ports.SerialPort.GetPortNames().Length + 1, f.PortList.Items.Count)
        For bit = 0 To 7
            ' A set bit of PB must show an image whose R is 255, and a clear bit one whose R is
            ' 128.
            Assert.Equal(If((f.PortBView.Value >> bit And 1) = 1, 255, 128), Shown(f.PortBView, bit).R)
        Next
        ' PD starts at &H4C: bit 2 on, bit 4 off, bit 0 not enabled, bit 7 not shown.
        Dim image = Function(key As String) CType(f.ImageList1.Images(key), Bitmap).GetPixel(8, 8)
        Assert.Equal(image("SwitchOn"), Shown(f.PortDView, 2))
        Assert.Equal(image("SwitchOff"), Shown(f.PortDView, 4))
        Assert.Equal(image("SwitchNA"), Shown(f.PortDView, 0))
        ' Keeps the check on bit 0 meaningful: if the two images matched, it would pass with
        ' either.
        Assert.NotEqual(image("SwitchOn"), image("SwitchNA"))
        Assert.False(f.PortDView.Controls("PictureBox8").Visible)
    End Sub

    <Fact>
    Public Sub SwitchClickTogglesWithNoPortOpen()
        f.PortDView.Value = &H4C
        ClickBit(f.PortDView, 2)
        ' No port is open, so the click toggles bit 2 in the view itself: &H4C xor &H04 = &H48.
        Assert.Equal(CByte(&H48), f.PortDView.Value)
    End Sub

    <Fact>
    Public Sub TimerShowsThePatternWhileSwitchSixIsOn()
        ' With bit 6 on, each tick moves PB to the next pattern entry, 2 then 4; with PD 0 the
        ' tick leaves PB at 4.
        Tick(&H40)
        Assert.Equal(CByte(&H2), f.PortBView.Value)
        Tick(&H40)
        Assert.Equal(CByte(&H4), f.PortBView.Value)
        Tick(&H0)
        Assert.Equal(CByte(&H4), f.PortBView.Value)
    End Sub

    <Fact>
    Public Sub AutoPatternSpeedMirrorComplementAndWrap()
        CheckAutoPatternRules(New AutoPattern())
    End Sub

    <Fact>
    Public Sub EditorOkHandsThePatternBackAndCancelDiscardsIt()
        Tick(&H0)
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  ' Row 1 holds 2 (the pattern starts 1, 2, 4, as the file test shows); setting
                  ' its bit 7 would make it &H82, but Cancel drops the edit, so the next tick
                  ' still shows 2.
                  ClickBit(Rows(d)(1), 7)
                  CType(d, PatternEdit).Cancel_Button.PerformClick()
              End Sub)
        Tick(&H40)
        Assert.Equal(CByte(&H2), f.PortBView.Value)
        Tick(&H0)
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  ClickBit(Rows(d)(1), 7)
                  Assert.Equal(CByte(&H82), Rows(d)(1).Value)
                  ' OK hands the edited pattern back, so the tick that shows row 1 now gives &H82.
                  CType(d, PatternEdit).OK_Button.PerformClick()
              End Sub)
        Tick(&H40)
        Assert.Equal(CByte(&H82), f.PortBView.Value)
    End Sub

    <Fact>
    Public Sub EditorScrollsByBarAndWheel()
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  Dim ed = CType(d, PatternEdit)
                  ed.VScrollBar1.Value = 100
                  Assert.Equal(100, Rows(ed)(0).ValuePosition)
                  ' A delta of -120 is one notch downward; it moves the first row from position
                  ' 100 to 105, and that row shows the pattern's value at 105.
                  Raise(ed, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
                  Assert.Equal(105, Rows(ed)(0).ValuePosition)
                  Assert.Equal(ed.PortPattern(105), Rows(ed)(0).Value)
                  ed.Cancel_Button.PerformClick()
              End Sub)
    End Sub

    <Fact>
    Public Sub EditorFilesReadBackAsWritten()
        ' A fresh temporary directory with a random name holds the written files and is deleted
        ' afterwards.
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  Dim ed = CType(d, PatternEdit)
                  ' DataSize 3 limits the written files to the first three entries, 1, 2 and 4.
                  ed.DataSize.Value = 3
                  ChooseFile(ed.SaveFileDialog1, Path.Combine(dir, "p.txt"), ed.WriteHex)
                  ChooseFile(ed.SaveFileDialog1, Path.Combine(dir, "p.dat"), ed.WriteBinary)
                  Assert.StartsWith("{ &H01, &H02, &H04 }", File.ReadAllText(Path.Combine(dir, "p.txt")))
                  Assert.Equal({1, 2, 4}, File.ReadAllBytes(Path.Combine(dir, "p.dat")).Select(Function(b) CInt(b)))
                  For Each file In {"p.txt", "p.dat"}
                      ed.ClearButton.PerformClick()
                      Assert.Equal(0, ed.PortPatternSize)
                      ChooseFile(ed.OpenFileDialog1, Path.Combine(dir, file), If(file = "p.txt", ed.ReadHex, ed.ReadBinary))
                      Assert.Equal(3, ed.PortPatternSize)
                      ' After reading, only three entries are held, so the fourth row shows 0.
                      Assert.Equal({1, 2, 4, 0}, Rows(ed).Take(4).Select(Function(r) CInt(r.Value)))
                  Next
                  ed.ClearButton.PerformClick()
                  ' After Clear the pattern is empty, and writing it brings up a message box,
                  ' which is closed.
                  Modal("MessageBoxForm", AddressOf ed.WriteBinary.PerformClick, Sub(m) m.Close())
                  ed.Cancel_Button.PerformClick()
              End Sub)
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub AboutOpensAndCloses()
        Modal("AboutDialog", AddressOf f.CeramicButton.PerformClick, Sub(d) CType(d, AboutDialog).OK_Button.PerformClick())
    End Sub

    <Fact>
    Public Sub TitleDragMovesTheWindowAndClosingStopsTheReader()
        Dim start = f.Location
        ' The cursor and the event points both move by (30, 20) between the press and the move,
        ' and the window must move by that much.
        Cursor.Position = New Point(200, 200)
        Raise(f.TitleLabel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Cursor.Position = New Point(230, 220)
        Raise(f.TitleLabel, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 35, 25, 0))
        Raise(f.TitleLabel, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 35, 25, 0))
        Assert.Equal(New Point(start.X + 30, start.Y + 20), f.Location)
        f.Close()
        ' Closing the window must let BackgroundWorker1 finish; Pump keeps the forms running while
        ' waiting.
        Pump(Function() Not f.BackgroundWorker1.IsBusy)
    End Sub
End Class
