Imports System.Threading

''' <summary>
''' One short test for each job in JOBS.md, through the running program.
''' </summary>
Public Class JobTests
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' The index of the highest plotted point.
    ''' </summary>
    Private Shared Function PeakAt(ByVal y As Integer()) As Integer
        Return Array.IndexOf(y, y.Take(500).Min())
    End Function

    <Fact>
    Public Sub StartSweepsAndPlotsTheCarrier()
        Dim y = Trace()
        Assert.Equal(636, UI(Function() Main.Width))
        Assert.Contains("/dev/ttyUSB0", UI(Function() Settings.ComP.Items.Cast(Of String).ToArray()))
        Assert.Equal("/dev/ttyUSB0", UI(Function() Main.Sr.PortName))
        Assert.Equal(250, PeakAt(y))
        Assert.True(y(250) < y(100) - 100, "the carrier at 500 MHz stands above the floor")
    End Sub

    <Fact>
    Public Sub TrackingGeneratorFlatAndHold()
        UI(Sub() Main.Mode.SelectedItem = "TG")
        Sweeps(3)
        Dim y = Trace()
        Assert.True(y(250) < y(0) - 30, "the band-pass response")
        Click(Main.F_Flat)
        Sweeps()
        Dim top As Integer = UI(Function() Main._plotTop)
        Assert.All(Trace().Take(500), Sub(v) Assert.InRange(v, top - 3, top + 3))
        Click(Main.F_Hold)
        Click(Main.F_Hold)
        Sweeps()
        Assert.False(UI(Function() Main.F_Flat.Checked))
        y = Trace()
        Assert.True(y(250) < y(0) - 30, "unchecking Hold drops the Flat reference")
    End Sub

    <Fact>
    Public Sub SignalGeneratorAndItsSweep()
        UI(Sub()
               Main.SG.Text = "510"
               Main.Mode.SelectedItem = "SG"
           End Sub)
        Sweeps(3)
        Dim y = Trace()
        Assert.True(UI(Function() Main.SG.Visible And Main.F_sweep.Visible))
        Assert.True(y(350) < y(300) - 100, "the generator at 510 MHz")
        Click(Main.F_sweep)
        Sweeps()
        Dim first = PeakAt(Trace())
        Sweeps(1)
        Assert.NotEqual(first, PeakAt(Trace()))
    End Sub

    <Fact>
    Public Sub NoiseFigurePlotsTheRiseOfTheNoiseSource()
        UI(Sub() Main.Mode.SelectedItem = "NF")
        Sweeps(4)
        Assert.Equal("2", UI(Function() Settings.Div.Text))
        Assert.Equal("Dot", UI(Function() Settings.Gmode.Text))
        ' Without the rise the plotted difference sits at 103; the source's 0.25 dB puts it at 84.
        Assert.InRange(Trace().Take(500).Average(), 76, 94)
    End Sub

    <Fact>
    Public Sub KeysTuneCenterSpanAndSG()
        Press(Main, Main.Center, Keys.Up)
        Assert.Equal("510", UI(Function() Main.Center.Text))
        Press(Main, Main.Center, Keys.PageDown)
        Assert.Equal("410", UI(Function() Main.Center.Text))
        Press(Main, Main.Span, Keys.Up)
        Assert.Equal("100", UI(Function() Main.Span.Text))
        Press(Main, Main.SG, Keys.PageUp)
        Assert.Equal(" 1510", UI(Function() Main.SG.Text))
        Press(Main, Main.Span, Keys.Escape)
        Assert.Equal("", UI(Function() Main.Span.Text))
        UI(Sub() Main.Span.Text = "2000")
        Press(Main, Main.Span, Keys.Enter)
        Assert.Equal("50", UI(Function() Main.Span.Text))
        Assert.Equal("500", UI(Function() Main.Center.Text))
        Sweeps()
        Assert.Equal(250, PeakAt(Trace()))
    End Sub

    <Fact>
    Public Sub MouseReadsOutAndCentres()
        Dim x As Integer = UI(Function() Main._plotLeft + 250)
        UI(Sub() Cursor.Position = Main.PointToScreen(New Point(x, 170)))
        Sweeps(1)
        Dim y = Trace()
        Dim level = -((y(250) - 70) / 4.8)
        Assert.Equal("500MHz/" & Format$(level, "##0.#") & "dBm", UI(Function() Main.dMouse.Text))
        UI(Sub()
               Settings.Pol.SelectedItem = "+"
           End Sub)
        Sweeps()
        Assert.StartsWith("1500MHz/", UI(Function() Main.dMouse.Text))
        MouseDown(MouseButtons.Left, x + 100)
        Assert.Equal("510", UI(Function() Main.Center.Text))
        Sweeps()
        y = Trace()
        MouseDown(MouseButtons.Right, x)
        Assert.Equal(CInt((y(250) - 70) / 4.8), UI(Function() Main.Vs.Value))
    End Sub

    ''' <summary>
    ''' A click on the plot: the handler reads where the pointer is.
    ''' </summary>
    Private Shared Sub MouseDown(ByVal button As MouseButtons, ByVal x As Integer)
        UI(Sub()
               Cursor.Position = Main.PointToScreen(New Point(x, 170))
               Raise(Main, "OnMouseDown", New MouseEventArgs(button, 1, x, 170, 0))
           End Sub)
    End Sub

    <Fact>
    Public Sub ReferenceLevelScrollMovesTheTrace()
        Dim before = Trace()(100)
        UI(Sub() Main.Vs.Value = 10)
        Sweeps()
        Assert.InRange(before - Trace()(100), 46, 50)
    End Sub

    <Fact>
    Public Sub PauseSingleAndHold()
        UI(Sub()
               Main.SG.Text = "500"
               Main.Mode.SelectedItem = "SG"
           End Sub)
        Sweeps()
        Click(Main.F_sweep)
        Click(Main.F_Hold)
        Sweeps(4)
        Dim started = DateTime.Now
        Click(Main.F_Pause)
        Until(Function() UI(Function() Main.F_Single.Visible), "the pause")
        Assert.True(IO.File.GetLastWriteTime("test.png") >= started.AddSeconds(-1), "the paused view is captured")
        Using shot As New Bitmap("test.png")
            Dim hold = Color.FromArgb(255, 128, 255).ToArgb()
            Assert.Contains(Enumerable.Range(40, 500).SelectMany(Function(px) {shot.GetPixel(px, 200), shot.GetPixel(px, 300)}), Function(c) c.ToArgb() = hold)
        End Using
        UI(Sub() Main.Refresh())
        UI(Sub() Main._peakData(499) = -1)
        Thread.Sleep(1500)
        Assert.Equal(-1, UI(Function() Main._peakData(499)))
        UI(Sub() Main.F_Single.PerformClick())
        Until(Function() UI(Function() Main._peakData(499)) <> -1, "the single sweep")
    End Sub

    <Fact>
    Public Sub SaveAndLoadFromTheFileMenu()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        UI(Sub() Main.SaveToolStripMenuItem.PerformClick())
        Answer(file)
        Until(Function() IO.File.Exists(file) AndAlso IO.File.ReadAllLines(file).Length = 46, "the saved file")
        Dim lines = IO.File.ReadAllLines(file)
        Assert.StartsWith("500   0     50    0     1500  0     10    0     180   Off   /dev/tdBm", lines(0))
        Assert.Equal("5D2   ", lines(14 + 250 \ 16).Substring(6 * (250 Mod 16), 6))
        Press(Main, Main.Center, Keys.Up)
        UI(Sub() Main.LoadToolStripMenuItem.PerformClick())
        Answer(file)
        Until(Function() UI(Function() Main.Center.Text) = " 500", "the loaded centre")
        IO.File.Delete(file)
    End Sub
End Class
