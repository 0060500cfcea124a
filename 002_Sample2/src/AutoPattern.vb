''' <summary>
''' Produces a repeating byte sequence, one byte per TimeTick call. The constructor expands a fixed
''' table into PortPattern three times: at normal length, then with each entry doubled, then with
''' each entry quadrupled, so the same sequence plays back progressively slower. TimeTick walks
''' AutoCount through that buffer, advancing every one to four calls as set by bits 2–3 of the
''' switch byte. Bits 4 and 5 of the switch byte complement or bit-reverse the returned byte without
''' changing the stored buffer.
''' </summary>
Public Class AutoPattern
    Public Const PATTERNBUFFSIZE As Integer = 20000
    Public AutoCount As Integer = 0
    Private AutoIntervalCount As Integer = 0
    Private Interval As Integer = 0
    Public PortPatternSize As Integer = 0
    ''' <summary>
    ''' Holds PATTERNBUFFSIZE + 1 bytes, and the constructor fills seven times the table length, so
    ''' the table must stay small enough to fit.
    ''' </summary>
    Public PortPattern(PATTERNBUFFSIZE) As Byte
    ''' <summary>
    ''' Only the low eight bits of each entry are kept, because the constructor masks off everything
    ''' above them.
    ''' </summary>
    Private PortPatternInit() As Integer = _
     {&H101, &H102, &H104, &H108, &H110, &H120, &H140, &H180, _
    &H101, &H102, &H104, &H108, &H110, &H120, &H140, &H180, _
    &H101, &H102, &H104, &H108, &H110, &H120, &H140, &H180, _
    &H101, &H102, &H104, &H108, &H111, &H122, &H144, &H188, _
    &H111, &H122, &H144, &H188, &H111, &H122, &H144, &H188, _
    &H111, &H122, &H144, &H188, &H111, &H122, &H144, &H188, _
    &H111, &H123, &H146, &H18C, &H118, &H130, &H160, &H1C0, _
    &H181, &H103, &H106, &H10C, &H118, &H130, &H160, &H1C0, _
    &H181, &H103, &H106, &H10C, &H118, &H130, &H160, &H1C0, _
    &H181, &H103, &H106, &H10C, &H118, &H131, &H163, &H1C6, _
    &H18C, &H118, &H131, &H163, &H1C6, _
    &H18C, &H118, &H131, &H163, &H1C6, _
    &H18C, &H118, &H131, &H163, &H1C6, _
    &H18C, &H118, &H131, &H163, &H1C7, _
    &H18E, &H11C, &H138, &H171, &H1E3, &H1C7, _
    &H18E, &H11C, &H138, &H171, &H1E3, &H1C7, _
    &H18E, &H11C, &H138, &H171, &H1E3, &H1C7, _
    &H18E, &H11C, &H138, &H170, &H1E1, &H1C3, &H186, &H10C, &H118, &H130, &H161, _
    &H1C3, &H186, &H10C, &H118, &H130, &H161, _
    &H1C3, &H186, &H10C, &H118, &H130, &H161, _
    &H1C3, &H186, &H10C, &H118, &H130, &H161, _
    &H1C3, &H186, &H10C, &H118, &H130, &H160, &H1C0, &H180, _
    &H101, &H102, &H104, &H108, &H110, &H120, &H140, &H180, _
    &H101, &H102, &H104, &H108, &H110, &H120, &H140, &H180, _
    &H101, &H102, &H104, &H108, &H110, &H110, &H120, &H120, &H120, &H120, _
    &H140, &H140, &H141, &H142, &H144, &H142, &H141, &H140, _
    &H180, &H180, &H181, &H181, &H182, &H182, &H184, &H184, &H188, &H188, &H190, &H190, _
    &H188, &H188, &H184, &H184, &H188, &H188, &H190, &H190, &H190, _
    &H188, &H188, &H188, &H184, &H184, &H184, &H188, &H188, &H188, _
    &H184, &H184, &H184, &H184, &H182, &H182, &H182, &H182, _
    &H181, &H181, &H181, &H181, &H180, &H180, &H180, &H180, _
    &H100, &H100, &H180, &H180, &H100, &H100, &H180, &H180, &H100, &H100}
    Public Sub New()
        ' パターンバッファを初期化
        For cnt As Integer = 0 To PortPatternInit.Count - 1
            PortPattern(cnt) = CByte(PortPatternInit(cnt) And &HFF)
        Next
        PortPatternSize = PortPatternInit.Count
        For cnt As Integer = 0 To PortPatternInit.Count - 1
            ' Second pass writes each entry twice in a row, so entry 0 lands at both
            ' PortPatternSize and PortPatternSize + 1.
            PortPattern(cnt * 2 + PortPatternSize) = CByte(PortPatternInit(cnt) And &HFF)
            PortPattern(cnt * 2 + 1 + PortPatternSize) = CByte(PortPatternInit(cnt) And &HFF)
        Next
        PortPatternSize += PortPatternInit.Count * 2
        For cnt As Integer = 0 To PortPatternInit.Count - 1
            ' Third pass repeats each entry four times, bringing the total to seven times the
            ' table length.
            PortPattern(cnt * 4 + PortPatternSize) = CByte(PortPatternInit(cnt) And &HFF)
            PortPattern(cnt * 4 + 1 + PortPatternSize) = CByte(PortPatternInit(cnt) And &HFF)
            PortPattern(cnt * 4 + 2 + PortPatternSize) = CByte(PortPatternInit(cnt) And &HFF)
            PortPattern(cnt * 4 + 3 + PortPatternSize) = CByte(PortPatternInit(cnt) And &HFF)
        Next
        PortPatternSize += PortPatternInit.Count * 4
    End Sub

    Protected Function InvertByte(ByVal val As Byte) As Byte
        Dim invertedVal As Byte
        ' Shifts bits out of the low end of val and into the low end of the result, which reverses
        ' their order, e.g. &H03 gives &HC0.
        For invertCount As Integer = 0 To 7
            invertedVal <<= 1
            If (val And &H1) <> 0 Then
                invertedVal += 1
            End If
            val >>= 1
        Next
        Return invertedVal
    End Function

    Public Function TimeTick(ByVal switch As Byte) As Byte
        Dim wportbuff As Byte
        ' Bits 2–3 of switch give 1 to 4 calls per step, e.g. &H0C gives 4.
        Interval = ((switch And &HC) >> 2) + 1
        ' Resets a count left out of range, as when the interval shrinks between calls.
        If AutoIntervalCount < 0 Or AutoIntervalCount >= Interval Then
            AutoIntervalCount = 0
        End If
        AutoIntervalCount += 1
        ' The index advances before the read, so with interval 1 the first call returns
        ' PortPattern(1) and index 0 comes only after the wrap.
        If AutoIntervalCount >= Interval Then
            AutoIntervalCount = 0
            AutoCount += 1
            If AutoCount >= PortPatternSize Then
                AutoCount = 0
            End If
        End If
        wportbuff = PortPattern(AutoCount)
        '上位ビットによるマニピュレーション
        If (switch And &H20) <> 0 Then
            wportbuff = InvertByte(wportbuff)
        End If
        If (switch And &H10) <> 0 Then
            ' This complement commutes with the reversal above, so applying both gives the same
            ' byte in either order.
            wportbuff = CByte(Not (wportbuff))
        End If
        Return wportbuff
    End Function
End Class
