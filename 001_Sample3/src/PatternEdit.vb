''' <summary>
''' Edits a byte buffer as a scrolling page of bit-editing rows, and loads or saves that buffer as
''' hex text or raw binary. The constructor builds a fixed pool of row controls. ResizePageView
''' decides how many rows fit, and UpdatePage maps those rows onto the buffer starting at
''' positionIndex, which the scroll bar and mouse wheel move. A change in a row is written straight
''' back into PortPattern. Within this class, PortPatternSize changes only through
''' DataSize_ValueChanged and ReadBinary. Files written by WriteHex or WriteHex2 use the same &amp;H
''' or 0x tokens that ReadHex or ReadHex2 scan for.
''' </summary>
Public Class PatternEdit
    ''' <summary>
    ''' Count of buffer bytes that the write buttons save; it is kept in step with the DataSize box.
    ''' </summary>
    Public PortPatternSize As Integer = 0
    ''' <summary>
    ''' A Visual Basic array bound is the upper index, so this has PATTERNBUFFSIZE + 1 elements.
    ''' Paging, loading and editing stop at index PATTERNBUFFSIZE - 1, and only ClearButton_Click
    ''' touches the last element.
    ''' </summary>
    Public PortPattern As Byte() = New Byte(AutoPattern.PATTERNBUFFSIZE) {}
    Private bytesPerPage As Integer = 0
    Private Const MAX_BYTESPERPAGE As Integer = 100
    ''' <summary>
    ''' Buffer index shown in row 0.
    ''' </summary>
    Private positionIndex As Integer = 0
    Private patEdit(MAX_BYTESPERPAGE) As PortView.ByteEdit
    ''' <summary>
    ''' 0 means the form is at its normal size, and nonzero holds the height to restore.
    ''' </summary>
    Private lastHeight As Integer = 0
    Private lastLoc As Point

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Dim i As Integer
        ' The whole pool of rows is built once, and resizing only changes how many are used. Tag
        ' stores the row number that ByteEdit_PortValueChanged turns into a buffer index. Rows
        ' stack down from a 2-pixel top margin, the same margin that ResizePageView subtracts.
        For i = 0 To (MAX_BYTESPERPAGE - 1)
            patEdit(i) = New PortView.ByteEdit
            patEdit(i).Tag = i
            patEdit(i).LabelEnable = True
            patEdit(i).ImageSize = New Size(16, 16)
            patEdit(i).ImageGap = 4
            patEdit(i).Location = New Point(2, i * patEdit(i).Height + 2)
            EditPanel.Controls.Add(patEdit(i))
            AddHandler patEdit(i).PortValueChanged, AddressOf ByteEdit_PortValueChanged
        Next
        ' This must run after the rows exist because it divides by patEdit(0).Height. It also
        ' makes bytesPerPage positive, which enables the Resize and shape handlers.
        ResizePageView()

        ' With LargeChange equal to bytesPerPage, a user can scroll only to Maximum - LargeChange
        ' + 1, which is one past the last full page. VScrollBar1_ValueChanged clamps that value
        ' back.
        VScrollBar1.Maximum = AutoPattern.PATTERNBUFFSIZE
        DataSize.Maximum = AutoPattern.PATTERNBUFFSIZE
    End Sub

    Protected Sub ResizePageView()
        ' Counts the whole rows that fit below the margin. For example, a 402-pixel client area
        ' with 20-pixel rows gives 400 \ 20 = 20. A panel too short for one row leaves
        ' bytesPerPage and the scroll step as they were.
        Dim newvalue As Integer = (EditPanel.ClientSize.Height - 2) \ patEdit(0).Height
        ' UpdatePage fills bytesPerPage + 1 of the MAX_BYTESPERPAGE rows, so a page holds at most
        ' MAX_BYTESPERPAGE - 1.
        If newvalue > MAX_BYTESPERPAGE - 1 Then newvalue = MAX_BYTESPERPAGE - 1
        If newvalue > 0 Then
            bytesPerPage = newvalue
            VScrollBar1.LargeChange = bytesPerPage
            ' After the window grows, this pulls the start back so that the page still ends at the
            ' end of the buffer.
            If (positionIndex + bytesPerPage) >= AutoPattern.PATTERNBUFFSIZE Then
                positionIndex = AutoPattern.PATTERNBUFFSIZE - bytesPerPage
            End If
        End If
    End Sub

    Private Sub UpdatePage()
        Dim i As Integer

        ' The loop is inclusive, so bytesPerPage + 1 rows are filled. Rows that would pass index
        ' 19999 are hidden instead.
        For i = 0 To bytesPerPage
            If (positionIndex + i) < AutoPattern.PATTERNBUFFSIZE Then
                ' The shape is reapplied to every row on each refresh, which is how a new
                ' radio-button choice reaches rows already on screen.
                If Circle.Checked Then
                    patEdit(i).ImageForm = PortView.ByteEdit.ImageFormType.CIRCLE
                ElseIf Rectangle.Checked Then
                    patEdit(i).ImageForm = PortView.ByteEdit.ImageFormType.RECTANGLE
                Else
                    patEdit(i).ImageForm = PortView.ByteEdit.ImageFormType.SQUARE
                End If

                patEdit(i).ValuePosition = positionIndex + i
                patEdit(i).Value = PortPattern(positionIndex + i)
                patEdit(i).Visible = True
            Else
                patEdit(i).Visible = False
            End If
        Next
    End Sub

    Private Sub PatternEdit_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' From here on, DataSize_ValueChanged keeps PortPatternSize in step with edits to the size
        ' box.
        DataSize.Value = PortPatternSize
        UpdatePage()
    End Sub

    Private Sub PatternEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' bytesPerPage stays 0 until the constructor calls ResizePageView. This skips Resize events
        ' raised while InitializeComponent sizes the form, before any row exists.
        If bytesPerPage > 0 Then
            ResizePageView()
            UpdatePage()
        End If
    End Sub

    Private Sub ByteEdit_PortValueChanged(ByVal sender As PortView.ByteEdit, ByVal bitPosition As Integer)
        ' The buffer index is positionIndex plus the row number. With positionIndex 100, a change
        ' in row 3 is stored in PortPattern(103). The row's Value is copied after NotBit so that
        ' the buffer holds what the row shows.
        Dim i As Integer = CInt(sender.Tag)

        patEdit(i).NotBit(bitPosition)
        PortPattern(positionIndex + i) = patEdit(i).Value
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Neither button restores PortPattern or PortPatternSize, so edits already stored in these
    ''' public fields remain after Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        ' Values past the last full page are clamped, so the final visible row is index
        ' PATTERNBUFFSIZE - 1.
        positionIndex = CType(sender, ScrollBar).Value
        If positionIndex >= (AutoPattern.PATTERNBUFFSIZE - bytesPerPage) Then
            positionIndex = AutoPattern.PATTERNBUFFSIZE - bytesPerPage
        End If
        UpdatePage()
    End Sub

    ''' <summary>
    ''' Moves the view one row toward the end of the buffer. Assigning VScrollBar1.Value raises
    ''' ValueChanged only when the value differs, so the wheel handler refreshes the page itself.
    ''' </summary>
    Private Sub PageUp()
        positionIndex += 1
        If positionIndex >= (AutoPattern.PATTERNBUFFSIZE - bytesPerPage) Then
            positionIndex = AutoPattern.PATTERNBUFFSIZE - bytesPerPage
        End If
        VScrollBar1.Value = positionIndex
    End Sub

    Private Sub PageDown()
        positionIndex -= 1
        If positionIndex < 0 Then
            positionIndex = 0
        End If
        VScrollBar1.Value = positionIndex
    End Sub

    Private Sub PatternEdit_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' A positive delta, from the wheel turned away from the user, moves toward the start of
        ' the buffer.
        If (e.Delta > 0) Then
            PageDown()
        Else
            PageUp()
        End If
        UpdatePage()
    End Sub

    Private Sub DataSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataSize.ValueChanged
        PortPatternSize = Convert.ToInt32(DataSize.Value)
    End Sub

    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        Dim i As Integer

        For i = 0 To AutoPattern.PATTERNBUFFSIZE
            PortPattern(i) = 0
        Next

        ' Zeroing DataSize also zeroes PortPatternSize through DataSize_ValueChanged, so the write
        ' buttons then report no data. UpdatePage is called directly because the scroll value may
        ' already be 0 and raise no event.
        DataSize.Value = 0
        positionIndex = 0
        VScrollBar1.Value = positionIndex
        UpdatePage()
    End Sub

    ''' <summary>
    ''' Converts an ASCII hex digit by its low four bits: '0' to '9' keep them, and letters in
    ''' either case add 9. For example, 'C' is &amp;H43, giving 3 + 9 = 12. No character is
    ''' rejected.
    ''' </summary>
    Private Function GetHexDigit(ByVal dig As Byte) As Byte
        If dig > Asc("9"c) Then
            Return (dig And &HF) + 9
        Else
            Return (dig And &HF)
        End If
    End Function

    Private Sub ReadHex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadHex.Click
        Dim i As Integer = 0

        OpenFileDialog1.Filter = "Text File|*.txt|All Files|*.*"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim sr As System.IO.StreamReader = Nothing
            Try
                Dim value As Byte
                sr = System.IO.File.OpenText(OpenFileDialog1.FileName)

                ' Scans for '&' and reads two hex digits only when the next character is an
                ' uppercase 'H'. For example, "&H3F" gives 3 << 4 = 48, plus 15, which is 63.
                ' Braces, commas and the " _" continuations are skipped.
                While sr.Peek >= 0
                    ' A character code above 255 makes CByte throw, which sends the read to the
                    ' Catch block.
                    value = CByte(sr.Read())

                    While value <> Asc("&"c)
                        If sr.Peek < 0 Then Exit While
                        value = CByte(sr.Read())
                    End While
                    If sr.Peek < 0 Then Exit While
                    value = CByte(sr.Read())
                    If value = Asc("H"c) Then

                        ' Exit While here leaves the outer loop, so a token cut off by the end of
                        ' the file is not counted in i, even if its high nibble was already
                        ' stored.
                        If sr.Peek < 0 Then Exit While
                        PortPattern(i) = GetHexDigit(CByte(sr.Read())) << 4

                        If sr.Peek < 0 Then Exit While
                        PortPattern(i) += GetHexDigit(CByte(sr.Read()))
                        i += 1
                    End If

                    If (i >= AutoPattern.PATTERNBUFFSIZE) Then Exit While
                End While
                sr.Close()
                ' DataSize passes the count on to PortPatternSize. Bytes past i from an earlier
                ' load stay in the buffer.
                DataSize.Value = i
                positionIndex = 0
                VScrollBar1.Value = positionIndex
                UpdatePage()
            Catch
                ' Bytes parsed before the failure stay in PortPattern, but DataSize and the view
                ' are not updated.
                If sr IsNot Nothing Then sr.Close()

                MessageBox.Show("何か、エラーが起きました。")
            End Try
        End If
    End Sub

    Private Sub ReadHex2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadHex2.Click
        Dim i As Integer = 0

        OpenFileDialog1.Filter = "Text File|*.txt|All Files|*.*"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim sr As System.IO.StreamReader = Nothing
            Try
                Dim value As Byte
                sr = System.IO.File.OpenText(OpenFileDialog1.FileName)

                ' Uses the same scan as ReadHex, but a '0' followed by a lowercase 'x' starts a
                ' byte, so "0x0A" gives 10. A '0' followed by anything else is consumed and the
                ' search goes on.
                While sr.Peek >= 0
                    value = CByte(sr.Read())

                    While value <> Asc("0")
                        If sr.Peek < 0 Then Exit While
                        value = CByte(sr.Read())
                    End While
                    If sr.Peek < 0 Then Exit While
                    value = CByte(sr.Read())
                    If value = Asc("x"c) Then

                        If sr.Peek < 0 Then Exit While
                        PortPattern(i) = GetHexDigit(CByte(sr.Read())) << 4

                        If sr.Peek < 0 Then Exit While
                        PortPattern(i) += GetHexDigit(CByte(sr.Read()))
                        i += 1
                    End If

                    If i >= AutoPattern.PATTERNBUFFSIZE Then Exit While
                End While
                sr.Close()
                DataSize.Value = i
                positionIndex = 0
                VScrollBar1.Value = positionIndex
                UpdatePage()
            Catch
                If sr IsNot Nothing Then sr.Close()

                MessageBox.Show("何か、エラーが起きました。")
            End Try
        End If

    End Sub

    Private Sub ReadBinary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadBinary.Click
        Dim size As Integer

        OpenFileDialog1.Filter = "Binary Data File (*.dat)|*.dat|All Files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim fs As System.IO.FileStream
                Dim i As Integer
                fs = System.IO.File.Open(OpenFileDialog1.FileName, IO.FileMode.Open, _
                                         IO.FileAccess.Read)

                ' A file longer than the buffer is cut to its first PATTERNBUFFSIZE bytes. A
                ' length too large for Integer makes CType throw into the Catch block.
                size = CType(fs.Length, Integer)
                If (size > AutoPattern.PATTERNBUFFSIZE) Then size = AutoPattern.PATTERNBUFFSIZE

                For i = 0 To size - 1
                    PortPattern(i) = CByte(fs.ReadByte)
                Next
                PortPatternSize = size
                fs.Close()
                DataSize.Value = size
                positionIndex = 0
                VScrollBar1.Value = positionIndex
                UpdatePage()
            Catch
                MessageBox.Show("何か、エラーが起きました。")
            End Try
        End If

    End Sub

    Private Sub WriteHex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WriteHex.Click
        Dim i As Integer
        ' PortPatternSize, not the buffer length, decides how many bytes are written.
        If PortPatternSize > 0 Then
            SaveFileDialog1.Filter = "Text File (*.txt)|*.txt|All Files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim sw As System.IO.StreamWriter
                sw = System.IO.File.CreateText(SaveFileDialog1.FileName)

                ' The first byte is written before the loop so that a separator goes in front of
                ' each later byte. A line ends with " _" after every 16th value, where (i + 1) Mod
                ' 16 = 0, so values 0 to 15 fill the first line.
                sw.Write("{ " & String.Format("&H{0:X2}", PortPattern(0)))
                For i = 1 To PortPatternSize - 1
                    sw.Write(String.Format(", &H{0:X2}", PortPattern(i)))
                    If (i + 1) Mod 16 = 0 Then
                        sw.WriteLine(" _")
                    End If
                Next
                sw.WriteLine(" }")

                sw.Flush()
                sw.Close()
            End If
        Else
            MessageBox.Show("出力するデータがありません。")
        End If
    End Sub

    Private Sub WriteHex2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WriteHex2.Click
        Dim i As Integer
        If PortPatternSize > 0 Then
            SaveFileDialog1.Filter = "Text File (*.txt)|*.txt|All Files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim sw As System.IO.StreamWriter
                sw = System.IO.File.CreateText(SaveFileDialog1.FileName)

                ' Uses the same layout as WriteHex, but with 0x prefixes and plain line breaks,
                ' and it ends with " };".
                sw.Write("{ " & String.Format("0x{0:X2}", PortPattern(0)))
                For i = 1 To PortPatternSize - 1
                    sw.Write(String.Format(", 0x{0:X2}", PortPattern(i)))
                    If (i + 1) Mod 16 = 0 Then
                        sw.WriteLine()
                    End If
                Next
                sw.WriteLine(" };")

                sw.Flush()
                sw.Close()
            End If
        Else
            MessageBox.Show("出力するデータがありません。")
        End If
    End Sub

    Private Sub WriteBinary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WriteBinary.Click
        If PortPatternSize > 0 Then
            SaveFileDialog1.Filter = "Binary Data File (*.dat)|*.dat|All Files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim fs As System.IO.FileStream
                Dim i As Integer
                ' Writes exactly PortPatternSize raw bytes with no header, which is the layout
                ' ReadBinary loads.
                fs = System.IO.File.Create(SaveFileDialog1.FileName, 2048)

                For i = 0 To PortPatternSize - 1
                    fs.WriteByte(PortPattern(i))
                Next
                fs.Flush()
                fs.Close()
            End If
        Else
            MessageBox.Show("出力するデータがありません。")
        End If

    End Sub


    Private Sub PatternEdit_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        ' The first double-click stretches the form to the primary screen's working-area height at
        ' the top edge, and the next one restores the saved height and location. Each height
        ' change raises Resize, which recounts the rows.
        If lastHeight = 0 Then
            lastHeight = Me.Height
            lastLoc = Me.Location
            Me.Height = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
            Me.Location = New Point(lastLoc.X, 0)
        Else
            Me.Height = lastHeight
            Me.Location = lastLoc
            lastHeight = 0
        End If
    End Sub

    ''' <summary>
    ''' All three shape buttons share this handler because UpdatePage reads their Checked states
    ''' itself.
    ''' </summary>
    Private Sub Circle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Circle.CheckedChanged, Rectangle.CheckedChanged, Square.CheckedChanged
        ' Circle is checked in the designer, which raises this event before the rows are created.
        ' The bytesPerPage test skips that call.
        If bytesPerPage > 0 Then
            UpdatePage()
        End If
    End Sub
End Class
