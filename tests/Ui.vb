Imports System.Reflection

' Tests drive the forms from one thread; Windows Forms under Mono wants no parallel runs.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What a user's hand does to the forms: clicks, modal dialogs, waiting for the workers.</summary>
Friend Module Ui
    Friend Function Fill(c As Color) As Bitmap
        Dim b As New Bitmap(16, 16)
        Using g = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    ''' <summary>The colour that a bit's picture box shows now.</summary>
    Friend Function Shown(view As PortView.PortView, bit As Integer) As Color
        Return CType(CType(view.Controls("PictureBox" & (bit + 1)), PictureBox).Image, Bitmap).GetPixel(8, 8)
    End Function

    ''' <summary>Calls a component's protected On... method, as Windows Forms does for a user's action.</summary>
    Friend Sub Raise(target As Object, name As String, Optional e As EventArgs = Nothing)
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {If(e, EventArgs.Empty)})
    End Sub

    Friend Sub ClickBit(view As PortView.PortView, bit As Integer)
        Raise(view.Controls("PictureBox" & (bit + 1)), "OnClick")
    End Sub

    ''' <summary>Runs the message loop until the condition holds, or fails after the time given.</summary>
    Friend Sub Pump(condition As Func(Of Boolean), Optional ms As Integer = 3000)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do Until condition()
            If DateTime.Now > until Then Throw New TimeoutException("condition not reached")
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>Runs the message loop for this long.</summary>
    Friend Sub Wait(ms As Integer)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Pump(Function() DateTime.Now > until)
    End Sub

    ''' <summary>
    ''' Runs trigger, which opens a modal form of the named type, and act on that form once it shows;
    ''' act must close it. A failure in act closes the form and is thrown here.
    ''' </summary>
    Friend Sub Modal(typeName As String, trigger As Action, act As Action(Of Form))
        Dim failure As Exception = Nothing
        Dim seen As Boolean = False
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = typeName AndAlso x.Visible)
                If f Is Nothing Then Return
                t.Stop()
                seen = True
                Try
                    act(f)
                Catch ex As Exception
                    failure = ex
                    f.Close()
                End Try
            End Sub
        t.Start()
        trigger()
        t.Dispose()
        If failure IsNot Nothing Then Throw New Exception(typeName & ": " & failure.Message, failure)
        Assert.True(seen, typeName & " was not shown")
    End Sub

    ''' <summary>The rules of either program's AutoPattern (the two are alike but for their tables).</summary>
    Friend Sub CheckAutoPatternRules(a As Object)
        a.PortPatternSize = 3
        a.PortPattern(0) = &H10 : a.PortPattern(1) = &H3 : a.PortPattern(2) = &H1
        Assert.Equal(CByte(&H3), a.TimeTick(&H0))
        Assert.Equal(CByte(&H80), a.TimeTick(&H20))
        Assert.Equal(CByte(&HEF), a.TimeTick(&H10))
        ' Bits 2-3 both on: four ticks a step.
        Assert.Equal({&H10, &H10, &H10, &H3}, Enumerable.Range(0, 4).Select(Function(i) CInt(a.TimeTick(&HC))))
    End Sub

    ''' <summary>Clicks a button that opens a file dialog, and answers it with this file.</summary>
    Friend Sub ChooseFile(dialog As FileDialog, path As String, button As Button)
        dialog.FileName = path
        Modal("DialogForm", AddressOf button.PerformClick, Sub(d) CType(d.AcceptButton, Button).PerformClick())
    End Sub
End Module
