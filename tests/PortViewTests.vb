Imports PortView

''' <summary>
''' Returns the Text of each direct child in the order of Controls, so a test can find labels by
''' what they show without knowing their names.
''' </summary>
Public Class PortViewTests
    Private Shared Function Texts(c As Control) As List(Of String)
        Return c.Controls.Cast(Of Control)().Select(Function(x) x.Text).ToList()
    End Function

    <Fact>
    Public Sub BitOperationsRedrawTheBitImages()
        Dim view As New PortView.PortView()
        view.ImageAdd(PortView.PortView.BITON, Fill(Color.Red))
        view.ImageAdd(PortView.PortView.BITOFF, Fill(Color.Gray))
        ' &H81 sets bits 0 and 7; Color.Red has R 255 and Color.Gray has R 128, so the R of a
        ' shown image tells which image a bit has.
        view.Value = &H81
        Assert.Equal(255, Shown(view, 0).R)
        Assert.Equal(128, Shown(view, 1).R)
        ' &H81 becomes &H83 after NotBit(1), &H87 after SetBit(2) and &H07 after ResetBit(7); each
        ' step must also redraw the image of its own bit.
        view.NotBit(1)
        view.SetBit(2)
        view.ResetBit(7)
        Assert.Equal(CByte(&H7), view.Value)
        Assert.Equal(255, Shown(view, 1).R)
        Assert.Equal(255, Shown(view, 2).R)
        Assert.Equal(128, Shown(view, 7).R)
    End Sub

    <Fact>
    Public Sub ClickOnABitImageReportsThatBit()
        Dim view As New PortView.PortView()
        Dim got As Integer = -1
        ' The handler's second argument carries the number of the clicked bit.
        AddHandler view.PortValueChanged, Sub(s, bit) got = bit
        ClickBit(view, 5)
        Assert.Equal(5, got)
    End Sub

    <Fact>
    Public Sub SwitchViewFollowsItsMasks()
        ' The view sits on a shown form because a control's Visible reads False while its parent
        ' is hidden, which would make the check on PictureBox7 fail.
        Using f As New Form()
            Dim view As New PortViewWithEnable()
            f.Controls.Add(view)
            view.ImageAdd(PortViewWithEnable.SWITCHON, Fill(Color.White))
            view.ImageAdd(PortViewWithEnable.SWITCHOFF, Fill(Color.Black))
            view.ImageAdd(PortViewWithEnable.SWITCHNA, Fill(Color.Gray))
            f.Show()
            view.BitDisplay = &H7F
            ' &H7C enables bits 2 to 6, so bits 0 and 1 show the SWITCHNA image (R 128); &H44 then
            ' turns bit 2 on (white, R 255) and leaves bit 3 off (black, R 0).
            view.BitEnable = &H7C
            view.Value = &H44
            Assert.Equal(255, Shown(view, 2).R)
            Assert.Equal(0, Shown(view, 3).R)
            Assert.Equal(128, Shown(view, 0).R)
            Assert.True(view.Controls("PictureBox7").Visible)
            Assert.False(view.Controls("PictureBox8").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EditRowShowsAddressAndValue()
        Dim row As New PortViewEdit()
        ' 31 is &H1F: the position shows four hex digits and the value two, "&&" is how a label's
        ' text holds one "&", and both also appear in decimal as "31".
        row.ValuePosition = 31
        row.Value = 31
        Assert.Contains("(&&H001F)", Texts(row))
        Assert.Contains("(&&H1F)", Texts(row))
        Assert.Equal(2, Texts(row).Where(Function(t) t = "31").Count())
    End Sub

    <Fact>
    Public Sub ByteEditClickReportsTheBitUnderThePointerAndNotBitFlipsIt()
        Dim row As New ByteEdit()
        row.LabelEnable = True
        row.ImageSize = New Size(16, 16)
        row.ImageGap = 4
        Dim got As Integer = -1
        AddHandler row.PortValueChanged, Sub(s, bit) got = bit
        ' Bit 5's image is centred (gap + width) * (8 - 5) past the end of the "(&H....)" label.
        Dim x As Integer = row.Controls(1).Right + 20 * 3
        ' y 8 is the middle of the 16-pixel image height.
        Raise(row, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, x, 8, 0))
        Assert.Equal(5, got)
        ' Bit 5 flips from 0 to 1, giving 32, which the decimal label and the hex label (&H20)
        ' must both show.
        row.NotBit(got)
        Assert.Equal(CByte(32), row.Value)
        Assert.Equal("32", row.Controls(2).Text)
        Assert.Equal("(&&H20)", row.Controls(3).Text)
    End Sub
End Class
