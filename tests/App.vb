<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as its start joins it: My.MyApplication.Main on a UI thread of its own, with the
''' analyzer stand-in on /dev/ttyUSB0 and a silent port beside it. SpectrumForm_Load never returns,
''' so the one instance serves every test; its DoEvents lets Control.Invoke in. The forms' default
''' instances are per thread, so they are reached on that thread.
''' </summary>
Public Module App
    Public Const SilentPort As String = "/dev/ttyUSB9"
    Private _main As SpectrumForm, _settings As MeasurementForm

    Public ReadOnly Property Main As SpectrumForm
        Get
            SyncLock GetType(App)
                If _main Is Nothing Then Start()
            End SyncLock
            Return _main
        End Get
    End Property

    Public ReadOnly Property Settings As MeasurementForm
        Get
            Return If(Main Is Nothing, Nothing, _settings)
        End Get
    End Property

    Private Sub Start()
        ' Nothing is written to its standard input, which closes with this process and ends it.
        Process.Start(New ProcessStartInfo("socat", "pty,link=" & SilentPort & ",raw,echo=0 STDIO") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Until(Function() IO.File.Exists(SilentPort), "the silent port")
        Dim uiThread As New Thread(Sub() Global.NoiseFigureMeter.My.MyApplication.Main(New String() {}))
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        Until(Function() Application.OpenForms.OfType(Of SpectrumForm).Any(Function(f) f.IsHandleCreated), "the main window")
        _main = Application.OpenForms.OfType(Of SpectrumForm).First()
        _settings = UI(Function() Global.NoiseFigureMeter.My.MyProject.Forms.MeasurementForm)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, which takes it in at its next DoEvents. Mono's Invoke runs on the
    ''' caller's thread, BeginInvoke posts.
    ''' </summary>
    Public Sub UI(ByVal action As Action)
        UI(Function()
               action()
               Return True
           End Function)
    End Sub

    Public Function UI(Of T)(ByVal f As Func(Of T)) As T
        Dim pending = Main.BeginInvoke(f)
        If Not pending.AsyncWaitHandle.WaitOne(30000) Then Throw New TimeoutException("the UI thread does not answer")
        Return Main.EndInvoke(pending)
    End Function

    Public Sub Until(ByVal condition As Func(Of Boolean), ByVal what As String, Optional ByVal seconds As Integer = 30)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException("waited for " & what)
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for n sweeps to end; the last of them ran whole after the call. An end is the last
    ''' point's peak written again after it was marked.
    ''' </summary>
    Public Sub Sweeps(Optional ByVal n As Integer = 2)
        For k = 1 To n
            UI(Sub() Main._peakData(499) = -1)
            Until(Function() UI(Function() Main._peakData(499)) <> -1, "a sweep")
        Next k
    End Sub

    ''' <summary>
    ''' The y of each plotted point of the last sweep.
    ''' </summary>
    Public Function Trace() As Integer()
        Return UI(Function() CType(GetType(SpectrumForm).GetField("Myy", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main), Integer()).Clone())
    End Function

    ''' <summary>
    ''' Raises a control's protected event method, as a user's key or click does.
    ''' </summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    Public Sub Press(ByVal form As Form, ByVal box As Control, ByVal key As Keys)
        UI(Sub()
               form.ActiveControl = box
               Raise(form, "OnKeyDown", New KeyEventArgs(key))
           End Sub)
    End Sub

    ''' <summary>
    ''' A click on the plot: the handler reads where the pointer is.
    ''' </summary>
    Public Sub MouseDown(ByVal button As MouseButtons, ByVal x As Integer)
        UI(Sub()
               Cursor.Position = Main.PointToScreen(New Point(x, 170))
               Raise(Main, "OnMouseDown", New MouseEventArgs(button, 1, x, 170, 0))
           End Sub)
    End Sub

    ''' <summary>
    ''' The index of the highest plotted point.
    ''' </summary>
    Public Function PeakAt(ByVal y As Integer()) As Integer
        Return Array.IndexOf(y, y.Take(500).Min())
    End Function

    Public Sub Click(ByVal target As Control)
        UI(Sub() Raise(target, "OnClick", EventArgs.Empty))
    End Sub

    ''' <summary>
    ''' A click whose handler shows a modal dialog: it is posted, not waited for.
    ''' </summary>
    Public Sub ClickOpening(ByVal target As Control)
        Main.BeginInvoke(New Action(Sub() Raise(target, "OnClick", EventArgs.Empty)))
    End Sub

    ''' <summary>
    ''' Answers the modal dialog the program shows, as a user would: does the choice on it, if
    ''' any, then presses its accept or OK button.
    ''' </summary>
    Public Sub Answer(Optional ByVal choose As Action(Of Form) = Nothing)
        Dim dialog = ShownDialog()
        UI(Sub()
               If choose IsNot Nothing Then choose(dialog)
               Dim accept = If(dialog.AcceptButton, dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "OK"))
               accept.PerformClick()
           End Sub)
    End Sub

    ''' <summary>
    ''' Closes the modal dialog the program shows, as a user cancels it.
    ''' </summary>
    Public Sub Cancel()
        Dim dialog = ShownDialog()
        UI(Sub() dialog.Close())
    End Sub

    Private Function ShownDialog() As Form
        Until(Function() UI(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal)), "a dialog")
        Return UI(Function() Application.OpenForms.Cast(Of Form).First(Function(f) f.Modal))
    End Function

    ''' <summary>
    ''' Answers a file dialog with a file name typed into its name box, which has focus.
    ''' </summary>
    Public Sub Answer(ByVal file As String)
        Answer(Sub(dialog) dialog.ActiveControl.Text = file)
    End Sub

    ''' <summary>
    ''' Answers the save dialog that a click brought up with a new file, and waits for the file.
    ''' </summary>
    Public Function SavedFile() As String
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Answer(file)
        Until(Function() IO.File.Exists(file) AndAlso IO.File.ReadAllLines(file).Length = 46, "the saved file")
        Return file
    End Function

    ''' <summary>
    ''' Puts the program back to the state gigast.txt gives, and waits for a sweep of it.
    ''' </summary>
    Public Sub Reset()
        UI(Sub()
               Main.F_Pause.Checked = False
               Main.F_sweep.Checked = False
               Main.Mode.SelectedItem = "Off"
               Main.RBW.SelectedItem = "180"
               Main.Center.Text = "500"
               Main.Span.Text = "50"
               Main.SG.Text = "1500"
               Main.Vs.Value = 0
               Settings.Div.SelectedItem = "10"
               Settings.Gmode.SelectedItem = "Line"
               Settings.Pol.SelectedItem = "Off"
               Settings.Av.Checked = False
               Settings.Ic.Checked = False
               Settings.Ic.Tag = 0
               Settings.CenterStep.Text = "10"
               Settings.dBunit.Text = "dBm"
               Settings.OffSet.Text = "1000"
               Settings.Plot.BackColor = Color.Blue
               Settings.Visible = False
               Main.F_Start = 1
           End Sub)
        Sweeps()
    End Sub
End Module
