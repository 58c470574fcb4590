''' <summary>
''' One short test for each job in JOBS.md, through the running program.
''' </summary>
Public Class JobTests
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub StartSweepsAndPlotsTheCarrier()
        Dim y = Trace()
        Assert.Equal(636, UI(Function() Main.Width))
        Assert.Contains("/dev/ttyUSB0", UI(Function() Settings.ComP.Items.Cast(Of String).ToArray()))
        Assert.True(UI(Function() Main.Sr.IsOpen))
        Assert.True(y(250) < y(100) - 100, "the carrier at 500 MHz stands above the floor")
    End Sub
End Class
