' Edits a byte buffer of port output patterns through a page of PortViewEdit rows, each bound to
' one buffer index. positionIndex is the buffer index of the top row, and scrolling by scrollbar
' or mouse wheel moves it, after which UpdatePage reloads every row. Toggling a bit in a row
' copies that row's value back into PortPattern. PortPatternSize follows the DataSize control and
' limits how many bytes the write handlers save, while the read handlers refill PortPattern from a
' hex-text or binary file and return the view to the top. The caller fills PortPattern and
' PortPatternSize before the form is shown, because Shown copies the size into DataSize.
Imports PortView
Public Class PatternEdit
    Public PortPatternSize As Integer = 0
    ''' <summary>
    ''' The upper bound is PATTERNBUFFSIZE, so the buffer holds PATTERNBUFFSIZE + 1 bytes, and
    ''' ClearButton zeroes all of them including the last index.
    ''' </summary>
    Public PortPattern(AutoPattern.PATTERNBUFFSIZE) As Byte

    Private bytesPerPage As Integer = 38
    ''' <summary>
    ''' Row i always shows buffer index positionIndex + i, and the edit handler uses the same sum to
    ''' store values.
    ''' </summary>
    Private positionIndex As Integer = 0
    ''' <summary>
    ''' bytesPerPage is declared above, so it is already 38 here. The array holds 39 slots, but New
    ''' fills only 0 to 37.
    ''' </summary>
    Private patEdit(bytesPerPage) As PortViewEdit

    ''' <summary>
    ''' Images are read from row 0 only, which works because ImageAdd adds each image to every row
    ''' under the same key.
    ''' </summary>
    Default Public ReadOnly Property Images(ByVal pos As Integer) As Image
        Get
            Return patEdit(0).ImageList(pos)
        End Get
    End Property

    Public Sub ImageAdd(ByVal key As String, ByVal value As Image)
        For i As Integer = 0 To bytesPerPage - 1
            patEdit(i).ImageAdd(key, value)
        Next
    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() を呼び出した後で初期化を追加します。
        For i As Integer = 0 To bytesPerPage - 1
            patEdit(i) = New PortViewEdit
            ' The row number stored in Tag is how PortViewEdit_PortValueChanged maps a row back to
            ' its buffer index.
            patEdit(i).Tag = i
            patEdit(i).LabelEnable = False
            patEdit(i).ImageSize = New Size(12, 12)
            patEdit(i).ImageGap = 4
            ' Rows are stacked with a 2-pixel overlap, so row i sits at y = i * (Height - 2).
            patEdit(i).Location = New Point(2, i * (patEdit(i).Height - 2))
            EditPanel.Controls.Add(patEdit(i))
            AddHandler patEdit(i).PortValueChanged, AddressOf PortViewEdit_PortValueChanged
        Next
        ' LargeChange is set to the page size, so one page click moves 38 entries.
        VScrollBar1.LargeChange = bytesPerPage
        VScrollBar1.Maximum = AutoPattern.PATTERNBUFFSIZE
        DataSize.Maximum = AutoPattern.PATTERNBUFFSIZE
    End Sub

    Private Sub PageUp()
        ' Moves 5 entries toward the end, clamped so a full page still fits; for example, from
        ' PATTERNBUFFSIZE - 40 it would reach PATTERNBUFFSIZE - 35 and is cut back to
        ' PATTERNBUFFSIZE - 38.
        positionIndex += 5
        If positionIndex >= (AutoPattern.PATTERNBUFFSIZE - bytesPerPage) Then positionIndex = AutoPattern.PATTERNBUFFSIZE - bytesPerPage
        ' Setting Value raises ValueChanged when the value differs, which applies the same clamp
        ' and repaints the rows.
        VScrollBar1.Value = positionIndex
    End Sub
    Private Sub PageDown()
        positionIndex -= 5
        If positionIndex < 0 Then positionIndex = 0
        VScrollBar1.Value = positionIndex
    End Sub

    Private Sub UpdatePage()
        For i As Integer = 0 To bytesPerPage - 1
            ' Skips rows that would fall past the end of the buffer.
            If positionIndex + i < AutoPattern.PATTERNBUFFSIZE Then
                patEdit(i).ValuePosition = positionIndex + i
                patEdit(i).Value = PortPattern(positionIndex + i)
            End If
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PatternEdit_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' A positive delta (wheel rolled away from the user) calls PageDown, which lowers
        ' positionIndex and shows earlier bytes.
        If e.Delta > 0 Then
            PageDown()
        Else
            PageUp()
        End If
        UpdatePage()
    End Sub

    Private Sub PatternEdit_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        DataSize.Value = PortPatternSize
        UpdatePage()
    End Sub

    Private Sub PortViewEdit_PortValueChanged(ByVal sender As PortView.PortView, ByVal bitPosition As Integer)
        ' Tag holds the row number 0 to 37, so the buffer index is positionIndex plus that number.
        Dim cur As Integer = sender.Tag
        patEdit(cur).NotBit(bitPosition)
        PortPattern(positionIndex + cur) = patEdit(cur).Value
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        positionIndex = CType(sender, ScrollBar).Value
        ' The scrollbar can report values past the last full page, so the clamp keeps the top row
        ' at PATTERNBUFFSIZE - 38 or below.
        If positionIndex >= (AutoPattern.PATTERNBUFFSIZE - bytesPerPage) Then positionIndex = AutoPattern.PATTERNBUFFSIZE - bytesPerPage
        UpdatePage()
    End Sub

    Private Sub DataSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataSize.ValueChanged
        ' The write handlers read PortPatternSize, so they always save as many bytes as DataSize
        ' shows.
        PortPatternSize = Convert.ToInt32(DataSize.Value)
    End Sub

    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        For i As Integer = 0 To AutoPattern.PATTERNBUFFSIZE
            PortPattern(i) = 0
        Next
        ' This raises DataSize_ValueChanged, which resets PortPatternSize to 0, so both write
        ' buttons then report that there is no data.
        DataSize.Value = 0
        positionIndex = 0
        VScrollBar1.Value = positionIndex
        UpdatePage()
    End Sub
    ''' <summary>
    ''' Turns one ASCII hex character into its value: '0' to '9' (48 to 57) keep their low nibble,
    ''' and letters take the low nibble plus 9, so 'C' (67, &amp;H43) gives 3 + 9 = 12, and 'c' (99)
    ''' gives the same.
    ''' </summary>
    Private Function GetHexDigit(ByVal dig As Byte) As Byte
        If dig > 57 Then
            Return ((dig And &HF) + 9)
        Else
            Return dig And &HF
        End If
    End Function
    Private Sub ReadHex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadHex.Click
        Dim value As Byte
        Dim sr As System.IO.StreamReader = Nothing
        Dim posn As Integer = 0

        OpenFileDialog1.Filter = _
            "Text File|*.txt|All Files|*.*"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                sr = System.IO.File.OpenText(OpenFileDialog1.FileName)
                ' Scans for '&' (38), then requires 'H' (72) and two hex digits, the format that
                ' WriteHex writes. After any other character following '&', the scan starts again.
                While sr.Peek >= 0
                    value = sr.Read()
                    Do Until value = 38
                        If sr.Peek < 0 Then
                            Exit While
                        End If
                        value = sr.Read()
                    Loop
                    If sr.Peek < 0 Then
                        Exit While
                    End If
                    value = sr.Read()
                    If value = 72 Then
                        If sr.Peek < 0 Then
                            Exit While
                        End If
                        ' For "&H3C" the high digit 3 becomes 48, and adding 12 on the next line
                        ' gives 60.
                        PortPattern(posn) = GetHexDigit(sr.Read()) << 4
                        If sr.Peek < 0 Then
                            Exit While
                        End If
                        PortPattern(posn) += GetHexDigit(sr.Read())
                        posn += 1
                    End If
                    ' Stops at PATTERNBUFFSIZE values, so longer files are cut off.
                    If posn >= AutoPattern.PATTERNBUFFSIZE Then Exit While
                End While
                sr.Close()

                ' Setting DataSize also updates PortPatternSize through DataSize_ValueChanged.
                DataSize.Value = posn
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
        Dim fs As System.IO.FileStream


        OpenFileDialog1.Filter = _
            "Binary Data File (*.dat)|*.dat|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                fs = System.IO.File.Open(OpenFileDialog1.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim dataLen As Integer = fs.Length
                ' Files longer than the buffer are cut to PATTERNBUFFSIZE bytes.
                If dataLen > AutoPattern.PATTERNBUFFSIZE Then dataLen = AutoPattern.PATTERNBUFFSIZE
                For i As Integer = 0 To dataLen - 1
                    PortPattern(i) = fs.ReadByte()
                Next
                PortPatternSize = dataLen
                fs.Close()
                DataSize.Value = dataLen
                positionIndex = 0
                VScrollBar1.Value = positionIndex
                UpdatePage()
            Catch
                MessageBox.Show("何か、エラーが起きました。")
            End Try
        End If
    End Sub

    Private Sub WriteHex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WriteHex.Click
        Dim sw As System.IO.StreamWriter

        If PortPatternSize > 0 Then
            SaveFileDialog1.Filter = _
                "Text File (*.txt)|*.txt|All Files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sw = System.IO.File.CreateText(SaveFileDialog1.FileName)
                ' Writes "{ &H01, &H02, ... }" with a " _" line continuation after every 16th
                ' value. When i = 15, (15 + 1) Mod 16 = 0, so the break follows the 16th byte, and
                ' ReadHex can read the file back.
                sw.Write("{ " & String.Format("&H{0:X2}", PortPattern(0)))
                For i As Integer = 1 To PortPatternSize - 1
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

    Private Sub WriteBinary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WriteBinary.Click
        Dim fs As System.IO.FileStream

        ' Only the first PortPatternSize bytes are saved, and a size of 0 shows a message instead.
        If PortPatternSize > 0 Then
            SaveFileDialog1.Filter = _
                "Binary Data File (*.dat)|*.dat|All Files (*.*)|*.*"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                fs = System.IO.File.Create(SaveFileDialog1.FileName, 2048)
                For i As Integer = 0 To PortPatternSize - 1
                    fs.WriteByte(PortPattern(i))
                Next
                fs.Flush()
                fs.Close()
            End If
        Else
            MessageBox.Show("出力するデータがありません。")
        End If
    End Sub
End Class
