''' <summary>
''' A settings window that edits the row of SpectrumForm._calibrationTable picked in the Band list.
''' The row's eleven values appear in boxes H0–H10, and the matching points 1000*nBand+1, +100 …
''' +999 appear in labels HT0–HT10. Choosing a band or pressing Enter in a box also sets
''' SpectrumForm.Center and Span. The arrow and page keys step a box's value and write it back to
''' the table as they go. Its other controls act only by raising flags on SpectrumForm (F_Start,
''' F_disk, _restartRequested) or by clearing its F_Flat box.
''' </summary>
Public Class MeasurementForm
    ''' <summary>
    ''' Row index into the calibration table, parsed from the first two characters of the Band item;
    ''' for "Off", Val("Of") gives 0.
    ''' </summary>
    Public nBand As Integer
    Private Sub MeasurementForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each box's TabIndex minus 100 is its table column (0–10); KeyDown and the Center math
        ' depend on this, and tab order drives GetNextControl.
        H0.TabIndex = 100
        H1.TabIndex = 101
        H2.TabIndex = 102
        H3.TabIndex = 103
        H4.TabIndex = 104
        H5.TabIndex = 105
        H6.TabIndex = 106
        H7.TabIndex = 107
        H8.TabIndex = 108
        H9.TabIndex = 109
        H10.TabIndex = 110
    End Sub

    ''' <summary>
    ''' One dialog is kept for all four buttons, so each opening starts from the last colour chosen.
    ''' </summary>
    Dim MyColor As ColorDialog = New ColorDialog
    ''' <summary>
    ''' Late-bound on sender, so any handled control gets the chosen BackColor; F_Start is raised
    ''' even when the dialog is cancelled.
    ''' </summary>
    Private Sub ColorChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Back.Click, Hold.Click, Line.Click, Plot.Click
        If MyColor.ShowDialog() = DialogResult.OK Then sender.BackColor = MyColor.Color
        SpectrumForm.F_Start = 1
    End Sub

    Private Sub Band_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Band.SelectedIndexChanged
        nBand = Val(Mid(Band.SelectedItem, 1, 2))
        If Band.SelectedItem = "Off" Then
            HT0.Text = "0"
            HT1.Text = "0"
            HT2.Text = "0"
            HT3.Text = "0"
            HT4.Text = "0"
            HT5.Text = "0"
            HT6.Text = "0"
            HT7.Text = "0"
            HT8.Text = "0"
            HT9.Text = "0"
            HT10.Text = "0"
        Else
            ' For nBand = 2, HT1 becomes " 2100" and HT10 " 2999"; Str adds a leading space to
            ' non-negative numbers.
            HT1.Text = Str(100 + 1000 * nBand)
            HT2.Text = Str(200 + 1000 * nBand)
            HT3.Text = Str(300 + 1000 * nBand)
            HT4.Text = Str(400 + 1000 * nBand)
            HT5.Text = Str(500 + 1000 * nBand)
            HT6.Text = Str(600 + 1000 * nBand)
            HT7.Text = Str(700 + 1000 * nBand)
            HT8.Text = Str(800 + 1000 * nBand)
            HT9.Text = Str(900 + 1000 * nBand)
            HT10.Text = Str(999 + 1000 * nBand)
            ' Band 0 would give 1, so its first point is shown as 10 instead.
            If nBand = 0 Then
                HT0.Text = "  10"
            Else
                HT0.Text = Str(1000 * nBand + 1)
            End If
            ' Loads all eleven columns of the selected row into the edit boxes.
            H0.Text = Str(SpectrumForm._calibrationTable(nBand, 0))
            H1.Text = Str(SpectrumForm._calibrationTable(nBand, 1))
            H2.Text = Str(SpectrumForm._calibrationTable(nBand, 2))
            H3.Text = Str(SpectrumForm._calibrationTable(nBand, 3))
            H4.Text = Str(SpectrumForm._calibrationTable(nBand, 4))
            H5.Text = Str(SpectrumForm._calibrationTable(nBand, 5))
            H6.Text = Str(SpectrumForm._calibrationTable(nBand, 6))
            H7.Text = Str(SpectrumForm._calibrationTable(nBand, 7))
            H8.Text = Str(SpectrumForm._calibrationTable(nBand, 8))
            H9.Text = Str(SpectrumForm._calibrationTable(nBand, 9))
            H10.Text = Str(SpectrumForm._calibrationTable(nBand, 10))

            SpectrumForm._restartRequested = 1
            ' Focusing H0 normally makes TabIndex 100 active, so Center becomes 1000*nBand+1,
            ' matching HT0.
            H0.Focus()
            Select Case Me.ActiveControl.TabIndex
                Case 100
                    SpectrumForm.Center.Text = Str(1000 * nBand + 1)
                Case 101 To 109
                    ' A box at TabIndex 103 in band 2 gives Center 2300.
                    SpectrumForm.Center.Text = Str(1000 * nBand + 100 * (Me.ActiveControl.TabIndex - 100))
                Case 110
                    SpectrumForm.Center.Text = Str(1000 * nBand + 999)
            End Select
            SpectrumForm.Span.Text = "1"
            ' Band 0's centre of 1 is raised to 10, as on HT0.
            If Val(SpectrumForm.Center.Text) = 1 Then SpectrumForm.Center.Text = "10"
        End If
    End Sub

    Private Sub MeasurementForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SAVEs.Click, EXITs.Click, Av.Click, GPIB.Click, BiasC.Click, Ic.Click
        ' Dispatches on the clicked control's Name, so a renamed control silently does nothing
        ' here.
        Select Case sender.name
            Case "SAVEs"
                SpectrumForm.F_disk = 1
            Case "EXITs"
                Me.Visible = False
            Case "GPIB"
                If GPIB.Checked Then SpectrumForm.F_Start = 1
            Case "Av"
                ' Tag flips between 0 and 1 on each click; when it returns to 0 the box is forced
                ' unchecked.
                If Av.Tag = 0 Then Av.Tag = 1 Else Av.Tag = 0
                If Av.Tag = 0 Then Av.Checked = False
            Case "Ic"
                If Ic.Tag = 0 Then Ic.Tag = 1 Else Ic.Tag = 0
                If Ic.Tag = 0 Then Ic.Checked = False
                SpectrumForm.F_Start = 1
            Case "BiasC"
                SpectrumForm.F_Flat.Checked = False
                SpectrumForm.F_Start = 1
        End Select
    End Sub

    Private Sub MeasurementForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Runs on every key press; any failure shows a message and handling continues.
            Test.Text = Str(SpectrumForm.Height - 150)
        Catch ex As Exception
            MsgBox("error", MsgBoxStyle.Critical)
        End Try
        SpectrumForm.F_Start = 1
        ' Re-read so every write below goes to the row of the band now selected.
        nBand = Val(Mid(Band.SelectedItem, 1, 2))
        Select Case e.KeyCode
            Case Keys.Escape
                ' Clears whichever control has focus, not only the H boxes.
                Me.ActiveControl.Text = ""
            Case Keys.Enter
                ' "H#*" needs a digit right after H, so H0–H10 match and the HT labels do not.
                If Me.ActiveControl.Name Like "H#*" Then
                    If Band.SelectedItem = "Off" Then
                    Else
                        ' Val turns non-numeric text into 0, which is then stored in the table.
                        SpectrumForm._calibrationTable(nBand, Me.ActiveControl.TabIndex - 100) = Val(Me.ActiveControl.Text)
                        If Me.ActiveControl.Name = "H10" Then
                            H0.Focus()
                            ' After H10 the next band is chosen, wrapping from index 12 to 0; that
                            ' change runs Band_SelectedIndexChanged, which reloads the boxes.
                            Band.SelectedIndex = (Band.SelectedIndex + 1) Mod 13
                        Else
                            Me.GetNextControl(Me.ActiveControl, True).Focus()
                        End If
                        ' Uses the box that now has focus, so moving to H4 in band 1 sets Center
                        ' to 1400.
                        Select Case Me.ActiveControl.TabIndex
                            Case 100
                                SpectrumForm.Center.Text = Str(1000 * nBand + 1)
                            Case 101 To 109
                                SpectrumForm.Center.Text = Str(1000 * nBand + 100 * (Me.ActiveControl.TabIndex - 100))
                            Case 110
                                SpectrumForm.Center.Text = Str(1000 * nBand + 999)
                        End Select
                        SpectrumForm.Span.Text = "1"
                        If Val(SpectrumForm.Center.Text) = 1 Then SpectrumForm.Center.Text = "10"
                        SpectrumForm._restartRequested = 1
                    End If
                End If
            Case Keys.PageUp
                ' PageUp/PageDown step by 10 and Up/Down by 1 on any focused control, e.g. "25"
                ' becomes " 35"; only H boxes with a band selected are written back.
                Me.ActiveControl.Text = Str(Val(Me.ActiveControl.Text) + 10)
                If Me.ActiveControl.Name Like "H#*" Then
                    If Band.SelectedItem = "Off" Then
                    Else
                        SpectrumForm._calibrationTable(nBand, Me.ActiveControl.TabIndex - 100) = Val(Me.ActiveControl.Text)
                    End If
                End If
            Case Keys.PageDown
                Me.ActiveControl.Text = Str(Val(Me.ActiveControl.Text) - 10)
                If Me.ActiveControl.Name Like "H#*" Then
                    If Band.SelectedItem = "Off" Then
                    Else
                        SpectrumForm._calibrationTable(nBand, Me.ActiveControl.TabIndex - 100) = Val(Me.ActiveControl.Text)
                    End If
                End If
            Case Keys.Up
                Me.ActiveControl.Text = Str(Val(Me.ActiveControl.Text) + 1)
                If Me.ActiveControl.Name Like "H#*" Then
                    If Band.SelectedItem = "Off" Then
                    Else
                        SpectrumForm._calibrationTable(nBand, Me.ActiveControl.TabIndex - 100) = Val(Me.ActiveControl.Text)
                    End If
                End If
            Case Keys.Down
                Me.ActiveControl.Text = Str(Val(Me.ActiveControl.Text) - 1)
                If Me.ActiveControl.Name Like "H#*" Then
                    If Band.SelectedItem = "Off" Then
                    Else
                        SpectrumForm._calibrationTable(nBand, Me.ActiveControl.TabIndex - 100) = Val(Me.ActiveControl.Text)
                    End If
                End If

        End Select
    End Sub

    Private Sub Gmode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Div.SelectedIndexChanged, Gmode.SelectedIndexChanged, Pol.SelectedIndexChanged
        SpectrumForm.F_Start = 1
        ' Only a change in Div also clears F_Flat; all three lists raise F_Start.
        If sender.name = "Div" Then SpectrumForm.F_Flat.Checked = False
    End Sub

End Class
