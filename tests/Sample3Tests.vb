Imports System.IO
Imports PortView
Imports Sample3

''' <summary>Sample3 without the board: each test starts the program's main form.</summary>
Public Class Sample3Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts from a freshly shown form.
    ''' </summary>
    Private ReadOnly f As New Sample3.Sample3()

    Public Sub New()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not f.IsDisposed Then f.Close()
    End Sub

    Private Shared Function Rows(ed As PatternEdit) As List(Of ByteEdit)
        ' Ordered by the integer in Tag, so index 0 is the top row.
        Return ed.EditPanel.Controls.OfType(Of ByteEdit)().OrderBy(Function(r) CInt(r.Tag)).ToList()
    End Function

    ''' <summary>A click in the middle of a row's bit, as ByteEdit draws it.</summary>
    Private Shared Sub ClickRow(row As ByteEdit, bit As Integer)
        ' The offset is (gap + width) * (8 - bit) past the label's right edge, as worked out for
        ' bit 5 in the PortView tests; bit 0 lies eight steps along.
        Dim x = row.Controls(1).Right + (row.ImageGap + row.ImageSize.Width) * (8 - bit)
        Raise(row, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, x, 8, 0))
    End Sub

    ''' <summary>Stops the auto pattern (PD bit 6 off) and lets the last reports through.</summary>
    Private Sub StopPattern()
        ' In Sample3 the pattern runs without any raised Tick, so tests that check PB or PD stop
        ' it first; the 150 ms wait lets the last reports through before the test sets its own
        ' values.
        f.PortDView.Value = 0
        Wait(150)
    End Sub

    <Fact>
    Public Sub StartShowsTheBoardPortsAndLists()
        ' The window is borderless, and its BackgroundImage is the same object as Button1's
        ' picture, which belongs to the first device.
        Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
        Assert.Same(f.Button1.BackgroundImage, f.BackgroundImage)
        Assert.Equal("Sample3 - Atmel ATtiny2313", f.Text)
        ' Three devices are offered.
        Assert.Equal(3, f.DeviceList.Items.Count)
        Assert.Equal("Close", f.PortList.Items(0))
        Assert.Equal(IO.Ports.SerialPort.GetPortNames().Length + 1, f.PortList.Items.Count)
    End Sub

    <Fact>
    Public Sub DeviceChoiceChangesPictureColourMasksAndTitle()
        StopPattern()
        ' PB 1 turns on bit 0, so its image shows the device's colour.
        f.PortBView.Value = 1
        ' Item 2, the 78K0, takes Button3's picture, a blue circle for set bits, and shows PD bits
        ' 2 to 6 (&H7C).
        f.DeviceList.SelectedIndex = 2
        Assert.Same(f.Button3.BackgroundImage, f.BackgroundImage)
        Assert.StartsWith("Sample3 - 78K0", f.Text)
        Assert.Equal(CType(f.ImageList1.Images("BLUE_CIRCLE"), Bitmap).GetPixel(8, 8), Shown(f.PortBView, 0))
        Assert.Equal(CByte(&H7C), f.PortDView.BitDisplay)
        ' Item 1 takes Button2's picture and a green circle, and shows PD bits 1 to 6 (&H7E) while
        ' only bits 2 to 6 are enabled (&H7C), so bit 1 is displayed without being enabled.
        f.DeviceList.SelectedIndex = 1
        Assert.Same(f.Button2.BackgroundImage, f.BackgroundImage)
        Assert.Equal(CType(f.ImageList1.Images("GREEN_CIRCLE"), Bitmap).GetPixel(8, 8), Shown(f.PortBView, 0))
        Assert.Equal(CByte(&H7E), f.PortDView.BitDisplay)
        Assert.Equal(CByte(&H7C), f.PortDView.BitEnable)
    End Sub

    <Fact>
    Public Sub SwitchClickTogglesWithNoPortOpen()
        StopPattern()
        ClickBit(f.PortDView, 3)
        ' Starting from PD 0, bit 3 toggles to &H08.
        Assert.Equal(CByte(&H8), f.PortDView.Value)
    End Sub

    <Fact>
    Public Sub PatternRunsOnPortBWithNoPort()
        StopPattern()
        f.PortBView.Value = 0
        f.PortDView.Value = &H40
        ' No tick is raised here: the pattern advances by itself once bit 6 is on, and the value
        ' PB reaches must be one of the default AutoPattern's entries.
        Pump(Function() f.PortBView.Value <> 0)
        Assert.Contains(f.PortBView.Value, New AutoPattern().PortPattern)
    End Sub

    <Fact>
    Public Sub AutoPatternSpeedMirrorComplementAndWrap()
        CheckAutoPatternRules(New AutoPattern())
    End Sub

    <Fact>
    Public Sub EditorEditsFormsAndOkHandsThePatternBack()
        StopPattern()
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  Dim ed = CType(d, PatternEdit)
                  ' The lower panel must fit inside the dialog's client area.
                  Assert.True(ed.ClientRectangle.Contains(ed.Panel3.Bounds))
                  ed.Square.Checked = True
                  ' Choosing Square changes the rows' image form.
                  Assert.Equal(ByteEdit.ImageFormType.SQUARE, CType(Rows(ed)(0).ImageForm, ByteEdit.ImageFormType))
                  ClickRow(Rows(ed)(1), 0)
                  ' Row 1 holds &HC0 (the file test shows the pattern starting &H80, &HC0, &HE0),
                  ' and bit 0 makes it &HC1.
                  Assert.Equal(CByte(&HC1), ed.PortPattern(1))
                  ed.OK_Button.PerformClick()
              End Sub)
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  ' OK kept &HC1; this second dialog's toggle would bring it back to &HC0, but
                  ' Cancel drops it, as the third dialog checks.
                  Assert.Equal(CByte(&HC1), Rows(d)(1).Value)
                  ClickRow(Rows(d)(1), 0)
                  CType(d, PatternEdit).Cancel_Button.PerformClick()
              End Sub)
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  Assert.Equal(CByte(&HC1), Rows(d)(1).Value)
                  CType(d, PatternEdit).Cancel_Button.PerformClick()
              End Sub)
    End Sub

    <Fact>
    Public Sub EditorStretchesResizesAndScrolls()
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  Dim ed = CType(d, PatternEdit)
                  ' LargeChange is the number of rows that one page holds.
                  Dim pageRows = ed.VScrollBar1.LargeChange
                  Dim height = ed.Height
                  ' A double-click stretches the editor to the working area's height, so a page
                  ' holds more rows; a second double-click restores the height.
                  Raise(ed, "OnDoubleClick")
                  Assert.Equal(Screen.PrimaryScreen.WorkingArea.Height, ed.Height)
                  Dim stretchedRows = ed.VScrollBar1.LargeChange
                  Assert.True(stretchedRows > pageRows)
                  Raise(ed, "OnDoubleClick")
                  Assert.Equal(height, ed.Height)
                  Assert.True(ed.VScrollBar1.LargeChange < stretchedRows)
                  ' Taller than 100 rows: a page keeps to the rows that the editor has.
                  ed.Height = 2400
                  Assert.Equal(99, ed.VScrollBar1.LargeChange)
                  ed.Height = height
                  ed.VScrollBar1.Value = 100
                  Assert.Equal(100, Rows(ed)(0).ValuePosition)
                  ' One wheel notch down moves Sample3's editor by one row, where Sample2's moves
                  ' by five.
                  Raise(ed, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
                  Assert.Equal(101, Rows(ed)(0).ValuePosition)
                  Assert.Equal(ed.PortPattern(101), Rows(ed)(0).Value)
                  ed.Cancel_Button.PerformClick()
              End Sub)
    End Sub

    <Fact>
    Public Sub EditorFilesReadBackAsWritten()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Modal("PatternEdit", AddressOf f.EditButton.PerformClick,
              Sub(d)
                  Dim ed = CType(d, PatternEdit)
                  ' Three entries, &H80, &HC0 and &HE0, go into each file: as "&H80" in p.txt, as
                  ' "0x80" with a closing ";" in c.txt, and as raw bytes in p.dat.
                  ed.DataSize.Value = 3
                  ChooseFile(ed.SaveFileDialog1, Path.Combine(dir, "p.txt"), ed.WriteHex)
                  ChooseFile(ed.SaveFileDialog1, Path.Combine(dir, "c.txt"), ed.WriteHex2)
                  ChooseFile(ed.SaveFileDialog1, Path.Combine(dir, "p.dat"), ed.WriteBinary)
                  Assert.StartsWith("{ &H80, &HC0, &HE0 }", File.ReadAllText(Path.Combine(dir, "p.txt")))
                  Assert.StartsWith("{ 0x80, 0xC0, 0xE0 };", File.ReadAllText(Path.Combine(dir, "c.txt")))
                  Assert.Equal({&H80, &HC0, &HE0}, File.ReadAllBytes(Path.Combine(dir, "p.dat")).Select(Function(b) CInt(b)))
                  ' Each reader is matched to its file by reference; after Clear each must restore
                  ' three entries, with the fourth row showing 0.
                  For Each read In {ed.ReadHex, ed.ReadHex2, ed.ReadBinary}
                      ed.ClearButton.PerformClick()
                      Assert.Equal(0, ed.PortPatternSize)
                      Dim file = If(read Is ed.ReadHex, "p.txt", If(read Is ed.ReadHex2, "c.txt", "p.dat"))
                      ChooseFile(ed.OpenFileDialog1, Path.Combine(dir, file), read)
                      Assert.Equal(3, ed.PortPatternSize)
                      Assert.Equal({&H80, &HC0, &HE0, 0}, Rows(ed).Take(4).Select(Function(r) CInt(r.Value)))
                  Next
                  ed.Cancel_Button.PerformClick()
              End Sub)
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub AboutOpensFromItsButton()
        Modal("AboutDialog", AddressOf f.CeramicButton.PerformClick, Sub(d) CType(d, AboutDialog).OK_Button.PerformClick())
    End Sub

    <Fact>
    Public Sub ToolTipsShowOnHoverAndHideAgain()
        ' Hovering puts this button's own text in the tool tip label.
        Raise(f.EditButton, "OnMouseHover")
        Assert.True(f.ToolTipLabel.Visible)
        Assert.Equal("パターンテーブルを編集する", f.ToolTipLabel.Text)
        ' 51 timer ticks are enough for the label to hide itself again.
        For i = 1 To 51
            Raise(f.Timer1, "OnTick")
        Next
        Assert.False(f.ToolTipLabel.Visible)
        Raise(f.SwitchButton, "OnMouseHover")
        Assert.Equal("スィッチを手動で設定する", f.ToolTipLabel.Text)
        ' Leaving the button hides the label at once.
        Raise(f.SwitchButton, "OnMouseLeave")
        Assert.False(f.ToolTipLabel.Visible)
    End Sub

    <Fact>
    Public Sub DragMovesTheWindowAndCloseButtonStopsBothWorkers()
        Dim start = f.Location
        Cursor.Position = New Point(200, 200)
        ' Sample3 is dragged by the form itself, with the same (30, 20) move as Sample2's title
        ' drag.
        Raise(f, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Cursor.Position = New Point(230, 220)
        Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 35, 25, 0))
        Raise(f, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 35, 25, 0))
        Assert.Equal(New Point(start.X + 30, start.Y + 20), f.Location)
        ' The close button disposes the form, and both workers must finish.
        f.CloseButton.PerformClick()
        Assert.True(f.IsDisposed)
        Pump(Function() Not f.BackgroundWorker1.IsBusy AndAlso Not f.BackgroundWorker2.IsBusy)
    End Sub
End Class
