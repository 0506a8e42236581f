Imports Accept_Bot
Imports Xunit

'Windows Forms under Mono is not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests

    <Fact>
    Public Sub StartOpensForm1BorderlessAndCentred()
        Dim shown As Form = Nothing, bounds As Rectangle, area As Rectangle
        ' The timer polls every 100 ms on the UI thread until a form is open, then records its
        ' bounds and working area before closing it.
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick,
                Sub()
                    If Application.OpenForms.Count = 0 Then Return
                    closer.Stop()
                    shown = Application.OpenForms(0)
                    bounds = shown.Bounds
                    area = Screen.FromControl(shown).WorkingArea
                    shown.Close()
                End Sub
            closer.Start()
            ' The program's own entry point runs with an empty argument array, and the timer ticks
            ' while its message loop runs.
            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
        End Using
        Assert.IsType(Of Form1)(shown)
        Assert.Equal(FormBorderStyle.None, shown.FormBorderStyle)
        'Twice the offset from the centre: Mono may round the half pixel the other way.
        Assert.InRange(2 * (bounds.Left - area.Left) + bounds.Width - area.Width, -1, 1)
        ' The same check applies vertically: for a 1080-high area and a 601-high form, Top 239 or
        ' 240 gives -1 or 1.
        Assert.InRange(2 * (bounds.Top - area.Top) + bounds.Height - area.Height, -1, 1)
    End Sub

    <Fact>
    Public Sub DraggingTheDarkPanelMovesTheWindowWithThePointer()
        Using form As New Form1()
            form.Show()
            Application.DoEvents()
            Dim start = form.Location
            ' The client point (20, 20) is converted to screen coordinates because xdotool moves
            ' the real pointer.
            Dim grip = form.PointToScreen(New Point(20, 20))
            Using xdotool = Process.Start("xdotool", $"mousemove {grip.X} {grip.Y} mousedown 1 sleep 0.3 mousemove_relative 60 40 sleep 0.3 mouseup 1")
                ' Messages are pumped while xdotool runs so that the form handles the press, move
                ' and release as they happen.
                Do Until xdotool.HasExited
                    Application.DoEvents()
                Loop
            End Using
            ' About 200 ms more of pumping lets any queued move messages finish.
            For i = 1 To 20
                Threading.Thread.Sleep(10)
                Application.DoEvents()
            Next
            Assert.Equal(New Point(start.X + 60, start.Y + 40), form.Location)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutCompositionTheFormAsksForADropShadow()
        Using form As New Form1()
            ' CreateParams is protected, so reflection reads it.
            Dim params As CreateParams = GetType(Form1).GetProperty("CreateParams", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
            ' &H20000 is the Win32 CS_DROPSHADOW class style bit.
            Assert.Equal(&H20000, params.ClassStyle And &H20000)
        End Using
    End Sub
End Class
