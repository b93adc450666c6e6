''' <summary>
''' The sweep through the whole chain: the tinySA stand-in, the registry, the kernel32 replacement,
''' Xj_Jh, RS232 and the main window's sweep button.
''' </summary>
Public Class SweepTests

    ''' <summary>
    ''' The range is set after OpenWindow has reset the stored settings and loaded the window, so
    ''' these are the values the next sweep reads from the shared objFreq.
    ''' </summary>
    Shared Function OpenRange(start As Double, [stop] As Double, n As Integer) As Spectrum
        Dim w As Spectrum = OpenWindow()
        Spectrum.objFreq.startFr = start
        Spectrum.objFreq.stopFr = [stop]
        Spectrum.objFreq.nPts = n
        Return w
    End Function

    Shared Function LevelAt(p() As PointF, f As Double) As Single
        Return p.OrderBy(Function(q) Math.Abs(q.X - f)).First.Y
    End Function

    <Fact>
    Sub Sweep_shows_the_signals_where_they_are_in_scan_and_scanraw()
        Using tiny As New StandIn("ultra", "10000000:-30", "20000000:-50"), w As Spectrum = OpenRange(5000000.0, 30000000.0, 251)
            For Each raw As Boolean In {False, True}
                Spectrum.objFreq.bRaw = raw
                Dim p() As PointF = Sweep(w)
                Assert.Equal(Spectrum.TinySA.ultra, Spectrum.tiny)
                Assert.Equal(251, p.Length)
                Assert.Equal(5000000.0F, p.First.X)
                Assert.Equal(30000000.0F, p.Last.X)
                Assert.InRange(LevelAt(p, 10000000.0), -34, -26)
                Assert.InRange(LevelAt(p, 20000000.0), -54, -46)
                Assert.InRange(LevelAt(p, 15000000.0), -130, -80)
                Assert.Equal(CDbl(p.Max(Function(q) q.Y)), Spectrum.objFreq.maximum)
                Assert.EndsWith(" s", w.LblSeconds.Text)
            Next
        End Using
    End Sub

    <Fact>
    Sub Peak_marker_lands_on_a_signal()
        Using tiny As New StandIn("basic", "20000000:-50"), w As Spectrum = OpenRange(5000000.0, 30000000.0, 251)
            With Spectrum.objFreq.vMarkers(0)
                .Tipo = MarkerType.peak
                .InitialFr = 19500000.0
                .Tolerance = 10
            End With
            Dim p() As PointF = Sweep(w)
            ' The basic kind takes at most 290 points.
            Assert.Equal(Spectrum.TinySA.basic, Spectrum.tiny)
            Spectrum.BG()
            Assert.Equal(20000000.0, Spectrum.objFreq.vMarkers(0).Freq)
            Assert.InRange(Spectrum.objFreq.vMarkers(0).mkrGain, -54, -46)
        End Using
    End Sub

    ''' <summary>
    ''' This is the 51st lowest level; with 101 points that is the median, which a peak or a few
    ''' noisy points cannot move much.
    ''' </summary>
    Shared Function Floor(w As Spectrum) As Single
        Return Sweep(w).Select(Function(q) q.Y).OrderBy(Function(y) y).ElementAt(50)
    End Function

    <Fact>
    Sub Device_settings_from_the_dialog_reach_the_device_on_Apply_and_Cancel()
        Using tiny As New StandIn("ultra"), w As Spectrum = OpenRange(5000000.0, 30000000.0, 101)
            Dim before As Single = Floor(w)
            Dim dlg As Dlg_Freq = OpenFreq(w)
            ' Spur on takes away the spur that the device shows at 24 MHz.
            dlg.ChkSpur.Checked = True
            dlg.BtnApply.PerformClick()
            Assert.InRange(LevelAt(Sweep(w), 24000000.0) - before, -10, 10)
            dlg.CB_Attenuate.SelectedItem = "30"
            dlg.BtnApply.PerformClick()
            Assert.InRange(Floor(w) - before, 25, 35)
            ' The LNA lowers the floor by 12 dB; Cancel puts back the settings the dialog opened with.
            dlg.ChkLNA.Checked = True
            dlg.BtnApply.PerformClick()
            ' 30 dB of attenuation less 12 dB for the LNA leaves the floor about 18 dB above where
            ' it started.
            Assert.InRange(Floor(w) - before, 15, 21)
            dlg.Cancel_Button.PerformClick()
            Assert.InRange(Floor(w) - before, -3, 3)
        End Using
    End Sub

    <Fact>
    Sub Sweep_slower_than_a_second_goes_on()
        Using tiny As New StandIn("ultra"), w As Spectrum = OpenWindow()
            Dim dlg As Dlg_Freq = OpenFreq(w)
            dlg.NumRepeat.Value = 5
            dlg.BtnApply.PerformClick()
            Assert.Equal(450, Sweep(w, 2).Length)
            Assert.InRange(Double.Parse(w.LblSeconds.Text.Split(" "c)(0), Spectrum.us), 1.0, 2.0)
        End Using
    End Sub

    <Fact>
    Sub Points_box_sets_the_points_of_a_sweep()
        Using tiny As New StandIn("ultra"), w As Spectrum = OpenWindow()
            Dim dlg As Dlg_Freq = OpenFreq(w)
            dlg.NumUpDwnPoints.Value = 100
            dlg.BtnApply.PerformClick()
            Assert.Equal(100, Sweep(w).Length)
        End Using
    End Sub

    <Fact>
    Sub No_device_gives_the_message()
        Using w As Spectrum = OpenWindow()
            Sweep(w)
            Assert.Equal(Msg.GetMessage(97), w.LblSeconds.Text)
            Assert.True(WaitFor(Function() w.BtnScan.Text = Msg.GetMessage(95)))
            Assert.Empty(Spectrum.objFreq.ptG)
            ' A device that goes away during the sweep
            Using tiny As New StandIn("ultra")
                w.BtnScan.PerformClick()
                Assert.True(WaitFor(Function() Spectrum.objFreq.ptG.Length > 0))
            End Using
            Assert.True(WaitFor(Function() w.LblSeconds.Text = Msg.GetMessage(97), 3))
            Assert.True(WaitFor(Function() w.BtnScan.Text = Msg.GetMessage(95)))
        End Using
    End Sub

    <Fact>
    Sub Raw_levels_take_offset_and_correction_and_traces_are_averaged()
        Using tiny As New StandIn("ultra", "10000000:-30"), w As Spectrum = OpenRange(5000000.0, 30000000.0, 251)
            Spectrum.objFreq.bRaw = True
            Spectrum.objFreq.Offset = 10
            Spectrum.objFreq.correction = 4
            Assert.InRange(LevelAt(Sweep(w), 10000000.0), -40, -32)
        End Using
        Using w As Spectrum = OpenWindow()
            Dim a() As PointF = {New PointF(1, -10), New PointF(2, -20)}
            Dim b() As PointF = {New PointF(1, -30), New PointF(2, -40)}
            w.SetTrace(a, 2)
            w.SetTrace(b, 2)
            ' Average 2 over a and b gives (-10 + -30) / 2 = -20 and (-20 + -40) / 2 = -30, which
            ' also become the maximum and minimum.
            Assert.Equal({-20.0F, -30.0F}, Spectrum.objFreq.ptG.Select(Function(q) q.Y))
            Assert.Equal(-30.0, Spectrum.objFreq.minimum)
            Assert.Equal(-20.0, Spectrum.objFreq.maximum)
            ' Average 0 or 1 shows each sweep as it comes.
            w.SetTrace(a, 0)
            Assert.Equal({-10.0F, -20.0F}, Spectrum.objFreq.ptG.Select(Function(q) q.Y))
        End Using
    End Sub
End Class
