''' <summary>
''' The rules the jobs rest on, related cases grouped.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' A new instance for each test, so every test starts from Reset's settings and a finished
    ''' sweep.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' Puts the text in the box, presses the key on it through the main form, and returns what the
    ''' box then shows.
    ''' </summary>
    Private Shared Function Typed(ByVal box As TextBox, ByVal text As String, ByVal key As Keys) As String
        UI(Sub() box.Text = text)
        Press(Main, box, key)
        Return UI(Function() box.Text)
    End Function

    <Fact>
    Public Sub SpanStepsOneTwoFiveUpAndDown()
        UI(Sub() Main.Center.Text = "2000")
        ' Up and Down walk 1, 2, 5 steps: 20 up gives 50 and 50 down 20, 10 down 5, 500 down 200;
        ' 0 rises to 0.05 and 0.04 falls to 0; from 1000 the step is 500 either way, shown with a
        ' leading space.
        Assert.Equal("1000", Typed(Main.Span, "500", Keys.Up))
        Assert.Equal("50", Typed(Main.Span, "20", Keys.Up))
        Assert.Equal("0.05", Typed(Main.Span, "0", Keys.Up))
        Assert.Equal(" 1500", Typed(Main.Span, "1000", Keys.Up))
        Assert.Equal("20", Typed(Main.Span, "50", Keys.Down))
        Assert.Equal("5", Typed(Main.Span, "10", Keys.Down))
        Assert.Equal("200", Typed(Main.Span, "500", Keys.Down))
        Assert.Equal(" 500", Typed(Main.Span, "1000", Keys.Down))
        Assert.Equal("0", Typed(Main.Span, "0.04", Keys.Down))
    End Sub

    <Fact>
    Public Sub SpanOver500IsCutAndTakesSeveralReadingsAPoint()
        ' A span of 1200 is expected to be cut to 1000, 2 MHz a point.
        Typed(Main.Span, "1200", Keys.Enter)
        Sweeps()
        Assert.Equal(" 1000", UI(Function() Main.Span.Text))
        Dim y = Trace()
        ' Point 250 takes the readings at 500 and 501 MHz.
        Assert.Equal(250, PeakAt(y))
        Assert.True(y(250) < y(100) - 100, "the carrier")
    End Sub

    <Fact>
    Public Sub StartBelowFminOrEndAboveFmaxIsUndoneToTheLastSweep()
        UI(Sub() Main.Span.Text = "100")
        ' Centre 30 with span 100 is kept and swept; PageDown's lower centre is then undone back
        ' to 30.
        Assert.Equal("30", Typed(Main.Center, "30", Keys.Enter))
        Sweeps()
        Press(Main, Main.Center, Keys.PageDown)
        Assert.Equal("30", UI(Function() Main.Center.Text))
        ' A centre of 12100 is undone the same way, and the span stays at 100.
        Assert.Equal("30", Typed(Main.Center, "12100", Keys.Enter))
        Assert.Equal("100", UI(Function() Main.Span.Text))
        UI(Sub() Main.Span.Text = "200")
        Assert.Equal("0", Typed(Main.Center, "0", Keys.Enter))
        Sweeps()
        ' A left click at the plot's left edge would centre on the sweep's start; the centre is
        ' expected to stay at 0.
        MouseDown(MouseButtons.Left, UI(Function() Main._plotLeft))
        Assert.Equal("0", UI(Function() Main.Center.Text))
    End Sub

    <Fact>
    Public Sub CalibrationIsInterpolatedIntoTheTrace()
        Dim floor = Trace()(100)
        UI(Sub()
               ' Rows 1 and 2 of band 0 get 10 and 20 dB, and span 100 at centre 150 covers 100 to
               ' 200 MHz.
               Main._calibrationTable(0, 1) = 10
               Main._calibrationTable(0, 2) = 20
               Main.Span.Text = "100"
           End Sub)
        Typed(Main.Center, "150", Keys.Enter)
        Sweeps()
        Dim y = Trace()
        ' The table is cleared before the asserts so that a failing one does not leave it set for
        ' the other tests.
        UI(Sub() Array.Clear(Main._calibrationTable, 0, Main._calibrationTable.Length))
        ' Point i is at 100 + 0.2 i MHz; 124 MHz is 2.4 dB of the 10 dB step past the 100 MHz row.
        For Each p In {New With {.i = 125, .dB = 12.4}, New With {.i = 250, .dB = 15.0}, New With {.i = 375, .dB = 17.4}}
            ' Each rise is the row's dB × 4.8 px within 2 px: 12.4 dB is 59.52 px, 15 dB is 72 px.
            Assert.InRange(floor - y(p.i), p.dB * 4.8 - 2, p.dB * 4.8 + 2)
        Next p
    End Sub

    <Fact>
    Public Sub BandRowLabelsAndEnterOnTheLastRow()
        UI(Sub() Main.SettingToolStripMenuItem.PerformClick())
        ' Band " 0-1" labels its rows 10, 100 up to 999 MHz and tunes the centre to row 0; band
        ' "11-12" runs from 11001 to 11999.
        UI(Sub() Settings.Band.SelectedItem = " 0-1")
        Assert.Equal("  10", UI(Function() Settings.HT0.Text))
        Assert.Equal(" 100", UI(Function() Settings.HT1.Text))
        Assert.Equal(" 999", UI(Function() Settings.HT10.Text))
        Assert.Equal("10", UI(Function() Main.Center.Text))
        UI(Sub() Settings.Band.SelectedItem = "11-12")
        Assert.Equal(" 11001", UI(Function() Settings.HT0.Text))
        Assert.Equal(" 11999", UI(Function() Settings.HT10.Text))
        UI(Sub()
               ' Enter on the last row of band " 3-4" stores its value, moves to the next band and
               ' tunes to its row 0; on the last band it turns the table Off.
               Settings.Band.SelectedItem = " 3-4"
               Settings.H10.Text = "7"
           End Sub)
        Press(Settings, Settings.H10, Keys.Enter)
        Assert.Equal(7, UI(Function() Main._calibrationTable(3, 10)))
        Assert.Equal(" 4-5", UI(Function() Settings.Band.Text))
        Assert.Equal(" 4001", UI(Function() Settings.HT0.Text))
        Assert.Equal(" 4001", UI(Function() Main.Center.Text))
        UI(Sub() Settings.Band.SelectedItem = "11-12")
        Press(Settings, Settings.H10, Keys.Enter)
        Assert.Equal("Off", UI(Function() Settings.Band.Text))
        UI(Sub() Array.Clear(Main._calibrationTable, 0, Main._calibrationTable.Length))
    End Sub

    <Fact>
    Public Sub SaveThenLoadGivesTheSettingsBack()
        ' Fractional values, a unit longer than six characters and a colour with three distinct
        ' components are saved with image cancel on, then changed and loaded back.
        Dim colour = Color.FromArgb(18, 52, 86)
        UI(Sub()
               Main.Center.Text = "500.25"
               Main.SG.Text = "1500.5"
               Settings.dBunit.Text = "dBuVxyz"
               Settings.OffSet.Text = "1000.125"
               Settings.Plot.BackColor = colour
           End Sub)
        Click(Settings.Ic)
        UI(Sub() Main.SaveToolStripMenuItem.PerformClick())
        Dim file = SavedFile()
        UI(Sub()
               Main.Center.Text = "600"
               Main.SG.Text = "1000"
               Settings.dBunit.Text = "dBm"
               Settings.OffSet.Text = "0"
               Settings.Plot.BackColor = Color.Blue
           End Sub)
        Click(Settings.Ic)
        Assert.False(UI(Function() Settings.Ic.Checked))
        UI(Sub() Main.LoadToolStripMenuItem.PerformClick())
        Answer(file)
        Until(Function() UI(Function() Main.Center.Text) = " 500.25", "the loaded centre")
        IO.File.Delete(file)
        Assert.Equal(" 1500.5", UI(Function() Main.SG.Text))
        ' The unit comes back cut to six characters, the width of a saved field.
        Assert.Equal("dBuVxy", UI(Function() Settings.dBunit.Text))
        Assert.Equal(" 1000.125", UI(Function() Settings.OffSet.Text))
        Assert.Equal(colour.ToArgb(), UI(Function() Settings.Plot.BackColor.ToArgb()))
        Assert.True(UI(Function() Settings.Ic.Checked))
    End Sub
End Class
