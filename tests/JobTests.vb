''' <summary>
''' One short test for each job in JOBS.md, through the running program.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, and all tests drive the one running program, so
    ''' each test starts from the settings Reset puts back and a finished sweep of them.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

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
        ' Flat is expected to take the current response as reference, so the next sweep lies
        ' within 3 px of the plot's top line at every point.
        Click(Main.F_Flat)
        Sweeps()
        Dim top As Integer = UI(Function() Main._plotTop)
        Assert.All(Trace().Take(500), Sub(v) Assert.InRange(v, top - 3, top + 3))
        ' Checking and then unchecking Hold is expected to clear Flat, so the band-pass shape
        ' comes back.
        Click(Main.F_Hold)
        Click(Main.F_Hold)
        Sweeps()
        Assert.False(UI(Function() Main.F_Flat.Checked))
        y = Trace()
        Assert.True(y(250) < y(0) - 30, "unchecking Hold drops the Flat reference")
    End Sub

    <Fact>
    Public Sub SignalGeneratorAndItsSweep()
        ' The generator at 510 MHz falls on point (510 - 475) / 0.1 = 350, where its 65 dB peak
        ' stands over the floor at point 300.
        UI(Sub()
               Main.SG.Text = "510"
               Main.Mode.SelectedItem = "SG"
           End Sub)
        Sweeps(3)
        Dim y = Trace()
        Assert.True(UI(Function() Main.SG.Visible And Main.F_sweep.Visible))
        Assert.True(y(350) < y(300) - 100, "the generator at 510 MHz")
        ' With the SG sweep on, the generator moves between sweeps, so the highest point of two
        ' successive sweeps differs.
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
        ' x is the plot column of point 250, at 500 MHz; the pointer is put there before the sweep
        ' so the readout follows it.
        Dim x As Integer = UI(Function() Main._plotLeft + 250)
        UI(Sub() Cursor.Position = Main.PointToScreen(New Point(x, 170)))
        Sweeps(1)
        Dim y = Trace()
        ' The readout is the trace's height below y = 70 at 4.8 px per dB, negated, in dBm with
        ' the reference scroll at 0.
        Dim level = -((y(250) - 70) / 4.8)
        Assert.Equal("500MHz/" & Format$(level, "##0.#") & "dBm", UI(Function() Main.dMouse.Text))
        ' With Pol "+" the readout frequency is the 500 MHz point plus the 1000 MHz OffSet that
        ' Reset sets.
        UI(Sub()
               Settings.Pol.SelectedItem = "+"
           End Sub)
        Sweeps()
        Assert.StartsWith("1500MHz/", UI(Function() Main.dMouse.Text))
        ' A left click 100 points to the right, at 510 MHz, is expected to make that frequency the
        ' centre.
        MouseDown(MouseButtons.Left, x + 100)
        Assert.Equal("510", UI(Function() Main.Center.Text))
        Sweeps()
        y = Trace()
        ' A right click sets the reference scroll to the clicked point's distance below y = 70 in
        ' dB, rounded to a whole number.
        MouseDown(MouseButtons.Right, x)
        Assert.Equal(CInt((y(250) - 70) / 4.8), UI(Function() Main.Vs.Value))
        ' On the 2 dB scale the floor lies far below the plot.
        UI(Sub() Settings.Div.SelectedItem = "2")
        Sweeps()
        MouseDown(MouseButtons.Right, x)
        Assert.Equal(79, UI(Function() Main.Vs.Value))
    End Sub

    <Fact>
    Public Sub ReferenceLevelScrollMovesTheTrace()
        ' Point 100 lies on the floor; a reference 10 dB higher moves it by 10 × 4.8 = 48 px, give
        ' or take 2.
        Dim before = Trace()(100)
        UI(Sub() Main.Vs.Value = 10)
        Sweeps()
        Assert.InRange(before - Trace()(100), 46, 50)
    End Sub

    <Fact>
    Public Sub PauseSingleAndHold()
        ' The generator sits on the 500 MHz carrier; the SG sweep and Hold then draw a held trace
        ' in the colour (255, 128, 255).
        UI(Sub()
               Main.SG.Text = "500"
               Main.Mode.SelectedItem = "SG"
           End Sub)
        Sweeps()
        Click(Main.F_sweep)
        Click(Main.F_Hold)
        Sweeps(4)
        Dim started = DateTime.Now
        ' Pausing writes the view to test.png in the working folder; it must be no older than the
        ' click, with a second's slack, and rows 200 and 300 from x 40 to 539 must show the hold
        ' colour.
        Click(Main.F_Pause)
        Until(Function() UI(Function() Main.F_Single.Visible), "the pause")
        Assert.True(IO.File.GetLastWriteTime("test.png") >= started.AddSeconds(-1), "the paused view is captured")
        Using shot As New Bitmap("test.png")
            Dim hold = Color.FromArgb(255, 128, 255).ToArgb()
            Assert.Contains(Enumerable.Range(40, 500).SelectMany(Function(px) {shot.GetPixel(px, 200), shot.GetPixel(px, 300)}), Function(c) c.ToArgb() = hold)
        End Using
        ' peakData(499) is marked as Sweeps does; still marked after 1.5 s means no sweep runs
        ' while paused, and Single must write it again.
        UI(Sub() Main.Refresh())
        UI(Sub() Main._peakData(499) = -1)
        Thread.Sleep(1500)
        Assert.Equal(-1, UI(Function() Main._peakData(499)))
        UI(Sub() Main.F_Single.PerformClick())
        Until(Function() UI(Function() Main._peakData(499)) <> -1, "the single sweep")
    End Sub

    <Fact>
    Public Sub SaveAndLoadFromTheFileMenu()
        UI(Sub() Main.SaveToolStripMenuItem.PerformClick())
        Dim file = SavedFile()
        Dim lines = IO.File.ReadAllLines(file)
        ' The first line holds the settings in six-character fields: centre 500, SG 1500, step 10,
        ' RBW 180, mode Off, the port name cut to six characters, then the unit.
        Assert.StartsWith("500   0     50    0     1500  0     10    0     180   Off   /dev/tdBm", lines(0))
        Assert.Equal("5D2   ", lines(14 + 250 \ 16).Substring(6 * (250 Mod 16), 6))
        ' Tuning the centre to 510 first shows that loading brings back 500.
        Press(Main, Main.Center, Keys.Up)
        UI(Sub() Main.LoadToolStripMenuItem.PerformClick())
        Answer(file)
        Until(Function() UI(Function() Main.Center.Text) = " 500", "the loaded centre")
        Press(Main, Main.Center, Keys.Up)
        Dim tuned = UI(Function() Main.Center.Text)
        ' A cancelled load must leave the tuned centre, and later a cancelled save must leave the
        ' saved file as it was.
        UI(Sub() Main.LoadToolStripMenuItem.PerformClick())
        Cancel()
        Sweeps()
        Assert.Equal(tuned, UI(Function() Main.Center.Text))
        UI(Sub() Main.SaveToolStripMenuItem.PerformClick())
        Cancel()
        Sweeps()
        Assert.Equal(lines, IO.File.ReadAllLines(file))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub SettingsWindowAppliesSavesAndHides()
        UI(Sub() Main.SettingToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() Settings.Visible))
        ' CenterStep from the settings window takes effect at once: Up now adds 1 MHz instead of
        ' 10.
        UI(Sub() Settings.CenterStep.Text = "1")
        Press(Main, Main.Center, Keys.Up)
        Assert.Equal("501", UI(Function() Main.Center.Text))
        Dim before = Trace()(100)
        ' Narrowing RBW from 180 to 30 is expected to lower the floor at point 100 by 13 to 16 px,
        ' about 3 dB at 4.8 px per dB.
        UI(Sub() Main.RBW.SelectedItem = "30")
        Sweeps()
        Assert.InRange(before - Trace()(100), 13, 16)
        ' The settings window's own save writes the same format, now with centre 501, step 1 and
        ' RBW 30.
        Click(Settings.SAVEs)
        Dim file = SavedFile()
        Assert.StartsWith("501   0     50    0     1500  0     1     0     30    ", IO.File.ReadAllLines(file)(0))
        IO.File.Delete(file)
        Click(Settings.EXITs)
        Assert.False(UI(Function() Settings.Visible))
    End Sub

    <Fact>
    Public Sub CalibrationTableEditsAndCentresOnTheRow()
        UI(Sub() Main.SettingToolStripMenuItem.PerformClick())
        ' Choosing band " 4-5" labels row 0 with 4001 MHz and tunes the main window there with a 1
        ' MHz span.
        UI(Sub() Settings.Band.SelectedItem = " 4-5")
        Assert.Equal(" 4001", UI(Function() Settings.HT0.Text))
        Assert.Equal(" 4001", UI(Function() Main.Center.Text))
        Assert.Equal("1", UI(Function() Main.Span.Text))
        ' These presses on Hold, H0 and H1 are expected to leave 10 in row 0 and -1 in row 1 of
        ' band 4, and to centre on 4100 MHz.
        Press(Settings, Settings.Hold, Keys.Enter)
        Press(Settings, Settings.H0, Keys.PageUp)
        Press(Settings, Settings.H0, Keys.Enter)
        Press(Settings, Settings.H1, Keys.Down)
        Assert.Equal(10, UI(Function() Main._calibrationTable(4, 0)))
        Assert.Equal(-1, UI(Function() Main._calibrationTable(4, 1)))
        Assert.Equal(" 4100", UI(Function() Main.Center.Text))
        Sweeps()
        ' The sweep starts half the 1 MHz span below the 4100 MHz centre.
        Assert.Equal(4099.5F, UI(Function() Main._startFrequency))
        ' Reset does not touch the calibration table, so the edits are cleared here for the other
        ' tests.
        UI(Sub()
               Array.Clear(Main._calibrationTable, 0, Main._calibrationTable.Length)
               Settings.Band.SelectedItem = "Off"
           End Sub)
    End Sub

    <Fact>
    Public Sub PlotColourFromTheColourDialog()
        Dim chosen As Color
        ' The colour dialog is modal, so the click is posted and the dialog is answered from
        ' outside it.
        ClickOpening(Settings.Plot)
        Answer(Sub(dialog)
                   ' The swatches and their colours are found by the type and field names inside
                   ' Mono's colour dialog; a strongly red one is picked and clicked.
                   Dim swatches = dialog.Controls.Cast(Of Control).First(Function(c) c.GetType().Name = "BaseColorControl").Controls.Cast(Of Control)
                   Dim colour = Function(c As Control) CType(c.GetType().GetField("internalcolor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c), Color)
                   Dim swatch = swatches.First(Function(c) c.GetType().Name = "SmallColorControl" AndAlso colour(c).R > 200 AndAlso colour(c).G < 100 AndAlso colour(c).B < 100)
                   chosen = colour(swatch)
                   Raise(swatch, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Raise(swatch, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Raise(swatch, "OnClick", EventArgs.Empty)
               End Sub)
        Until(Function() UI(Function() Settings.Plot.BackColor) = chosen, "the chosen colour")
        Sweeps()
        Dim y = Trace()
        Using shot As New Bitmap(1, 1), g = Graphics.FromImage(shot)
            ' The screen pixel 5 px below point 103's trace should have the chosen plot colour.
            g.CopyFromScreen(UI(Function() Main.PointToScreen(New Point(Main._plotLeft + 103, y(103) + 5))), Point.Empty, shot.Size)
            Assert.Equal(chosen.ToArgb(), shot.GetPixel(0, 0).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub AverageAndImageCancel()
        Dim y = Trace()
        ' The image lies at 500 - 21.4 = 478.6 MHz, point (478.6 - 475) / 0.1 = 36, at 50 dB, 30
        ' dB over the floor.
        Assert.True(y(36) < y(100) - 100, "the image at 478.6 MHz")
        ' With image cancel on, point 36 should come down to within 3 px of the floor at point
        ' 100.
        Click(Settings.Ic)
        Assert.True(UI(Function() Settings.Ic.Checked))
        Sweeps(3)
        Assert.InRange(Trace()(36), y(100) - 3, y(100) + 3)
        Click(Settings.Ic)
        Assert.False(UI(Function() Settings.Ic.Checked))
        Sweeps()
        ' With averaging, the 48 px move of a 10 dB reference change is expected to be made only
        ' in part after one sweep.
        Click(Settings.Av)
        Assert.True(UI(Function() Settings.Av.Checked))
        Sweeps(3)
        UI(Sub() Main.Vs.Value = 10)
        Sweeps()
        Assert.InRange(y(100) - Trace()(100), 5, 30)
        ' Enter on the centre is expected to restart the sweep in full and turn averaging off; two
        ' clicks then toggle it on and off again.
        Press(Main, Main.Center, Keys.Enter)
        Sweeps()
        Assert.False(UI(Function() Settings.Av.Checked), "a full restart ends averaging")
        Click(Settings.Av)
        Assert.True(UI(Function() Settings.Av.Checked))
        Click(Settings.Av)
        Assert.False(UI(Function() Settings.Av.Checked))
    End Sub

    <Fact>
    Public Sub FailingOrSilentPortMovesToTheNextListed()
        ' COM9 and the silent port must each give way to /dev/ttyUSB0, the listed port that
        ' answers, with the carrier back at point 250.
        For Each port In {"COM9", SilentPort}
            UI(Sub() Settings.ComP.Text = port)
            Press(Main, Main.Center, Keys.Enter)
            Until(Function() UI(Function() Main.Sr.PortName) = "/dev/ttyUSB0" And Settings.ComP.Text = "/dev/ttyUSB0", "the failover from " & port)
            Sweeps()
            Assert.Equal(250, PeakAt(Trace()))
        Next port
        ' With no port listed the port is expected to close, and to reopen on /dev/ttyUSB0 once
        ' the list is put back.
        Dim ports = UI(Function() Settings.ComP.Items.Cast(Of Object).ToArray())
        UI(Sub()
               Settings.ComP.Items.Clear()
               Settings.ComP.Text = ""
           End Sub)
        Press(Main, Main.Center, Keys.Enter)
        Until(Function() Not UI(Function() Main.Sr.IsOpen), "the port closed, with none listed")
        UI(Sub() Settings.ComP.Items.AddRange(ports))
        Until(Function() UI(Function() Main.Sr.PortName) = "/dev/ttyUSB0" And Settings.ComP.Text = "/dev/ttyUSB0", "the port listed again")
        Sweeps()
    End Sub

    <Fact>
    Public Sub ExitFromTheMenuEndsTheProgram()
        Click(Main.F_Pause)
        Until(Function() UI(Function() Main.F_Single.Visible), "the pause")
        ' The child program runs in a folder of its own with a copy of gigast.txt whose second
        ' line is rewritten from character 84 on, so the shared program's files stay as they were.
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim lines = IO.File.ReadAllLines("gigast.txt")
        lines(1) = lines(1).Substring(0, 84) & "700   0     ."
        IO.File.WriteAllLines(IO.Path.Combine(folder, "gigast.txt"), lines)
        ' The child has an X server of its own: Mono's pointer query in the program under test, which
        ' grabs the server, loops for ever when a window under the pointer vanishes mid-query.
        Dim server = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -nolisten tcp") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Xvfb's -displayfd 1 writes the number of the display it took to standard output, which
        ' becomes DISPLAY for the child and for xdotool.
        Dim display = ":" & server.StandardOutput.ReadLine()
        Dim start = New ProcessStartInfo("mono", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NoiseFigureMeter.exe")) With {.WorkingDirectory = folder, .UseShellExecute = False}
        start.EnvironmentVariables("DISPLAY") = display
        Dim child = Process.Start(start)
        Try
            Dim limit = DateTime.Now.AddSeconds(30)
            Do Until child.HasExited Or DateTime.Now > limit
                ' The click at (850, 14) on the child's display is repeated each second until the
                ' child exits or 30 seconds pass.
                Dim click = New ProcessStartInfo("xdotool", "mousemove 850 14 click 1") With {.UseShellExecute = False}
                click.EnvironmentVariables("DISPLAY") = display
                Process.Start(click).WaitForExit()
                child.WaitForExit(1000)
            Loop
            Assert.True(child.HasExited, "Exit ends the program")
            Assert.Equal(0, child.ExitCode)
        Finally
            ' The child is killed if it is still running, then the X server, and the folder
            ' removed, whatever the asserts gave.
            If Not child.HasExited Then child.Kill()
            server.Kill()
            IO.Directory.Delete(folder, True)
        End Try
    End Sub
End Class
