''' <summary>
''' Builds a byte sequence from a built-in table of values and steps through it on each call to
''' TimeTick, returning one output byte per step. The constructor fills PortPattern three times from
''' the table: at normal speed, with each value repeated twice, and with each value repeated four
''' times. PortPatternSize marks where the filled part ends. TimeTick reads a switch byte on every
''' call. That byte sets how many calls pass before AutoCount advances, and whether the returned
''' byte is bit-reversed, complemented, or both. AutoCount and AutoIntervalCount keep their values
''' between calls.
''' </summary>
Public Class AutoPattern
    'オートパターン
    Public Const PATTERNBUFFSIZE As Integer = 20000
    'オートカウント
    Public AutoCount As Integer = 0
    ''' <summary>
    ''' Counts calls since the last advance of AutoCount and is reset whenever it falls outside 0 to
    ''' Interval-1.
    ''' </summary>
    Private AutoIntervalCount As Integer = 0
    'インターバル間隔
    Private Interval As Integer = 0
    '出力パターン
    Public PortPatternSize As Integer = 0
    ''' <summary>
    ''' New Byte(PATTERNBUFFSIZE) gives 20001 elements, because VB takes the bound as the last
    ''' index; only the first PortPatternSize entries are used.
    ''' </summary>
    Public PortPattern As Byte() = New Byte(PATTERNBUFFSIZE) {}
    'デフォルトの出力パターン
    Private PortPatternInit As Integer() = {&H180, &H1C0, &H1E0, &H1F0, &H1F8, _
                                                    &H1FC, &H1FE, &H1FF, &H17F, &H13F, &H11F, &H10F, _
                                                    &H107, &H103, &H101, &H180, &H1C0, &H1E0, &H1F0, _
                                                    &H1F8, &H1FC, &H1FE, &H1FF, &H17F, &H13F, &H11F, _
                                                    &H10F, &H107, &H103, &H101, &H100, &H100, &H100, _
                                                    &H101, &H103, &H107, &H10F, &H11F, &H13F, &H17F, _
                                                    &H1FF, &H1FE, &H1FC, &H1F8, &H1F0, &H1E0, &H1C0, _
                                                    &H180, &H101, &H103, &H107, &H10F, &H11F, &H13F, _
                                                    &H17F, &H1FF, &H1FE, &H1FC, &H1F8, &H1F0, &H1E0, _
                                                    &H1C0, &H180, &H100, &H100, &H100, &H101, &H102, _
                                                    &H104, &H108, &H110, &H120, &H140, &H180, &H101, _
                                                    &H102, &H104, &H108, &H110, &H120, &H140, &H180, _
                                                    &H101, &H102, &H104, &H108, &H110, &H120, &H140, _
                                                    &H180, &H101, &H102, &H104, &H108, &H111, &H122, _
                                                    &H144, &H188, &H111, &H122, &H144, &H188, &H111, _
                                                    &H122, &H144, &H188, &H111, &H122, &H144, &H188, _
                                                    &H111, &H122, &H144, &H188, &H111, &H123, &H146, _
                                                    &H18C, &H118, &H130, &H160, &H1C0, &H181, _
                                                    &H103, &H106, &H10C, &H118, &H130, &H160, &H1C0, _
                                                    &H181, &H103, &H106, &H10C, &H118, &H130, &H160, _
                                                    &H1C0, &H181, &H103, &H106, &H10C, &H118, &H131, _
                                                    &H163, &H1C6, &H18C, &H118, &H131, &H163, &H1C6, _
                                                    &H18C, &H118, &H131, &H163, &H1C6, &H18C, &H118, _
                                                    &H131, &H163, &H1C6, &H18C, &H118, &H131, &H163, _
                                                    &H1C7, &H18E, &H11C, &H138, &H171, &H1E3, &H1C7, _
                                                    &H18E, &H11C, &H138, &H171, &H1E3, &H1C7, &H18E, _
                                                    &H11C, &H138, &H171, &H1E3, &H1C7, &H18E, &H11C, _
                                                    &H138, &H170, &H1E1, &H1C3, &H186, &H10C, &H118, _
                                                    &H130, &H161, &H1C3, &H186, &H10C, &H118, &H130, _
                                                    &H161, &H1C3, &H186, &H10C, &H118, &H130, &H161, _
                                                    &H1C3, &H186, &H10C, &H118, &H130, &H161, &H1C3, _
                                                    &H186, &H10C, &H118, &H130, &H160, &H1C0, &H180, _
                                                    &H101, &H102, &H104, &H108, &H110, &H120, &H140, _
                                                    &H180, &H101, &H102, &H104, &H108, &H110, &H120, _
                                                    &H140, &H180, &H101, &H102, &H104, &H108, &H110, _
                                                    &H110, &H120, &H120, &H120, &H120, &H140, &H140, _
                                                    &H141, &H142, &H144, &H142, &H141, &H140, &H180, _
                                                    &H180, &H181, &H181, &H182, &H182, &H184, &H184, _
                                                    &H188, &H188, &H190, &H190, &H188, &H188, &H184, _
                                                    &H184, &H188, &H188, &H190, &H190, &H190, &H188, _
                                                    &H188, &H188, &H184, &H184, &H184, &H188, &H188, _
                                                    &H188, &H184, &H184, &H184, &H184, &H182, &H182, _
                                                    &H182, &H182, &H181, &H181, &H181, &H181, &H180, _
                                                    &H180, &H180, &H180, &H100, &H100, &H180, &H180, _
                                                    &H100, &H100, &H180, &H180, &H100, &H100}
    Public Sub New()
        For i As Integer = 0 To PortPatternInit.Count - 1
            ' Only the low 8 bits of each table value are kept, so &H180 is stored as &H80 and
            ' &H100 as &H00.
            PortPattern(i) = PortPatternInit(i) And &HFF
        Next
        PortPatternSize = PortPatternInit.Count
        For i As Integer = 0 To PortPatternInit.Count - 1
            ' The second pass starts right after the first copy; each value fills two slots in a
            ' row, so table entry i lands at N+2i and N+2i+1, where N is the table length.
            PortPattern(i * 2 + PortPatternSize) = (PortPatternInit(i) And &HFF)
            PortPattern(i * 2 + 1 + PortPatternSize) = (PortPatternInit(i) And &HFF)
        Next
        ' The total is now 3N, and the third pass starts at that offset.
        PortPatternSize = PortPatternSize + PortPatternInit.Count * 2
        For i As Integer = 0 To PortPatternInit.Count - 1
            ' Each value fills four slots in a row, starting at 3N+4i.
            PortPattern(i * 4 + PortPatternSize) = (PortPatternInit(i) And &HFF)
            PortPattern(i * 4 + 1 + PortPatternSize) = (PortPatternInit(i) And &HFF)
            PortPattern(i * 4 + 2 + PortPatternSize) = (PortPatternInit(i) And &HFF)
            PortPattern(i * 4 + 3 + PortPatternSize) = (PortPatternInit(i) And &HFF)
        Next
        ' The final size is 7N, so the whole table must satisfy 7N ≤ 20001 to fit in the buffer.
        PortPatternSize = PortPatternSize + PortPatternInit.Count * 4
    End Sub
    ''' <summary>
    ''' Reverses the bit order by shifting the lowest bit of val into workvalue eight times, so
    ''' &amp;H01 becomes &amp;H80 and &amp;H03 becomes &amp;HC0.
    ''' </summary>
    Protected Function InvertByte(ByVal val As Byte) As Byte
        Dim workvalue As Byte
        For i As Integer = 0 To 7
            workvalue = workvalue << 1
            If (val And &H1) <> 0 Then
                workvalue = workvalue + 1
            End If
            val = val >> 1
        Next
        Return workvalue
    End Function
    ''' <summary>
    ''' Call once per time step; the return value is the pattern byte at the current AutoCount after
    ''' the switch options are applied.
    ''' </summary>
    Function TimeTick(ByVal switch As Byte) As Byte
        Dim PortValue As Byte

        ' Bits 2–3 of switch give a step length of 1 to 4 calls; for example, switch = &H0C gives
        ' 3+1 = 4, so the pattern advances on every fourth call.
        Interval = ((switch And &HC) >> 2) + 1
        ' Clamps a counter left out of range, for example when the switch lowers Interval from 4
        ' to 2 while the count is 3.
        If (AutoIntervalCount < 0) Or _
           (AutoIntervalCount >= Interval) Then
            AutoIntervalCount = 0
        End If
        AutoIntervalCount = AutoIntervalCount + 1
        ' With Interval 1 this is true on every call; with Interval 4 the counter runs 1, 2, 3, 4
        ' and the advance happens on the fourth call.
        If AutoIntervalCount >= Interval Then
            AutoIntervalCount = 0
            AutoCount = AutoCount + 1
            ' Wraps at the filled length, not the buffer size, so the unused tail of PortPattern
            ' is never read.
            If AutoCount >= PortPatternSize Then
                AutoCount = 0
            End If
        End If
        ' AutoCount is advanced before the read, so the first advance returns entry 1 rather than
        ' entry 0.
        PortValue = PortPattern(AutoCount)
        ' Bit 5 of switch reverses the byte's bit order before any complement is taken.
        If (switch And &H20) <> 0 Then
            PortValue = InvertByte(PortValue)
        End If
        ' Bit 4 takes the bitwise complement within the byte, so &H80 becomes &H7F; when both bits
        ' are set, the reversed value is the one complemented.
        If (switch And &H10) <> 0 Then
            PortValue = Not (PortValue)
        End If
        Return PortValue
    End Function
End Class
