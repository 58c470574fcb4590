''' <summary>
''' Drives a device on a serial port and draws its sweeps as a live level-against-frequency trace on
''' this form, with settings held on MeasurementForm and in a fixed-width text file. The Load
''' handler does not return while the program runs. It opens the port, computes the plot geometry
''' and a per-column correction, then loops: it sends a 32-byte command frame, reads 500 columns of
''' 16-bit readings and redraws the trace column by column. Event handlers never touch the port.
''' They only set the shared flags F_Start, F_disk and _restartRequested, which the loop polls to
''' restart with the port reopened, redo the layout, or load and save settings. Any runtime error
''' jumps to LA, which selects another listed port and restarts.
''' </summary>
Public Class SpectrumForm
    ''' <summary>
    ''' _plotLeft and _plotTop fix the plot's left and top edges in client pixels; _plotRight and
    ''' _plotBottom are derived from the form size on every layout pass.
    ''' </summary>
    Public _plotLeft = 40
    Public _plotTop = 70
    ''' <summary>
    ''' Fmax and Fmin bound the swept range: KeyDown and MouseDown restore the previous centre and
    ''' span when the start drops below Fmin or the end passes Fmax, and the calibration lookup
    ''' clamps to Fmax.
    ''' </summary>
    Public Fmax = 12100
    Public Fmin = -100
    Public _filePath As String
    Public _dBSuffix As String
    ''' <summary>
    ''' F_Start is the request flag the sweep loop reads after each sweep: 1 restarts from LoopP
    ''' (port reopened, averaging reset), 2 redoes only the layout pass, 3 keeps sweeping without
    ''' redrawing the frequency labels. F_disk 1 or 2 asks for a save or load at the top of the next
    ''' sweep. old_center and old_span snapshot the values used by the last layout pass.
    ''' </summary>
    Public old_center As String, old_span As String, F_disk As Integer, F_Start As Integer, _restartRequested As Integer
    Public _plotRight As Integer, _plotBottom As Integer
    Public _mouseX As Integer, _mouseY As Integer, _comPortNumber As Integer
    ''' <summary>
    ''' _frequencyStep is in ten-thousandths of the frequency unit, the same scale as the start and
    ''' generator frequencies sent in the frame.
    ''' </summary>
    Public _frequencyStep As Integer, _startFrequency As Single, _endFrequency As Single
    ''' <summary>
    ''' _pixelsPerXStep is pixels per display column (500 columns), _pixelsPerDb is pixels per dB at
    ''' 10 dB per division (80 dB full height), and _pixelsPerUnit is pixels per raw reading count
    ''' (1986 counts full height).
    ''' </summary>
    Public _pixelsPerXStep As Single, _pixelsPerDb As Single, _pixelsPerUnit As Single
    ''' <summary>
    ''' _calibrationTable has 13 rows of 16; LoadBase and SaveBase handle rows 0 to 11. _peakData
    ''' holds each column's largest reading of the current sweep (0 to 499 are filled). Peak is the
    ''' smallest y, the highest on screen, that the sweep reached.
    ''' </summary>
    Public _calibrationTable(12, 15) As Integer, _peakData(512) As Integer, Peak As Integer
    ''' <summary>
    ''' Myy keeps the y of each column's last drawn point; it is used to erase the old trace, for
    ''' averaging, for the TG flat reference and for the mouse readout. g draws straight onto the
    ''' form and is recreated on each layout pass.
    ''' </summary>
    Dim Myy(512) As Integer, _bmp As Bitmap, g As Graphics

    ''' <summary>
    ''' Runs the whole session inside three nested loops: the port restart at LoopP, the layout pass
    ''' and the sweep. DoEvents keeps the form responsive, and the loops end only through End in the
    ''' exit handlers.
    ''' </summary>
    Private Sub SpectrumForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim imagePhase As Integer, pointY As Integer, noisePhase As Integer, rbwCorrection As Integer
        ' avA and avB hold one reading per frequency step for the two alternating phases; 12001
        ' entries cover the largest step count, 12000 at a 12000 span. Y is the per-column offset
        ' subtracted from each plotted point.
        Dim avA(12000) As Integer, avB(12000) As Integer, Y(512) As Integer
        Dim AdjCount As Integer, Y0 As Integer, buf(100) As Byte
        Dim myBrush As Brush, myFont As Font, myPen As Pen
        Dim Nband As Integer, column As Integer, Ng As Integer, mCen As Integer, j As Integer
        Dim gridX As Integer, lineY As Integer, nAve As Integer, FillColor As Color
        Dim i As Integer, Fx As Integer, fdat As Integer, Sweep_Nmax As Integer
        Dim tmp(31) As Byte, mK As Integer, min As Integer
        Dim F_info As String, Gx As Single, SG_Freq As Single, startValue As Integer
        Dim swatch As New System.Diagnostics.Stopwatch

        ' Any runtime error, including a failed port open or a read timeout, jumps to LA.
        On Error GoTo LA
        '-----初期値の設定------
        Me.Hide() ' Under Mono, Show does nothing while Load runs unless the form is hidden first.
        Me.Show()
        MeasurementForm.Show()
        ' The "Start" tag makes the first LoadBase call read gigast.txt without a file dialog;
        ' LoadBase then clears the tag, so later loads ask for a file.
        MeasurementForm.SAVEs.Tag = "Start"
        Me.Focus()
        _filePath = "gigast.txt"
        ' The saved window size, port name, colours and calibration rows are read here, before the
        ' size is applied below.
        Call LoadBase() 'Get panel info from disk
        Me.Width = Val(MeasurementForm.DispsizeX.Text)
        Me.Height = Val(MeasurementForm.DispsizeY.Text)

        Dim SW As Integer = Screen.PrimaryScreen.Bounds.Width
        ' MeasurementForm is placed just right of this form; if its left edge would pass 80% of
        ' the primary screen width (1536 px on a 1920 px screen), it moves to mid-screen.
        MeasurementForm.Left = Me.Left + Me.Width
        MeasurementForm.Visible = False
        If MeasurementForm.Left > SW * 0.8 Then
            MeasurementForm.Left = SW / 2
        End If
        ' KeyPreview lets SpectrumForm_KeyDown see arrow and page keys while Center, Span or SG
        ' has focus.
        Me.KeyPreview = True
        MeasurementForm.GPIB.Visible = False
        MeasurementForm.AutoAdj.Visible = False
        F_disk = 0
        F_Start = 0
        _restartRequested = 0
        MeasurementForm.AutoAdj.Checked = False
        ' j is the generator sweep position, 0 to 495 in steps of 5; 250 is the middle, where the
        ' offset from the SG frequency is zero.
        j = 250
        '------CPUポートの指定------
        For Each CP1 As String In My.Computer.Ports.SerialPortNames
            MeasurementForm.ComP.Items.Add(CP1)
        Next
LoopP:
        Do
            ' LoopP is the full restart: the port is closed and reopened with the name selected in
            ' MeasurementForm.ComP.
            If Sr.IsOpen Then Sr.Close()
            Sr.PortName = MeasurementForm.ComP.Text
            Sr.Open()
            '------- 定数の設定 --------
            nAve = 0
            MeasurementForm.Av.Checked = False
            MeasurementForm.Av.Tag = 0
            For i = 0 To 512
                Myy(i) = _plotBottom
            Next i
            For i = 0 To 12000
                avA(i) = 65535
                avB(i) = 65535
            Next i
            AdjCount = 0
            ' Layout pass, repeated without reopening the port whenever a sweep ends with F_Start
            ' = 2.
            Do
                If g IsNot Nothing Then g.Dispose()
                g = Me.CreateGraphics()
                'マトリクスの座標の決定
                _plotBottom = Me.Height - 80
                _plotRight = Me.Width - 90
                ' Height is trimmed to a multiple of 8 and width to a multiple of 10, so grid
                ' steps are whole pixels. For an 800x600 form: bottom 520, height 450 trimmed by 2
                ' to 448 (8 × 56); right 710, width 670, already a multiple of 10.
                _plotBottom = _plotBottom - (_plotBottom - _plotTop) Mod 8
                _plotRight = _plotRight - (_plotRight - _plotLeft) Mod 10

                MeasurementForm.DispsizeX.Text = Str(Me.Width)
                MeasurementForm.DispsizeY.Text = Str(Me.Height)
                '捗度の決定
                _pixelsPerXStep = (_plotRight - _plotLeft) / 500
                _pixelsPerDb = (_plotBottom - _plotTop) / 80
                _pixelsPerUnit = (_plotBottom - _plotTop) / 1986
                '周波数・利得の決定
                Center.Left = _plotRight + 8
                Center.Top = _plotTop + 6
                Span.Left = _plotRight + 8
                Span.Top = _plotTop + 41
                RBW.Left = _plotRight + 8
                RBW.Top = _plotTop + 76
                Mode.Left = _plotRight + 8
                Mode.Top = _plotTop + 111
                SG.Left = _plotRight + 8
                SG.Top = _plotTop + 146
                F_sweep.Left = _plotRight + 55
                F_sweep.Top = _plotTop + 132

                F_Flat.Left = _plotRight + 32
                F_Flat.Top = _plotTop + 146
                F_Pause.Left = _plotRight + 16
                F_Pause.Top = _plotTop + 181
                F_Hold.Left = _plotRight + 48
                F_Hold.Top = _plotTop + 181
                F_Single.Left = _plotRight + 48
                F_Single.Top = _plotTop + 216

                dMouse.Left = _plotLeft + 170
                dMouse.Top = _plotTop - 20

                Vs.Top = _plotTop - 18
                Vs.Height = _plotBottom - _plotTop + 35
                ' Clears any pending Single request left from a pause.
                F_Single.Tag = "0"
                '背景色の指定
                dMouse.BackColor = MeasurementForm.Back.BackColor
                If _bmp IsNot Nothing Then _bmp.Dispose()
                _bmp = New Bitmap(Me.Width, Me.Height)
                ' Spans above 500 are rounded down to a multiple of 500 and swept as mK steps of
                ' one whole unit (step 10000); smaller spans use 500 steps of span/500. For
                ' example, span 2000 gives mK 2000 and step 10000, and span 100 gives mK 500 and
                ' step 2000. Either way, mK × step / 10000 equals the span.
                If Val(Span.Text) > 500 Then
                    Span.Text = Str((CLng(Val(Span.Text)) \ 500) * 500)
                    mK = (CLng(Val(Span.Text)) \ 500) * 500
                    _frequencyStep = 10000
                    RBW.Text = "180"
                Else
                    mK = 500 : _frequencyStep = 10000 * Val(Span.Text) \ mK
                End If
                _startFrequency = Val(Center.Text) - Val(Span.Text) / 2
                old_center = Center.Text : old_span = Span.Text

                ' Start frequency in ten-thousandths, masked to 31 bits; frame bytes 1 to 4 carry
                ' it, low byte first.
                startValue = _startFrequency * 10000 And &H7FFFFFFF
                ' min is the step over five times the RBW, e.g. 10000 / (5 × 180) = 11 after
                ' Integer rounding. It goes into frame bytes 9-10 and is shown after the reference
                ' level.
                min = _frequencyStep / (5 * Val(RBW.Text))
                _dBSuffix = ""

                F_info = ""
                ' Y(i) is the per-column correction subtracted from the plotted y; each mode
                ' builds it differently.
                Select Case Mode.Text
                    Case "Off", "SG"
                        _dBSuffix = MeasurementForm.dBunit.Text
                        For i = 0 To 500
                            ' mCen is the whole frequency at column i. The calibration row comes
                            ' from the thousands (taken Mod 13), the column from the hundreds
                            ' digit, and Ng, the remainder, interpolates linearly to the next
                            ' column. For mCen 2345: row 2, columns 3 and 4, and Gx is 45% of
                            ' their difference. The sum is turned into pixels, divided by 5 at 2
                            ' dB per division.
                            mCen = _startFrequency + Val(Span.Text) * i / 500 - 0.5
                            Select Case mCen
                                Case Is < 0 : mCen = 0
                                Case Is > Fmax : mCen = Fmax
                                Case 0 To Fmax
                                    Nband = (mCen \ 1000) Mod 13
                                    column = (mCen \ 100) Mod 10
                                    Ng = mCen Mod 100
                                    Gx = (_calibrationTable(Nband, column + 1) - _calibrationTable(Nband, column)) * Ng / 100
                                    Select Case MeasurementForm.Div.Text
                                        Case "10"
                                            Y(i) = (_calibrationTable(Nband, column) + Gx) * _pixelsPerDb
                                        Case "2"
                                            Y(i) = (_calibrationTable(Nband, column) + Gx) * _pixelsPerDb / 5
                                    End Select
                            End Select
                        Next i

                    ' NF forces 2 dB per division and dot drawing and zeroes the Vs offset; Y is
                    ' left as it was.
                    Case "NF"
                        _dBSuffix = "dB"
                        Vs.Value = 0
                        MeasurementForm.Div.Text = "2"
                        MeasurementForm.Gmode.Text = "Dot"

                    Case "TG"
                        _dBSuffix = "dB"
                        For i = 0 To 500
                            If F_Flat.Checked And Not F_Hold.Checked Then
                                Select Case MeasurementForm.Div.Text
                                    Case "10"
                                        ' Myy holds the last trace, so Y(i) is each point's distance
                                        ' below _plotTop less the Vs offset. Subtracting it later
                                        ' plots an unchanged response as a flat line at _plotTop +
                                        ' Vs*_pixelsPerDb.
                                        ' With Flat and Hold both checked, Y is not recomputed and
                                        ' the earlier reference stays.
                                        Y(i) = Myy(i) - _pixelsPerDb * Vs.Value - _plotTop
                                    Case "2"
                                        Y(i) = (Myy(i) - _pixelsPerDb * Vs.Value - _plotTop) / 5
                                End Select
                            Else
                                ' Without Flat, Y is zeroed, so TG is drawn uncorrected.
                                If Not F_Flat.Checked Then
                                    Y(i) = 0
                                End If
                            End If
                        Next i
                End Select
                '----------------
                tmp(0) = &H55
                tmp(1) = startValue Mod 256
                tmp(2) = startValue \ 256 Mod 256
                tmp(3) = startValue \ 65536 Mod 256
                tmp(4) = startValue \ 16777216 Mod 256
                tmp(5) = _frequencyStep Mod 256
                tmp(6) = _frequencyStep \ 256 Mod 256
                tmp(7) = mK Mod 256
                tmp(8) = mK \ 256 Mod 256
                tmp(9) = min Mod 256
                tmp(10) = min \ 256 Mod 256
                tmp(11) = (Val(RBW.Text) * 5 Mod 256)
                tmp(12) = 5 * Val(RBW.Text) \ 256 Mod 256

                tmp(13) = 0
                ' RBW code: 1 for 30, 2 for 15, and 0 for any other text, such as 180.
                Select Case RBW.Text
                    Case "30"
                        tmp(13) = tmp(13) + 1
                    Case "15"
                        tmp(13) = tmp(13) + 2

                End Select
                tmp(14) = 0
                ' Mode bits: 1 for TG, 2 for SG; each sweep then sets or clears bit 2 (value 4) or
                ' bit 3 (value 8) on top of these.
                Select Case Mode.Text
                    Case "TG"
                        tmp(14) = tmp(14) + 1
                    Case "SG"
                        tmp(14) = tmp(14) + 2
                End Select
                ' Generator frequency in ten-thousandths; SG 1000.5 gives 10005000 in bytes 15-18.
                SG_Freq = Val(SG.Text) * 10000
                tmp(15) = SG_Freq Mod 256
                tmp(16) = SG_Freq \ 256 Mod 256
                tmp(17) = SG_Freq \ 65536 Mod 256
                tmp(18) = SG_Freq \ 16777216 Mod 256

                Me.BackColor = MeasurementForm.Back.BackColor
                ' The whole form is cleared once per layout pass; later sweeps only overdraw.
                g.Clear(MeasurementForm.Back.BackColor)
                myFont = New System.Drawing.Font("Arial", 8)
                '============================================================================================================
                '   周波数パラメータからのメッセージの送信
                'ストップウォッチの初期化とカウントの開始
                swatch.Reset()
                swatch.Start()
                ' Sweep loop: one frame out and 500 columns in per pass.
                Do
                    '--------------------------------------------------------
                    If _restartRequested = 1 Then
                        _restartRequested = 0
                        GoTo LoopP
                    End If
                    Select Case F_disk
                        Case 1  '-----セーブ
                            If _filePath <> "" Then
                                Call SaveBase()
                                F_disk = 0
                                GoTo LoopP
                            End If
                        Case 2  '----- ローデイング
                            If _filePath <> "" Then
                                Call LoadBase()
                                F_disk = 0
                                GoTo LoopP
                            End If
                    End Select
                    ' A 100 ms pause before each frame, which also limits how fast sweeps repeat.
                    Threading.Thread.Sleep(100)
                    '------ NOISE 測定の場合 -----
                    Select Case Mode.Text
                        Case "NF"
                            ' noisePhase is toggled only after the bit is chosen, so readings
                            ' stored while noisePhase is 0 (avA) come from the frame sent with bit
                            ' 2 set, and avB from the frame with it clear; NF plots avA minus avB.
                            If noisePhase = 1 Then
                                tmp(14) = tmp(14) Or noisePhase * 4
                            Else
                                tmp(14) = tmp(14) And &HFB
                            End If
                            noisePhase = (noisePhase + 1) Mod 2
                            imagePhase = 0
                            ' NF and TG always run at RBW 180 with the RBW box hidden.
                            RBW.Text = "180"
                            RBW.Visible = False
                        Case "Off", "SG"
                            '------発振器をOnにする----
                            If imagePhase = 1 Then
                                tmp(14) = tmp(14) Or imagePhase * 8
                            Else
                                tmp(14) = tmp(14) And &HF7
                            End If
                            imagePhase = (imagePhase + 1) Mod 2
                            noisePhase = 0
                            RBW.Visible = True
                            ' In Off and SG modes, spans above 50 force RBW 180.
                            If Val(Span.Text) > 50 Then RBW.Text = "180"
                        Case "TG"
                            '------発振器をOnにする----
                            If imagePhase = 1 Then
                                tmp(14) = tmp(14) Or imagePhase * 8
                            Else
                                tmp(14) = tmp(14) And &HF7
                            End If
                            imagePhase = (imagePhase + 1) Mod 2
                            noisePhase = 0
                            RBW.Text = "180"
                            RBW.Visible = False
                    End Select

                    ' Each sweep moves the generator 1% of the span, from the SG frequency minus
                    ' half the span up to just below plus half. For SG 1000 and span 100: j 250
                    ' gives 1000, 255 gives 1001, 495 gives 1049, then j wraps to 0 for 950, a
                    ' cycle of 100 sweeps. Unchecking Ic pins the readings to avB.
                    If F_sweep.Visible = True And F_sweep.Checked = True Then
                        SG_Freq = (Val(SG.Text) + (j - 250) / 500 * Val(Span.Text)) * 10000
                        j = j + 5
                        If j = 500 Then j = 0
                        MeasurementForm.Ic.Checked = False
                        tmp(15) = SG_Freq Mod 256
                        tmp(16) = SG_Freq \ 256 Mod 256
                        tmp(17) = SG_Freq \ 65536 Mod 256
                        tmp(18) = SG_Freq \ 16777216 Mod 256
                    Else
                        ' With the sweep off, the position returns to the middle.
                        j = 250
                    End If

                    ' Stale input is dropped before the frame goes out, so the bytes read below
                    ' belong to this frame's sweep.
                    Sr.DiscardInBuffer()
                    Sr.Write(tmp, 0, 32)

                    '=========================================================================================================================
                    myBrush = New SolidBrush(MeasurementForm.Back.BackColor)
                    ' The status area above the plot is cleared first so shorter text leaves no
                    ' remnants.
                    g.FillRectangle(myBrush, _plotLeft, _plotTop - 18, 173, 13)
                    F_info = "REF    Sample"
                    myBrush = New SolidBrush(Color.Black)
                    g.DrawString(F_info, myFont, myBrush, _plotLeft + 10, _plotTop - 40)

                    F_info = "Sweep"
                    g.DrawString(F_info, myFont, myBrush, _plotLeft + 115, _plotTop - 40)
                    g.DrawString("Mouse", myFont, myBrush, _plotLeft + 200, _plotTop - 40)

                    F_info = ""
                    Select Case Mode.Text
                        Case "Off"
                            F_Flat.Visible = False
                            SG.Visible = False
                            F_sweep.Visible = False
                        Case "TG"
                            F_info = "      Flat"
                            F_Flat.Visible = True
                            SG.Visible = False
                        Case "SG"
                            F_info = "      SG"
                            F_Flat.Visible = False
                            SG.Visible = True
                            F_sweep.Visible = True
                        Case "NF"
                            SG.Visible = False
                            F_sweep.Visible = False
                            F_Flat.Visible = False
                    End Select
                    g.DrawString(F_info, myFont, myBrush, _plotRight + 3, _plotTop + 130)
                    myBrush = New SolidBrush(MeasurementForm.Back.BackColor)

                    '================= PLOT 文字の削除
                    If F_Start <> 3 Then
                        g.FillRectangle(myBrush, 0, _plotBottom + 7, _plotRight + 67, 26)
                    End If

                    '------- GID の表示 10 -----------
                    myFont = New System.Drawing.Font("Arial", 8)
                    myBrush = New SolidBrush(Color.Black)
                    myPen = New Pen(MeasurementForm.Line.BackColor)

                    ' Nine horizontal lines, one per eighth of the height; each label is the
                    ' division number times 10 or 2, giving 0 to 80 or 0 to 16 from the top.
                    For lineY = _plotTop To _plotBottom Step (_plotBottom - _plotTop) \ 8
                        g.DrawLine(myPen, _plotLeft, lineY, _plotRight, lineY)
                        Select Case MeasurementForm.Div.Text
                            Case "10"
                                F_info = Format$(10 * ((lineY - _plotTop) \ ((_plotBottom - _plotTop) \ 8)), "#0")
                            Case "2"
                                F_info = Format$(2 * ((lineY - _plotTop) \ ((_plotBottom - _plotTop) \ 8)), "#0")
                        End Select
                        g.DrawString(F_info, myFont, myBrush, _plotLeft - 22, lineY - 6)
                    Next lineY
                    '------ sweep の表示 -----------
                    g.DrawString("Center", myFont, myBrush, _plotRight + 20, _plotTop - 10)
                    g.DrawString(" Span", myFont, myBrush, _plotRight + 20, _plotTop + 25)
                    Select Case Mode.Text
                        Case "Off", "SG"
                            g.DrawString(" RBW", myFont, myBrush, _plotRight + 20, _plotTop + 60)
                            If MeasurementForm.Ic.Checked Then g.DrawString("*", myFont, myBrush, _plotLeft, _plotTop - 15)
                    End Select
                    g.DrawString(" Mode", myFont, myBrush, _plotRight + 20, _plotTop + 95)
                    g.DrawString("Pause", myFont, myBrush, _plotRight + 2, _plotTop + 165)
                    g.DrawString("Hold", myFont, myBrush, _plotRight + 45, _plotTop + 165)

                    ' Eleven vertical lines, one per tenth of the width.
                    For gridX = _plotLeft To _plotRight Step (_plotRight - _plotLeft) / 10
                        g.DrawLine(myPen, gridX, _plotTop, gridX, _plotBottom)
                    Next gridX
                    '-----計測開始の表示 ----------
                    If F_Start <> 3 Then
                        dMouse.ForeColor = Color.Black
                        myBrush = New SolidBrush(Color.Black)
                        ' Start, centre and end frequencies go under the plot. With Pol "+" or
                        ' "-", a second row adds OffSet, and for "-" its ends are swapped so that
                        ' axis reads in reverse, matching MouseDisp.
                        F_info = Format$(Val(Center.Text), "####.000")
                        g.DrawString(F_info, myFont, myBrush, 15 + (_plotRight - _plotLeft) / 2, _plotBottom + 6)
                        F_info = Format$(Val(Center.Text) + Val(Span.Text) / 2, "####.000")
                        g.DrawString(F_info, myFont, myBrush, _plotRight - 30, _plotBottom + 6)

                        F_info = Format$(_startFrequency, "####.000")
                        g.DrawString(F_info, myFont, myBrush, _plotLeft - 25, _plotBottom + 6)
                        Select Case MeasurementForm.Pol.Text
                            Case "+"
                                dMouse.ForeColor = Color.Blue
                                myBrush = New SolidBrush(Color.Blue)
                                F_info = Format$(Val(Center.Text) + Val(MeasurementForm.OffSet.Text), "####.000")
                                g.DrawString(F_info, myFont, myBrush, 15 + (_plotRight - _plotLeft) / 2, _plotBottom + 20)
                                F_info = Format$(Val(Center.Text) + Val(MeasurementForm.OffSet.Text) + Val(Span.Text) / 2, "####.000")
                                g.DrawString(F_info, myFont, myBrush, _plotRight - 30, _plotBottom + 20)

                                F_info = Format$(_startFrequency + Val(MeasurementForm.OffSet.Text), "####.000")
                                g.DrawString(F_info, myFont, myBrush, _plotLeft - 25, _plotBottom + 20)

                            Case "-"
                                dMouse.ForeColor = Color.Blue
                                myBrush = New SolidBrush(Color.Blue)
                                F_info = Format$(Val(Center.Text) + Val(MeasurementForm.OffSet.Text), "####.000")
                                g.DrawString(F_info, myFont, myBrush, 15 + (_plotRight - _plotLeft) / 2, _plotBottom + 20)

                                F_info = Format$(_startFrequency + Val(MeasurementForm.OffSet.Text), "####.000")
                                g.DrawString(F_info, myFont, myBrush, _plotRight - 30, _plotBottom + 20)

                                F_info = Format$(Val(Center.Text) + Val(MeasurementForm.OffSet.Text) + Val(Span.Text) / 2, "####.000")
                                g.DrawString(F_info, myFont, myBrush, _plotLeft - 25, _plotBottom + 20)
                        End Select
                    End If

                    '------- GID の表示 20 -----------
                    Select Case RBW.Text
                        Case "180"
                            rbwCorrection = 0
                        Case "30"
                            rbwCorrection = Val(MeasurementForm.RBW30.Text)
                        Case "15"
                            rbwCorrection = Val(MeasurementForm.RBW15.Text)
                    End Select
                    myBrush = New SolidBrush(Color.Black)
                    ' Reference level text: dBvalue minus Vs, the unit suffix, then min.
                    F_info = Str(Val(MeasurementForm.dBvalue.Text) - Vs.Value) + _dBSuffix + "     " + Str(min)
                    g.DrawString(F_info, myFont, myBrush, _plotLeft + 10, _plotTop - 20)
                    ' Sweep_Nmax is the number of readings per display column: mK 2000 gives 4,
                    ' read as 8 bytes.
                    Sweep_Nmax = mK \ 500

                    '------- 　所定時間の計測  Sweep開始----------
                    swatch.Stop()
                    F_info = Format$(swatch.ElapsedMilliseconds / 1000, "#0.00sec")
                    g.DrawString(F_info, myFont, myBrush, _plotLeft + 110, _plotTop - 20)
                    swatch.Reset()
                    swatch.Start()
                    Peak = _plotBottom
                    '==========================================================================================================================
                    For i = 0 To 499
                        '--------- PowerMeter　データの読み込み -------------------------------
                        If i < 450 Then
                            ' For the first 450 columns, one 1 ms wait is made when fewer than a
                            ' column's bytes plus 50 are buffered. ReadByte below still blocks up
                            ' to the 500 ms timeout, after which the error path at LA takes over.
                            If Sr.BytesToRead < Sweep_Nmax * 2 + 50 Then
                                Threading.Thread.Sleep(1)
                            End If
                        End If
                        Sr.ReadTimeout = 500
                        _peakData(i) = 0
                        '---------                PowerMeter　処理 -------------------------------
                        For fdat = 1 To (Sweep_Nmax * 2)
                            ' Events are pumped for each byte, because this loop runs inside the
                            ' Load handler and the form would otherwise not respond.
                            My.Application.DoEvents()

                            buf(fdat) = Sr.ReadByte
                            ' Every second byte completes a reading, low byte first. Fx is its
                            ' step index: column i times Sweep_Nmax plus its place within the
                            ' column, from 0 up to mK - 1 (11999 at the largest span).
                            If (fdat Mod 2) = 0 Then
                                Fx = i * Sweep_Nmax + fdat \ 2 - 1
                                Select Case Mode.Text
                                    Case "NF"
                                        Select Case noisePhase
                                            Case 0
                                                avA(Fx) = buf(fdat - 1) + buf(fdat) * 256
                                            Case 1
                                                avB(Fx) = buf(fdat - 1) + buf(fdat) * 256
                                        End Select
                                        ' NF plots the difference of the two noise phases scaled
                                        ' by 10^(GAIN/200); GAIN 200 multiplies it by 10. The
                                        ' column keeps its largest value.
                                        Y0 = (avA(Fx) - avB(Fx)) * 10 ^ (Val(MeasurementForm.GAIN.Text) / 200)
                                        If _peakData(i) < Y0 Then _peakData(i) = Y0

                                    Case "Off", "TG", "SG"
                                        If MeasurementForm.Ic.Checked = False Then imagePhase = 1
                                        Select Case imagePhase
                                            Case 0
                                                avA(Fx) = buf(fdat - 1) + buf(fdat) * 256
                                            Case 1
                                                avB(Fx) = buf(fdat - 1) + buf(fdat) * 256
                                        End Select
                                        ' The lower of this step's two phase readings is used, and
                                        ' the column then keeps its largest.
                                        If (avA(Fx) - avB(Fx)) > 0 Then
                                            Y0 = avB(Fx)
                                        Else
                                            Y0 = avA(Fx)
                                        End If
                                        ' With Ic unchecked, imagePhase stays 1 after the sweep, so
                                        ' every later frame goes out with bit 3 set and only avB
                                        ' is stored and plotted.
                                        If MeasurementForm.Ic.Checked = False Then
                                            Y0 = avB(Fx)
                                        End If
                                        If _peakData(i) < Y0 Then _peakData(i) = Y0
                                End Select
                            End If
                        Next fdat
                        '--------- Display Background Color -------------------
                        If F_Hold.Checked Then
                            FillColor = MeasurementForm.Hold.BackColor
                        Else
                            FillColor = MeasurementForm.Back.BackColor
                        End If
                        Select Case MeasurementForm.Gmode.Text
                            Case "Line"
                                myBrush = New SolidBrush(FillColor)
                                g.FillRectangle(myBrush, _plotLeft + (_pixelsPerXStep * i), Myy(i), _pixelsPerXStep, _plotBottom - Myy(i))
                                myBrush.Dispose()
                            Case "Dot"
                                myPen = New Pen(FillColor)
                                ' Dot mode erases the segment from column i to i + 1; at i = 499
                                ' this uses Myy(500), which the sweep never writes.
                                g.DrawLine(myPen, _plotLeft + (_pixelsPerXStep * i), Myy(i), _plotLeft + (_pixelsPerXStep * (i + 1)), Myy(i + 1))
                                myPen.Dispose()
                        End Select
                        '---------　   測定値の表示  ----------------------------------------
                        Select Case Mode.Text
                            Case "NF"
                                pointY = (_plotBottom - (_pixelsPerUnit * _peakData(i)) - _pixelsPerDb * (80 - Val(MeasurementForm.ENR.Text) / 10)) * 5 - 280
                            Case "TG"
                                Select Case MeasurementForm.Div.Text
                                    Case "10"
                                        pointY = _plotBottom - (_pixelsPerUnit * _peakData(i)) + _pixelsPerDb * (Val(MeasurementForm.BiasC.Text) - Vs.Value) - Y(i)
                                    Case "2"
                                        pointY = (_plotBottom - (_pixelsPerUnit * _peakData(i)) + _pixelsPerDb * (Val(MeasurementForm.BiasC.Text) - Vs.Value) - Y(i)) * 5 - 280
                                End Select
                            Case "Off", "SG"
                                Select Case MeasurementForm.Div.Text
                                    Case "10"
                                        pointY = _plotBottom - (_pixelsPerUnit * _peakData(i)) + _pixelsPerDb * (Val(MeasurementForm.BiasC.Text) - Vs.Value - rbwCorrection) - Y(i)
                                    Case "2"
                                        pointY = (_plotBottom - (_pixelsPerUnit * _peakData(i)) + _pixelsPerDb * (Val(MeasurementForm.BiasC.Text) - Vs.Value - rbwCorrection + 1.5) - Y(i)) * 5 - 280
                                End Select
                        End Select

                        ' A running mean with the stored point: with nAve 3, the new y counts a
                        ' quarter, (3 × old + new) / 4.
                        If MeasurementForm.Av.Checked Then
                            pointY = (nAve * Myy(i) + pointY) / (nAve + 1)
                        End If
                        Select Case MeasurementForm.Gmode.Text
                            Case "Line"
                                myBrush = New SolidBrush(MeasurementForm.Plot.BackColor)
                                g.FillRectangle(myBrush, _plotLeft + (_pixelsPerXStep * i), pointY, _pixelsPerXStep, _plotBottom - pointY)
                                myBrush.Dispose()

                            Case "Dot"
                                myPen = New Pen(MeasurementForm.Plot.BackColor)
                                ' Dot mode joins the previous column's new point to this one, so
                                ' the first column draws nothing.
                                If i > 0 Then
                                    g.DrawLine(myPen, _plotLeft + (_pixelsPerXStep * (i - 1)), Myy(i - 1), _plotLeft + (_pixelsPerXStep * i), pointY)
                                End If
                                myPen.Dispose()
                        End Select
                        ' Myy is updated only after the erase and draw above, since both use the
                        ' previous sweep's value.
                        Myy(i) = pointY
                        ' Peak tracks the topmost y of the sweep for the automatic adjustment
                        ' below.
                        If Peak - pointY > 0 Then Peak = pointY
                        Call MouseDisp() ' Display mouse position
                        '-------------------------------------------------------------
                    Next i
                    '============================================================================================
                    If MeasurementForm.Av.Checked Then
                        nAve = nAve + 1
                    End If

                    ' TG draws a green band at the reference line, _plotTop plus Vs dB down.
                    If Mode.Text = "TG" Then
                        lineY = _plotTop + (Vs.Value * _pixelsPerDb)
                        myBrush = New SolidBrush(Color.Green)
                        g.FillRectangle(myBrush, _plotLeft, lineY, _plotRight - _plotLeft, _pixelsPerUnit * 15)
                    End If
                    '---------------------------------------------------------
                    If F_Pause.Checked = True Then
                        myBrush = New SolidBrush(Color.Black)
                        g.DrawString("Single", myFont, myBrush, _plotRight + 35, _plotTop + 200)
                        F_Single.Visible = True
                        SaveBmp()
                        '-----------------------------------------------------------
                        Do
                            My.Application.DoEvents()
                            Call MouseDisp() ' Display mouse position
                            If Val(F_Single.Tag) Then
                                F_Single.Tag = Str((Val(F_Single.Tag) + 1) Mod 3)
                                Exit Do
                            Else
                                Threading.Thread.Sleep(1)
                            End If
                        Loop While F_Pause.Checked
                    Else
                        myBrush = New SolidBrush(MeasurementForm.Back.BackColor)
                        g.FillRectangle(myBrush, _plotRight + 35, _plotTop + 200, 100, 40)
                        F_Single.Visible = False
                    End If
                    '------ ローカーソル電平の　自動調整 --------
                    If MeasurementForm.AutoAdj.Checked And Val(Center.Text) Mod 1000 <> 0 Then
                        If MeasurementForm.ActiveControl.Name Like "H#*" Then
                            If MeasurementForm.Band.SelectedItem <> "Off" Then
                                If imagePhase = 0 Then
                                    MeasurementForm.ActiveControl.Text = Val(MeasurementForm.ActiveControl.Text) + CInt((Peak - _plotTop) / _pixelsPerDb) - 10
                                    _calibrationTable(MeasurementForm.nBand, MeasurementForm.ActiveControl.TabIndex - 100) = Val(MeasurementForm.ActiveControl.Text)
                                    AdjCount = AdjCount + 1
                                End If
                                F_Start = 2
                                ' After two adjustments it restarts and sends Enter; otherwise it
                                ' only asks for a layout pass.
                                If AdjCount = 2 Then
                                    F_Start = 1
                                    SendKeys.Send("{ENTER}")
                                End If
                            End If
                        End If
                    End If
                    ' Requests from events take effect only here, after the sweep has finished.
                    Select Case F_Start
                        Case 1 '-- cursolの変更 --
                            F_Start = 0
                            GoTo LoopP
                        Case 2  '--- VSの変更 --
                            Exit Do
                    End Select

                Loop
                ' After a layout request, the flag is cleared before the geometry and frame are
                ' rebuilt.
                F_Start = 0
            Loop
        Loop
LA:
        '------CPUポートの指定------
        ' The port number is read from the 4th character on ('COM12' gives 12). Below 64 the next
        ' listed port is tried, wrapping to the first; landing on 64 or more goes back to index 0.
        ' With no port listed the same empty name is tried again, letting events run meanwhile.
        If MeasurementForm.ComP.Items.Count > 0 AndAlso Val(Mid(MeasurementForm.ComP.Text, 4)) < 64 Then
            MeasurementForm.ComP.SelectedIndex = (MeasurementForm.ComP.SelectedIndex + 1) Mod MeasurementForm.ComP.Items.Count
            If Val(Mid(MeasurementForm.ComP.Text, 4)) > 63 Then
                MeasurementForm.ComP.SelectedIndex = 0
            End If
        End If
        ' Resume LoopP clears the error and reopens from the top; with no working port this
        ' repeats, beeping each time.
        Beep()
        My.Application.DoEvents()
        Resume LoopP
    End Sub

    Private Sub LoadBase()
        Dim l(16) As String, i As Integer, j As Integer
        Dim r As Integer, g As Integer, b As Integer, hx As String

        OpenFileDialog1.InitialDirectory = System.IO.Directory.GetCurrentDirectory()

        If MeasurementForm.SAVEs.Tag <> "Start" Then
            OpenFileDialog1.Filter = "*.txt|*.txt"
            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""
            _filePath = OpenFileDialog1.FileName
            If _filePath = "" Then
                _filePath = "gigast.txt"
                GoTo ER1
            End If
        End If
        MeasurementForm.SAVEs.Tag = ""
        '(RED) (GREEN) (BLUE)
        Using MyReader1 As New Microsoft.VisualBasic.FileIO.TextFieldParser(_filePath)
            MyReader1.TextFieldType = FileIO.FieldType.FixedWidth
            MyReader1.SetFieldWidths(6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 1)
            l = MyReader1.ReadFields()
            ' Frequencies are stored as a whole part and thousandths: 1234 and 567 read back as
            ' 1234.567.
            Center.Text = Str(Val(l(0)) + Val(l(1)) / 1000)
            Span.Text = Str(Val(l(2)) + Val(l(3)) / 1000)
            SG.Text = Str(Val(l(4)) + Val(l(5)) / 1000)
            MeasurementForm.CenterStep.Text = l(6)
            Vs.Value = Val(l(7))
            RBW.Text = l(8)
            Mode.Text = l(9)
            MeasurementForm.ComP.Text = l(10)
            MeasurementForm.dBunit.Text = l(11)
            MeasurementForm.dBvalue.Text = l(12)
            MeasurementForm.RBW30.Text = l(13)
            MeasurementForm.RBW15.Text = l(14)
            MeasurementForm.BiasC.Text = l(15)
            '------ @ Edisplay　のデータ＿　の設定 ------------
            l = MyReader1.ReadFields()
            MeasurementForm.DispsizeX.Text = l(0)
            MeasurementForm.DispsizeY.Text = l(1)

            MeasurementForm.OffSet.Text = Str(Val(l(2)) + Val(l(3)) / 1000)
            MeasurementForm.Pol.Text = l(4)
            MeasurementForm.ENR.Text = l(5)
            MeasurementForm.GAIN.Text = l(6)
            MeasurementForm.Gmode.Text = l(7)
            '-------Line の設定値の読み込み---------
            hx = Microsoft.VisualBasic.Right("000000" + l(8), 6)
            b = CInt(Val("&h" + Mid(hx, 1, 2)))
            g = CInt(Val("&h" + Mid(hx, 3, 2)))
            r = CInt(Val("&h" + Mid(hx, 5, 2)))
            MeasurementForm.Plot.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(r, g, b))
            '
            hx = Microsoft.VisualBasic.Right("000000" + l(9), 6)
            b = CInt(Val("&h" + Mid(hx, 1, 2)))
            g = CInt(Val("&h" + Mid(hx, 3, 2)))
            r = CInt(Val("&h" + Mid(hx, 5, 2)))
            MeasurementForm.Line.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(r, g, b))
            '
            hx = Microsoft.VisualBasic.Right("000000" + l(10), 6)
            b = CInt(Val("&h" + Mid(hx, 1, 2)))
            g = CInt(Val("&h" + Mid(hx, 3, 2)))
            r = CInt(Val("&h" + Mid(hx, 5, 2)))
            MeasurementForm.Hold.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(r, g, b))
            '
            hx = Microsoft.VisualBasic.Right("000000" + l(11), 6)
            b = CInt(Val("&h" + Mid(hx, 1, 2)))
            g = CInt(Val("&h" + Mid(hx, 3, 2)))
            r = CInt(Val("&h" + Mid(hx, 5, 2)))
            MeasurementForm.Back.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(r, g, b))
            MeasurementForm.Div.Text = l(12)
            ' A stored 0 means Ic is checked, matching SaveBase, which writes 0 for checked.
            If Val(l(13)) = 0 Then
                MeasurementForm.Ic.Checked = True
            Else
                MeasurementForm.Ic.Checked = False
            End If
            Me.Left = Val(l(14))
            Me.Top = Val(l(15))

            ' Fills rows 0 to 11 of the calibration table; row 12 isn't read.
            For i = 0 To 11
                l = MyReader1.ReadFields()
                For j = 0 To 15
                    _calibrationTable(i, j) = Val(l(j))
                Next j
            Next i
        End Using
ER1:
    End Sub
    ''' <summary>
    ''' Writes the layout LoadBase reads, after a save dialog; on cancel it resets _filePath to
    ''' gigast.txt and writes nothing. Each field is trimmed and cut or padded to exactly 6
    ''' characters, so longer values lose their tail. Each line ends with "." and a carriage return
    ''' before WriteLine's own newline.
    ''' </summary>
    Private Sub SaveBase()
        Dim i As Integer, l(16) As String, j As Integer
        Dim FS As String

        SaveFileDialog1.InitialDirectory = System.IO.Directory.GetCurrentDirectory()

        SaveFileDialog1.Filter = "*.txt|*.txt"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then SaveFileDialog1.FileName = ""
        _filePath = SaveFileDialog1.FileName
        If _filePath = "" Then
            _filePath = "gigast.txt"
            GoTo ER2
        End If
        Using MyStream As System.IO.StreamWriter = System.IO.File.CreateText(_filePath)
            '----------------------------------------------------

            '(RED) (GREEN) (BLUE)
            l(0) = Str(CLng(1000 * Val(Center.Text)) \ 1000)
            l(1) = Str(1000 * Val(Center.Text) Mod 1000)
            l(2) = Str(CLng(1000 * Val(Span.Text)) \ 1000)
            l(3) = Str(1000 * Val(Span.Text) Mod 1000)
            l(4) = Str(CLng(1000 * Val(SG.Text)) \ 1000)
            l(5) = Str(1000 * Val(SG.Text) Mod 1000)
            l(6) = MeasurementForm.CenterStep.Text
            l(7) = Str(Vs.Value)
            l(8) = RBW.Text
            l(9) = Mode.Text
            l(10) = MeasurementForm.ComP.Text
            l(11) = MeasurementForm.dBunit.Text
            l(12) = MeasurementForm.dBvalue.Text
            l(13) = MeasurementForm.RBW30.Text
            l(14) = MeasurementForm.RBW15.Text
            l(15) = MeasurementForm.BiasC.Text
            l(16) = "." + vbCr
            FS = ""
            For i = 0 To 15
                FS = FS + Mid(Trim(l(i)) + "      ", 1, 6)
                l(i) = ""
            Next i
            MyStream.WriteLine(FS + l(16))

            '------ @ Edisplay　のデータ　の設定 ------------
            l(0) = MeasurementForm.DispsizeX.Text
            l(1) = MeasurementForm.DispsizeY.Text
            l(2) = Str(CLng(1000 * Val(MeasurementForm.OffSet.Text)) \ 1000)
            l(3) = Str(1000 * Val(MeasurementForm.OffSet.Text) Mod 1000)
            l(4) = MeasurementForm.Pol.Text
            l(5) = MeasurementForm.ENR.Text
            l(6) = MeasurementForm.GAIN.Text
            l(7) = MeasurementForm.Gmode.Text
            '-------Line の設定値の読み込み---------
            l(8) = Hex(System.Drawing.ColorTranslator.ToWin32(MeasurementForm.Plot.BackColor))
            l(9) = Hex(System.Drawing.ColorTranslator.ToWin32(MeasurementForm.Line.BackColor))
            l(10) = Hex(System.Drawing.ColorTranslator.ToWin32(MeasurementForm.Hold.BackColor))
            l(11) = Hex(System.Drawing.ColorTranslator.ToWin32(MeasurementForm.Back.BackColor))

            l(12) = MeasurementForm.Div.Text
            If MeasurementForm.Ic.Checked Then
                l(13) = "0"
            Else
                l(13) = "1"
            End If

            l(14) = Me.Left.ToString()
            l(15) = Me.Top.ToString()
            FS = ""
            For i = 0 To 15
                FS = FS + Mid(Trim(l(i)) + "      ", 1, 6)
            Next i
            MyStream.WriteLine(FS + l(16))
            For i = 0 To 11
                FS = ""
                For j = 0 To 15
                    FS = FS + Mid(Trim(Str(_calibrationTable(i, j))) + "      ", 1, 6)
                Next j
                MyStream.WriteLine(FS + l(16))
            Next i
            '--- Copy a block to the storage------
            For i = 0 To 31
                FS = ""
                For j = 0 To 15
                    FS = FS + Mid(Hex(_peakData(i * 16 + j)) + "      ", 1, 6)
                Next j
                MyStream.WriteLine(FS + l(16))
            Next i

            MyStream.Close()
        End Using
ER2:
    End Sub

    ''' <summary>
    ''' Exit closes both ports and ends the program outright, which is also what stops the sweep
    ''' loop; Setting shows MeasurementForm again.
    ''' </summary>
    Private Sub SpectrumForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, SettingToolStripMenuItem.Click
        Select Case sender.name
            Case "ExitToolStripMenuItem"
                Sr.Close()
                GPIB.Close()
                End

            Case "SettingToolStripMenuItem"
                MeasurementForm.Visible = True

        End Select
    End Sub

    ''' <summary>
    ''' A change of Mode, RBW or size asks for a full restart after the current sweep and clears
    ''' Flat, Hold and Pause; clearing Pause releases a paused sweep loop.
    ''' </summary>
    Private Sub SpectrumForm_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mode.SelectedValueChanged, RBW.SelectedValueChanged, Me.SizeChanged
        F_Start = 1
        F_Flat.Checked = False
        F_Pause.Checked = False
        F_Hold.Checked = False
    End Sub

    ''' <summary>
    ''' End stops the Load handler's loop along with the rest of the program.
    ''' </summary>
    Private Sub SpectrumForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Sr.Close()
        GPIB.Close()
        End
    End Sub

    ''' <summary>
    ''' Keys edit the focused field or the pause state; the edits reach the device only when the
    ''' sweep loop sees F_Start = 1.
    ''' </summary>
    Private Sub SpectrumForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim kk As Integer, jk As Integer, Mtmp As String

        Select Case e.KeyCode
            Case Keys.Pause
                F_Pause.Checked = Not F_Pause.Checked
            Case Keys.Escape
                Me.ActiveControl.Text = ""
            Case Keys.Enter
                F_Flat.Checked = False
                F_Hold.Checked = False
                ' Enter clamps the centre to Fmax and the span to 12000.
                If Val(Center.Text) > Fmax Then Center.Text = Fmax.ToString
                If Val(Span.Text) > 12000 Then Span.Text = "12000"

            Case Keys.Up
                Select Case Me.ActiveControl.Name
                    Case "Center"
                        Center.Text = Format$(Val(Center.Text) + Val(MeasurementForm.CenterStep.Text), "####0.###")
                        F_Flat.Checked = False
                        F_Hold.Checked = False
                        If Val(Center.Text) > Fmax Then Center.Text = Fmax.ToString
                    Case "Span"
                        F_Flat.Checked = False
                        F_Hold.Checked = False
                        ' Up steps the span through 1-2-5 values up to 500, using the first two
                        ' digits of span × 10000, then by 500 up to 12000. For 2: "20000", prefix
                        ' 20 becomes 50, giving 5; 5 gives 10; 500 gives 1000 (the ≤ 500 case
                        ' matches first). Values off the ladder move to the next step (0.3 → 0.5),
                        ' and 0 becomes 0.05 below.
                        Select Case Val(Span.Text)
                            Case Is <= 500
                                Mtmp = Trim(Str(10000 * Val(Span.Text)))
                                kk = Val(Mid(Mtmp, 1, 2))
                                Select Case kk
                                    Case 10 To 19
                                        Span.Text = Str(Val("20" + Mid(Mtmp, 3)) / 10000)
                                    Case 20 To 49
                                        Span.Text = Str(Val("50" + Mid(Mtmp, 3)) / 10000)
                                    Case 50 To 99
                                        Span.Text = Str(Val("100" + Mid(Mtmp, 3)) / 10000)
                                End Select
                                Span.Text = Format$(Val(Span.Text), "####0.###")
                            Case 500 To 11999
                                Span.Text = Str(Val(Span.Text) + 500)
                            Case Is > 12000
                                Span.Text = "12000"
                        End Select
                        If Val(Span.Text) = 0 Then Span.Text = "0.05"

                    Case "SG"
                        SG.Text = Str(Val(SG.Text) + 1)

                End Select
            Case Keys.Down
                Select Case Me.ActiveControl.Name
                    Case "Center"
                        Center.Text = Format$(Val(Center.Text) - Val(MeasurementForm.CenterStep.Text), "####0.###")
                        F_Flat.Checked = False
                        F_Hold.Checked = False
                    Case "Span"
                        F_Flat.Checked = False
                        F_Hold.Checked = False
                        ' Down reverses it: prefix 10 → 5, 11-20 → 10, 21-50 → 20, 51-99 → 50, so
                        ' 100 → 50 and 20 → 10. Results below 0.05 become 0, and Up then gives
                        ' 0.05. From 500 up it subtracts 500, except 500 itself, which the first
                        ' case takes down to 200.
                        Select Case Val(Span.Text)
                            Case Is <= 500
                                Mtmp = Trim(Str(10000 * Val(Span.Text)))
                                kk = Val(Mid(Mtmp, 1, 2))
                                Select Case kk
                                    Case 10
                                        Span.Text = Str(Val("5" + Mid(Mtmp, 3)) / 10000)
                                    Case 11 To 20
                                        Span.Text = Str(Val("10" + Mid(Mtmp, 3)) / 10000)
                                    Case 21 To 50
                                        Span.Text = Str(Val("20" + Mid(Mtmp, 3)) / 10000)
                                    Case 51 To 99
                                        Span.Text = Str(Val("50" + Mid(Mtmp, 3)) / 10000)
                                End Select
                                Span.Text = Format$(Val(Span.Text), "####0.###")
                                If Val(Span.Text) < 0.05 Then Span.Text = "0"
                            Case 500 To 12000
                                Span.Text = Str(Val(Span.Text) - 500)
                        End Select
                    Case "SG"
                        SG.Text = Str(Val(SG.Text) - 1)


                End Select

            ' Page keys move the centre by ten times CenterStep, or SG by 10.
            Case Keys.PageUp
                Select Case Me.ActiveControl.Name
                    Case "Center"
                        F_Flat.Checked = False
                        F_Hold.Checked = False
                        Center.Text = Format$(Val(Center.Text) + 10 * Val(MeasurementForm.CenterStep.Text), "####0.###")
                    Case "SG"
                        SG.Text = Str(Val(SG.Text) + 10)
                End Select
            Case Keys.PageDown
                Select Case Me.ActiveControl.Name
                    Case "Center"
                        F_Flat.Checked = False
                        F_Hold.Checked = False
                        Center.Text = Format$(Val(Center.Text) - 10 * Val(MeasurementForm.CenterStep.Text), "####0.###")
                    Case "SG"
                        SG.Text = Str(Val(SG.Text) - 10)
                End Select
        End Select
        ' Every key sets F_Start to 3, which stops the frequency labels being redrawn; the
        ' navigation keys below replace it with 1 to restart.
        F_Start = 3
        Select Case e.KeyCode
            Case Keys.Enter, Keys.PageUp, Keys.PageDown, Keys.Up, Keys.Down
                F_Start = 1
                ' If the new start is below Fmin or the end is above Fmax, five beeps sound and
                ' the centre and span from the last layout pass are restored. Centre 30 with span
                ' 300 gives start -120, below -100, and is rejected.
                _startFrequency = Val(Center.Text) - Val(Span.Text) / 2
                If _startFrequency < Fmin Then
                    For jk = 1 To 5
                        Beep()
                        Threading.Thread.Sleep(100)
                    Next jk
                    Center.Text = old_center
                    Span.Text = old_span

                End If
                _endFrequency = Val(Center.Text) + Val(Span.Text) / 2
                If _endFrequency > Fmax Then
                    For jk = 1 To 5
                        Beep()
                        Threading.Thread.Sleep(100)
                    Next jk
                    Center.Text = old_center
                    Span.Text = old_span

                End If
        End Select
    End Sub
    Private Sub SpectrumForm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Center.Enter, Span.Enter, SG.Enter
        ' Entry fields turn yellow while focused and white again on leaving.
        sender.BackColor = Color.Yellow
    End Sub
    Private Sub SpectrumForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Center.Leave, Span.Leave, SG.Leave
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Single arms one stepped release of the paused loop; unchecking Hold also clears Flat and
    ''' restarts; Flat asks for a layout pass, which takes the current trace as the TG reference.
    ''' </summary>
    Private Sub F_Single_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_Single.Click, F_Flat.Click, F_Hold.Click
        Select Case sender.name
            Case "F_Single"
                If Val(F_Single.Tag) = 0 Then F_Single.Tag = "1"
            Case "F_Hold"
                If F_Hold.Checked = False Then
                    F_Flat.Checked = False
                    F_Start = 1
                End If
            Case "F_Flat"
                F_Start = 2
        End Select
    End Sub

    ''' <summary>
    ''' A click inside the plot moves the centre to the clicked frequency, and the right button also
    ''' moves Vs; outside the plot only the range check runs. With start 950 and span 100, a click
    ''' 40% across gives centre 990.
    ''' </summary>
    Private Sub SpectrumForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim clickedFrequency As Single, i As Integer
        _mouseX = Me.PointToClient(MousePosition).X
        _mouseY = Me.PointToClient(MousePosition).Y
        If ((_mouseX >= _plotLeft) And (_mouseX <= _plotRight)) And ((_mouseY <= _plotBottom) And (_mouseY >= _plotTop)) Then
            F_Start = 1
            clickedFrequency = _startFrequency + Val(Span.Text) * ((_mouseX - _plotLeft) / (_plotRight - _plotLeft))
            Select Case e.Button
                Case MouseButtons.Left
                    Center.Text = Format$(clickedFrequency, "#####.###")
                Case MouseButtons.Right
                    Center.Text = Format$(clickedFrequency, "#####.###")
                    ' Moves the reference so the clicked level comes to the top, as far as Vs
                    ' reaches. When Vs changes, Vs_ValueChanged turns F_Start into 2, and the
                    ' layout pass still takes the new centre.
                    Vs.Value = Math.Min(Math.Max((Myy((_mouseX - _plotLeft) / _pixelsPerXStep) - _plotTop) / _pixelsPerDb + Vs.Value, Vs.Minimum), Vs.Maximum)
            End Select
        End If

        _startFrequency = Val(Center.Text) - Val(Span.Text) / 2
        If _startFrequency < Fmin Then
            For i = 1 To 5
                Beep()
                Threading.Thread.Sleep(100)
            Next i
            Center.Text = old_center
            Span.Text = old_span

        End If
        _endFrequency = Val(Center.Text) + Val(Span.Text) / 2
        If _endFrequency > Fmax Then
            For i = 1 To 5
                Beep()
                Threading.Thread.Sleep(100)
            Next i
            Center.Text = old_center
            Span.Text = old_span
        End If

    End Sub

    ''' <summary>
    ''' Save and load are deferred: F_disk records which one, F_Start = 1 ends the sweep, and the
    ''' loop performs the request at the top of the next sweep, then restarts.
    ''' </summary>
    Private Sub LoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click, LoadToolStripMenuItem.Click
        Select Case sender.name
            Case "SaveToolStripMenuItem"
                F_disk = 1
                F_Start = 1
            Case "LoadToolStripMenuItem"
                F_disk = 2
                F_Start = 1
        End Select
    End Sub

    ''' <summary>
    ''' While paused, the screen capture taken by SaveBmp is redrawn; the (-4, -30) shift moves the
    ''' captured window frame outside the client area.
    ''' </summary>
    Private Sub SpectrumForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If F_Pause.Checked = True Then
            e.Graphics.DrawImage(_bmp, -4, -30, _bmp.Width, _bmp.Height)
        End If
    End Sub

    ''' <summary>
    ''' A Vs change needs only a layout pass; Flat and Hold are dropped because the TG reference
    ''' depends on Vs.
    ''' </summary>
    Private Sub Vs_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Vs.ValueChanged
        F_Start = 2
        F_Flat.Checked = False
        F_Hold.Checked = False
    End Sub
    ''' <summary>
    ''' Copies the form's screen area, starting at its outer corner, into _bmp and writes test.png
    ''' to the current directory, only while paused.
    ''' </summary>
    Private Sub SaveBmp()
        Dim buf_g As Graphics = System.Drawing.Graphics.FromImage(_bmp)
        If F_Pause.Checked = True Then
            buf_g.CopyFromScreen(New Point(Me.Left, Me.Top), New Point(0, 0), _bmp.Size)
            _bmp.Save("test.png")
            buf_g.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Shows the frequency and level under the mouse in dMouse. The frequency snaps down to the
    ''' step grid: start 1000, span 100 (step 2000), one third across gives 1033.33; 10333333 \ 2000
    ''' = 5166, and times 2000 that is 1033.2 MHz. The level is the stored y's depth in dB plus the
    ''' Vs and dBvalue reference, shown negated.
    ''' </summary>
    Private Sub MouseDisp()
        Dim fc As Single, ft As Single, fdsp As Single, frequencyText As String = "            "
        Dim levelText As String = "            "

        _mouseX = Me.PointToClient(MousePosition).X
        _mouseY = Me.PointToClient(MousePosition).Y
        If ((_mouseX >= _plotLeft) And (_mouseX <= _plotRight)) And ((_mouseY <= _plotBottom) And (_mouseY >= _plotTop)) Then
            ' With Pol "-", the frequency counts from the right edge, matching the reversed
            ' labels; any other Pol text leaves fc at 0.
            Select Case MeasurementForm.Pol.Text
                Case "Off"
                    fc = (((_startFrequency + ((_mouseX - _plotLeft) * Val(Span.Text) / (_plotRight - _plotLeft))) * 10000) \ _frequencyStep) * _frequencyStep
                Case "+"
                    fc = (((_startFrequency + Val(MeasurementForm.OffSet.Text) + ((_mouseX - _plotLeft) * Val(Span.Text)) / (_plotRight - _plotLeft)) * 10000) \ _frequencyStep) * _frequencyStep
                Case "-"
                    fc = (((_startFrequency + Val(MeasurementForm.OffSet.Text) + ((_plotRight - _mouseX) * Val(Span.Text)) / (_plotRight - _plotLeft)) * 10000) \ _frequencyStep) * _frequencyStep
            End Select
            frequencyText = Format$(fc / 10000, "###0.###") + "MHz"
            ' With Flat, the reference term is negated, and at 2 dB per division it is weighted
            ' -0.2; without Flat it counts +1.
            If F_Flat.Checked Then fdsp = -1 Else fdsp = 1
            Select Case MeasurementForm.Div.Text
                Case "10"
                    ' A point 56 px below the top at 5.6 px per dB, with Vs and dBvalue both 0,
                    ' gives ft 10, shown as -10.
                    ft = ((Myy((_mouseX - _plotLeft) / _pixelsPerXStep) - _plotTop) / _pixelsPerDb) + (fdsp * (Vs.Value - Val(MeasurementForm.dBvalue.Text)))
                Case "2"
                    If fdsp = -1 Then fdsp = -0.2
                    ft = ((Myy((_mouseX - _plotLeft) / _pixelsPerXStep) - _plotTop) / _pixelsPerDb / 5) + (fdsp * (Vs.Value - Val(MeasurementForm.dBvalue.Text)))
            End Select
            ' NF ignores the reference and divides the depth by 5.
            If Mode.Text = "NF" Then
                ft = -(((Myy((_mouseX - _plotLeft) / _pixelsPerXStep) - _plotTop) / _pixelsPerDb)) / 5
            End If
            levelText = Format$(-ft, "##0.#" + _dBSuffix)
        End If
        dMouse.Text = frequencyText + "/" + levelText
    End Sub
End Class
