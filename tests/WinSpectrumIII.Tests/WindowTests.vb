''' <summary>
''' The main window and its dialogs, driven through their controls.
''' </summary>
Public Class WindowTests

    <Fact>
    Sub Window_starts_with_its_grid()
        Using w As Spectrum = OpenWindow()
            Dim bmp As Bitmap = CType(w.PictureBox0.BackgroundImage, Bitmap)
            Assert.NotNull(bmp)
            ' A horizontal grid line runs along the top of the grid.
            Assert.NotEqual(Spectrum.paleta.graphBKGND.ToArgb, bmp.GetPixel(CInt(Spectrum.grf.xLeft) + 20, CInt(Spectrum.grf.yTop)).ToArgb)
            ' The grid's left edge, xi, follows objFreq.startFr once the window has loaded.
            Assert.Equal(Spectrum.objFreq.startFr, Spectrum.grf.xi)
            ' Each readout lies in its hover area.
            For i As Integer = 0 To 5
                Dim clr As Integer = Spectrum.paleta.marker(i).ToArgb, y As Integer = CInt(w.rctMkr(i).Y) + 3
                ' These are the columns holding the marker's colour anywhere in the 14 rows from
                ' y; the first and last of them bound the drawn readout.
                Dim xs() As Integer = Enumerable.Range(0, bmp.Width).Where(Function(x) Enumerable.Range(y, 14).Any(Function(r) bmp.GetPixel(x, r).ToArgb = clr)).ToArray
                ' The readout's horizontal middle, seven rows down, must fall inside the hover
                ' rectangle; an empty xs would make First throw and fail the test.
                Assert.True(w.rctMkr(i).Contains((xs.First + xs.Last) \ 2, y + 7))
            Next
            ' Labels that read alike at two decimals are drawn again on the graph's own colour.
            Spectrum.paleta.graphBKGND = Color.LightYellow
            ' The span runs from 433.915 to 433.925 MHz, only 10 kHz wide, so across it MHz values
            ' differ only from the third decimal on.
            Spectrum.objFreq.startFr = 433915000.0
            Spectrum.objFreq.stopFr = 433925000.0
            ' BG is called directly to redraw the background with the new palette and range.
            Spectrum.BG()
            bmp = CType(w.PictureBox0.BackgroundImage, Bitmap)
            ' Five pixels in from the grid's top-left corner, the bitmap must show LightYellow,
            ' the new graph background.
            Assert.Equal(Color.LightYellow.ToArgb, bmp.GetPixel(CInt(Spectrum.grf.xLeft) + 5, CInt(Spectrum.grf.yTop) + 5).ToArgb)
        End Using
    End Sub

    <Fact>
    Sub Frequency_dialog_start_stop_and_center_span_change_the_graph()
        Using w As Spectrum = OpenWindow()
            Dim dlg As Dlg_Freq = OpenFreq(w)
            Assert.True(dlg.Visible)
            ' Opening it leaves the settings as they were.
            Assert.Equal(450, Spectrum.objFreq.nPts)
            ' A fresh Frequency passed through CopyFrom stands for the reset settings; equal text
            ' means that opening the dialog wrote nothing back.
            Assert.Equal(Spectrum.objFreq.ToString, Frequency.CopyFrom(New Frequency).ToString)
            ' The center and span asserted below show that, with these two radio buttons checked,
            ' 10 and 20 are taken as MHz.
            dlg.RbMHz.Checked = True
            dlg.RbMHz2.Checked = True
            dlg.TbStartFr.Text = "10"
            dlg.TbStopFr.Text = "20"
            ' Leaving the stop box commits both boxes: the center is (10 + 20) / 2 = 15 MHz and
            ' the span is 20 − 10 = 10 MHz.
            LoseFocus(dlg.TbStopFr)
            Assert.Equal(15000000.0, Spectrum.objFreq.Center)
            Assert.Equal(10000000.0, Spectrum.objFreq.BW)
            dlg.OK_Button.PerformClick()
            ' OK hides the dialog without disposing it, since reopening returns the same instance.
            Assert.False(dlg.Visible)
            Assert.Equal(10000000.0, Spectrum.grf.xi)
            Assert.Equal(20000000.0, Spectrum.grf.xf)

            ' Reopened, the same dialog; center and span give start and stop.
            Assert.Same(dlg, OpenFreq(w))
            ' The third and fourth MHz buttons do the same for the center and span boxes: 100 ∓ 20
            ' / 2 gives 90 and 110 MHz.
            dlg.RbMHz3.Checked = True
            dlg.RbMHz4.Checked = True
            dlg.TbCenterFreq.Text = "100"
            dlg.TbBW.Text = "20"
            LoseFocus(dlg.TbBW)
            Assert.Equal(90000000.0, Spectrum.objFreq.startFr)
            Assert.Equal(110000000.0, Spectrum.objFreq.stopFr)
            dlg.BtnApply.PerformClick()
            Assert.Equal(90000000.0, Spectrum.grf.xi)
        End Using
    End Sub

    <Fact>
    Sub Frequency_dialog_shift_levels_and_normalization()
        Using w As Spectrum = OpenWindow()
            Dim dlg As Dlg_Freq = OpenFreq(w)
            Dim start As Double = Spectrum.objFreq.startFr
            ' Shift steps count in MHz here, so each click moves the start and the grid by
            ' 2,000,000 Hz, and minus undoes plus.
            dlg.RbShiftMHz.Checked = True
            dlg.NumShift.Value = 2
            dlg.BtnShiftPlus.PerformClick()
            Assert.Equal(start + 2000000.0, Spectrum.objFreq.startFr)
            Assert.Equal(start + 2000000.0, Spectrum.grf.xi)
            dlg.BtnShiftMinus.PerformClick()
            Assert.Equal(start, Spectrum.objFreq.startFr)

            dlg.tbUp.Text = "-10.5"
            dlg.tbBottom.Text = "-90"
            ' Leaving only the top box also takes in the bottom box's -90, as yf shows.
            LoseFocus(dlg.tbUp)
            Assert.Equal(-10.5, Spectrum.objFreq.maxGanancia)
            Assert.Equal(-10.5, Spectrum.grf.yi)
            Assert.Equal(-90.0, Spectrum.grf.yf)

            ' With dB normalization the scale is expected to become 0 to -110, whatever top and
            ' bottom were set just before.
            dlg.CBoxNormalization.SelectedItem = "dB"
            Assert.Equal("dB", Spectrum.objFreq.Normalization)
            Assert.Equal(-110.0, Spectrum.grf.yf)
            Assert.Equal(0.0, Spectrum.grf.yi)
        End Using
    End Sub

    <Fact>
    Sub Frequency_dialog_refuses_bad_values_with_their_message()
        Using w As Spectrum = OpenWindow()
            Dim dlg As Dlg_Freq = OpenFreq(w)
            Dim start As Double = Spectrum.objFreq.startFr
            dlg.TbStartFr.Text = "abc"
            LoseFocus(dlg.TbStartFr)
            ' Message 22 carries the rejected text through its format placeholder, and the start
            ' stays as it was.
            Assert.Equal(String.Format(Msg.GetMessage(22), "abc"), dlg.LblMsg.Text)
            Assert.Equal(start, Spectrum.objFreq.startFr)

            dlg.RbMHz.Checked = True
            dlg.RbMHz2.Checked = True
            ' A start of 30 MHz above a stop of 20 MHz is refused with message 24.
            dlg.TbStartFr.Text = "30"
            dlg.TbStopFr.Text = "20"
            LoseFocus(dlg.TbStartFr)
            Assert.Equal(Msg.GetMessage(24), dlg.LblMsg.Text)
            Assert.Equal(start, Spectrum.objFreq.startFr)

            Dim up As Double = Spectrum.objFreq.maxGanancia, bottom As Double = Spectrum.objFreq.minGanancia
            ' A top of -100 below a bottom of -20 is refused with message 50, and neither the
            ' grid's top nor the stored bottom moves.
            dlg.tbUp.Text = "-100"
            dlg.tbBottom.Text = "-20"
            LoseFocus(dlg.tbBottom)
            Assert.Equal(Msg.GetMessage(50), dlg.LblMsg.Text)
            Assert.Equal(up, Spectrum.grf.yi)
            Assert.Equal(bottom, Spectrum.objFreq.minGanancia)
        End Using
    End Sub

    ''' <summary>
    ''' The dialog is shown modeless so the test can drive it; a filled TbFreq is taken as the sign
    ''' that its loading is done.
    ''' </summary>
    Shared Function OpenMarkers() As dlg_Markers
        Dim dlg As New dlg_Markers
        dlg.Show()
        WaitFor(Function() dlg.TbFreq.Text <> "")
        Return dlg
    End Function

    Shared Function Row(dlg As dlg_Markers, name As String, i As Integer) As Control
        ' Marker 1's controls carry the bare name and the others carry the name plus their
        ' zero-based row index; Find searches nested containers, and First throws if none matches.
        Return dlg.Controls.Find(If(i = 0, name, name & i), True).First
    End Function

    <Fact>
    Sub Markers_find_the_peak_and_draw_their_readouts()
        Using w As Spectrum = OpenWindow()
            ' 251 points over 5–30 MHz step by 100 kHz, so the -40 peak sits exactly on point 70
            ' at 12 MHz and every other point is -100.
            Spectrum.objFreq.ptG = Trace(5000000.0, 30000000.0, 251, 12000000.0, -40)
            Using dlg As dlg_Markers = OpenMarkers()
                dlg.CBoxOnOff.SelectedItem = "Peak"
                dlg.rbMHz.Checked = True
                ' A frequency that doesn't parse keeps the dialog open.
                dlg.TbFreq.Text = "abc"
                dlg.OK_Button.PerformClick()
                Assert.True(dlg.Visible)
                dlg.TbFreq.Text = "11.5"
                ' Starting from 11.5 MHz, a tolerance of 10 is expected to let the peak marker
                ' reach the 12 MHz point.
                dlg.NumTolerance.Value = 10
                dlg.OK_Button.PerformClick()
                Assert.False(dlg.Visible)
            End Using
            Dim mk As Marker = Spectrum.objFreq.vMarkers(0)
            Assert.Equal(MarkerType.peak, mk.Tipo)
            Assert.Equal(11500000.0, mk.InitialFr)
            Spectrum.BG()
            Assert.Equal(12000000.0, mk.Freq)
            Assert.Equal(-40.0, mk.mkrGain)
            ' The readout of marker 1 is drawn in its colour.
            Dim bmp As Bitmap = CType(w.PictureBox0.BackgroundImage, Bitmap)
            Dim r As RectangleF = w.rctMkr(0)
            ' Searches the width of marker 1's hover rectangle, over the 16 rows from its top, for
            ' marker 1's colour.
            Assert.Contains(Spectrum.paleta.marker(0).ToArgb, Enumerable.Range(CInt(r.Left), CInt(r.Width)).SelectMany(
                            Function(x) Enumerable.Range(CInt(r.Top), 16).Select(Function(y) bmp.GetPixel(x, y).ToArgb)))
        End Using
    End Sub

    <Fact>
    Sub Markers_take_only_points_they_reach_and_scale_levels_alike()
        Using w As Spectrum = OpenWindow()
            Spectrum.objFreq.ptG = Trace(5000000.0, 30000000.0, 251, 12000000.0, -40)
            Dim mk() As Marker = Spectrum.objFreq.vMarkers
            ' Markers 2 and 5 both read the 12 MHz point, one fixed and one by peak search, so
            ' their levels can be compared in W.
            mk(1) = New Marker With {.Tipo = MarkerType.frequency, .Freq = 12000000.0}
            ' Beyond the trace: neither is drawn nor takes a level.
            mk(2) = New Marker With {.Tipo = MarkerType.frequency, .Freq = 40000000.0}
            ' A peak search starting at 40 MHz, 10 MHz past the trace's end, likewise finds no
            ' point.
            mk(3) = New Marker With {.Tipo = MarkerType.peak, .InitialFr = 40000000.0, .Tolerance = 5}
            mk(4) = New Marker With {.Tipo = MarkerType.peak, .InitialFr = 12000000.0, .Tolerance = 5}
            Spectrum.BG()
            Assert.Equal(-40.0, mk(1).mkrGain)
            ' A marker that reaches no point keeps a level of 0.
            Assert.Equal(0.0, mk(2).mkrGain)
            Assert.Equal(0.0, mk(3).mkrGain)
            ' In W, a fixed marker reads the level as a peak marker does.
            Spectrum.objFreq.Unit = Frequency.Unidades.W
            Spectrum.BG()
            ' The -40 dBm point reads -4E10 in W for the peak marker, and the fixed marker must
            ' match it exactly.
            Assert.Equal(-40000000000.0, mk(4).mkrGain)
            Assert.Equal(mk(4).mkrGain, mk(1).mkrGain)
        End Using
    End Sub

    <Fact>
    Sub Delta_between_two_markers()
        Using w As Spectrum = OpenWindow()
            Spectrum.objFreq.ptG = Trace(5000000.0, 30000000.0, 251, 12000000.0, -40)
            Using dlg As dlg_Markers = OpenMarkers()
                dlg.CBoxOnOff.SelectedItem = "Peak"
                dlg.TbFreq.Text = "12"
                ' Row index 2 is marker 3, fixed at 20 MHz, where the trace is at -100.
                CType(Row(dlg, "CBoxOnOff", 2), ComboBox).SelectedItem = "Frequency"
                Row(dlg, "TbFreq", 2).Text = "20"
                ' Marker 3's list is Off, 1, 2, 4, ...: index 1 is marker 1.
                CType(Row(dlg, "CBoxDelta", 2), ComboBox).SelectedIndex = 1
                dlg.OK_Button.PerformClick()
            End Using
            ' The delta stores zero-based markers: 2 for marker 3 and 0 for marker 1.
            Dim d As Delta = Spectrum.objFreq.lstDelta.Single
            Assert.Equal(2, d.marker1)
            Assert.Equal(0, d.marker2)
            Spectrum.BG()
            Dim bmp As Bitmap = CType(w.PictureBox0.BackgroundImage, Bitmap)
            ' Row 18, from x 2 to 201, must contain marker 3's colour, which the delta readout is
            ' drawn in.
            Assert.Contains(Spectrum.paleta.marker(2).ToArgb, Enumerable.Range(2, 200).Select(Function(x) bmp.GetPixel(x, 18).ToArgb))
            ' The readout is marker 3 (20 MHz, -100 dBm) minus marker 1 (12 MHz, -40 dBm).
            Using drawn As New Bitmap(300, 20), expected As New Bitmap(300, 20)
                Using g As Graphics = Graphics.FromImage(drawn)
                    d.Draw(g, Point.Empty)
                End Using
                Using g As Graphics = Graphics.FromImage(expected), b As New SolidBrush(Spectrum.paleta.marker(2)), f As New Font("Arial", 10.0F)
                    ' The expected readout is 20 − 12 = 8 MHz and -100 − (-40) = -60 dB, drawn in
                    ' the same font and colour.
                    g.DrawString("Δ3-1: 8.0000 MHz   -60.00 dB", f, b, 0, 0)
                End Using
                ' Every pixel of the two 300 × 20 bitmaps must match, so any change to the text,
                ' font, colour or spacing fails here.
                Assert.True(Enumerable.Range(0, 300 * 20).All(Function(i) drawn.GetPixel(i Mod 300, i \ 300) = expected.GetPixel(i Mod 300, i \ 300)))
            End Using

            ' Reopened, the dialog shows the delta and keeps it.
            Using dlg As dlg_Markers = OpenMarkers()
                ' SelectedIndex 1 shows the stored delta again, and after OK there is still a
                ' single delta rather than a second copy.
                Assert.Equal(1, CType(Row(dlg, "CBoxDelta", 2), ComboBox).SelectedIndex)
                dlg.OK_Button.PerformClick()
            End Using
            Assert.Equal(2, Spectrum.objFreq.lstDelta.Single.marker1)
        End Using
    End Sub

    <Fact>
    Sub Mouse_shows_cursor_lines_and_opens_the_markers_over_a_readout()
        Using w As Spectrum = OpenWindow()
            ' OnMouseMove is protected, so reflection raises it as a real move over the picture
            ' would.
            Dim move As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim x As Integer = CInt(Spectrum.grf.xLeft + 100), y As Integer = CInt(Spectrum.grf.yTop + 50)
            move.Invoke(w.PictureBox0, {New MouseEventArgs(MouseButtons.None, 0, x, y, 0)})
            ' The expected label maps the pixel to Hz as x × xtg + xa and to dB as y × ytg2 + ya2,
            ' with one decimal in the user's culture.
            Assert.Equal(Dlg_Freq.FreqToStr(x * Spectrum.grf.xtg + Spectrum.grf.xa) & "   " & (y * Spectrum.grf.ytg2 + Spectrum.grf.ya2).ToString("0.0", Spectrum.userCI) & " dB", w.lblCoordenadas.Text)
            Dim bmp As New Bitmap(w.PictureBox0.Width, w.PictureBox0.Height)
            ' DrawToBitmap renders the control as it is shown; the pixel 30 rows below the pointer
            ' must be the cursor rules' colour.
            w.PictureBox0.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
            Assert.Equal(Spectrum.paleta.reglasCursor.ToArgb, bmp.GetPixel(x, y + 30).ToArgb)
            w.restauraPictureBox0()
            Assert.Equal("", w.lblCoordenadas.Text)

            Dim opened As Boolean = False
            ' The handler is set up before the move because the markers dialog opens modally over
            ' a readout and holds up the move until the timer, ticking inside its loop, presses
            ' Cancel.
            OnDialog(Of dlg_Markers)(Sub(d)
                                         opened = True
                                         d.Cancel_Button.PerformClick()
                                     End Sub)
            Dim r As RectangleF = w.rctMkr(3)
            move.Invoke(w.PictureBox0, {New MouseEventArgs(MouseButtons.None, 0, CInt(r.X + 5), CInt(r.Y + 5), 0)})
            Assert.True(opened)
        End Using
    End Sub

    <Fact>
    Sub Palette_OK_applies_and_Cancel_restores()
        Using w As Spectrum = OpenWindow()
            ' The handler is queued before the click because the palette dialog holds up
            ' BtnPalette.PerformClick until OK closes it.
            OnDialog(Of Dlg_Palette)(Sub(d)
                                         d.paleta.grafica = Color.Red
                                         d.paleta.colorFondo = Color.Yellow
                                         d.OK_Button.PerformClick()
                                     End Sub)
            w.BtnPalette.PerformClick()
            Assert.Equal(Color.Red.ToArgb, Spectrum.paleta.grafica.ToArgb)
            Assert.Equal(Color.Yellow.ToArgb, w.PictureBox0.BackColor.ToArgb)

            OnDialog(Of Dlg_Palette)(Sub(d)
                                         d.paleta.grafica = Color.Green
                                         d.BtnApply.PerformClick()
                                         ' Apply puts Green in effect while the dialog is open;
                                         ' Cancel then brings back Red, the palette from before it
                                         ' opened.
                                         Assert.Equal(Color.Green.ToArgb, Spectrum.paleta.grafica.ToArgb)
                                         d.Cancel_Button.PerformClick()
                                     End Sub)
            w.BtnPalette.PerformClick()
            Assert.Equal(Color.Red.ToArgb, Spectrum.paleta.grafica.ToArgb)
        End Using
    End Sub

    <Fact>
    Sub Stock_stores_loads_and_deletes_settings()
        Using w As Spectrum = OpenWindow()
            Dim dlg As Dlg_Freq = OpenFreq(w)
            dlg.BtnStock.PerformClick()
            ' The stock dialog stays open after the click, so it can be found among the open
            ' forms.
            Dim stock As Dlg_Stock = Application.OpenForms.OfType(Of Dlg_Stock).Single
            stock.BtnStore.PerformClick()
            Dim stored As Double = Spectrum.objFreq.startFr
            ' There is one entry, since OpenWindow reset the settings and set the stored list to
            ' Nothing.
            Assert.Equal(1, Global.WinSpectrum_III.My.MySettings.Default.Frequency.Count)

            dlg.RbShiftMHz.Checked = True
            dlg.NumShift.Value = 3
            ' Shifting by 3 MHz gives Load a change to undo.
            dlg.BtnShiftPlus.PerformClick()
            Assert.Equal(stored + 3000000.0, Spectrum.objFreq.startFr)

            stock.LstStock.SelectedIndex = 0
            stock.BtnLoad.PerformClick()
            Assert.Equal(stored, Spectrum.objFreq.startFr)
            Assert.Equal(stored, Spectrum.grf.xi)

            stock.BtnDelete.PerformClick()
            Assert.Equal(0, Global.WinSpectrum_III.My.MySettings.Default.Frequency.Count)
            Assert.Equal(0, stock.LstStock.Items.Count)
            ' The stock dialog is closed by hand because no Using block covers it.
            stock.Close()
        End Using
    End Sub

    <Fact>
    Sub Settings_are_kept_across_a_restart()
        Using w As Spectrum = OpenWindow()
            Spectrum.objFreq.startFr = 7000000.0
            Spectrum.objFreq.bRaw = True
            Spectrum.paleta.grafica = Color.Purple
            w.SplitContainer1.SplitterDistance = 300
            ' The window is closed explicitly, ahead of its disposal, and the next window expects
            ' these changes to have been kept.
            w.Close()
        End Using
        ' True skips the reset, so the window loads what the previous one left.
        Using w As Spectrum = OpenWindow(True)
            Assert.Equal(7000000.0, Spectrum.objFreq.startFr)
            Assert.True(Spectrum.objFreq.bRaw)
            Assert.Equal(Color.Purple.ToArgb, Spectrum.paleta.grafica.ToArgb)
            Assert.Equal(300, w.SplitContainer1.SplitterDistance)
            ' PaletteOriginal must still hold a default Palette's text, unchanged by Purple being
            ' set on the live palette.
            Assert.Equal(New Palette().ToString, Global.WinSpectrum_III.My.MySettings.Default.PaletteOriginal)
        End Using
    End Sub
End Class
