''' <summary>
''' The rules the jobs rest on: the text forms of the settings and the unit steps of FreqToStr.
''' </summary>
Public Class RulesTests

    <Fact>
    Sub Text_forms_round_trip()
        ' A stop of 2.45 GHz lies above the Integer range and the start has half a hertz, so the
        ' round trip must keep both as unrounded Doubles.
        Dim fr As New Frequency With {.startFr = 1234567.5, .stopFr = 2450000000.0, .nPts = 333, .RBW = "30", .VBW = "0.1 RBW", .Attenuate = "12",
            .LNA = True, .bRaw = True, .Normalization = "Maximum", .correction = 2.5, .Offset = 46.2, .Repeat = 3, .Average = 4,
            .Unit = Frequency.Unidades.W, .maxGanancia = -5, .minGanancia = -95.5, .view = Spectrum.view.waterfall, .splitterDistance = 321}
        ' InitialFr differs from Freq here, so reading InitialFr back after the parse shows that
        ' the two are kept apart.
        fr.vMarkers(3) = New Marker With {.Tipo = MarkerType.frequency, .InitialFr = 433920000.0, .Freq = 433900000.0, .Tolerance = 2.5F, .mkrGain = -61.25, .iPto = 17}
        ' Text is compared with text, so equal strings mean that parse read back every field
        ' ToString wrote.
        Assert.Equal(fr.ToString, Frequency.parse(fr.ToString).ToString)
        Assert.Equal(fr.vMarkers(3).ToString, Marker.parse(fr.vMarkers(3).ToString).ToString)
        Assert.Equal(433920000.0, Frequency.parse(fr.ToString).vMarkers(3).InitialFr)
        ' The trace is not part of the settings' text.
        Dim fr2 As Frequency = Frequency.CopyFrom(fr)
        fr2.ptG = {New PointF(1, 2)}
        Assert.Equal(fr.ToString, fr2.ToString)

        Dim p As New Palette With {.rejilla = Color.FromArgb(1, 2, 3, 4), .graphBKGND = Color.Black}
        p.marker(5) = Color.Olive
        Assert.Equal(p.ToString, Palette.parsePalette(p.ToString).ToString)
        ' ToArgb is compared because Color equality also weighs whether a colour is named, so
        ' Olive and an ARGB colour of the same value would differ.
        Assert.Equal(Color.Olive.ToArgb, Palette.parsePalette(p.ToString).marker(5).ToArgb)
    End Sub

    <Fact>
    Sub Messages_load_when_the_program_starts_from_another_folder()
        Dim here As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = IO.Path.GetTempPath
            ' Invoking the type initializer runs Msg's shared constructor again, this time with
            ' the temporary folder as the current directory.
            GetType(Msg).TypeInitializer.Invoke(Nothing, Nothing)
            Assert.DoesNotContain("not found", Msg.GetMessage(95))
        Finally
            Environment.CurrentDirectory = here
        End Try
    End Sub

    <Fact>
    Sub FreqToStr_steps_through_the_units()
        ' en-US gives the decimal point that every expected string below uses.
        Spectrum.userCI = Globalization.CultureInfo.GetCultureInfo("en-US")
        Assert.Equal("  2.45 GHz", Dlg_Freq.FreqToStr(2450000000.0))
        Assert.Equal("433.92 MHz", Dlg_Freq.FreqToStr(433920000.0))
        Assert.Equal("  1.50 KHz", Dlg_Freq.FreqToStr(1500))
        Assert.Equal(" 12.00 Hz", Dlg_Freq.FreqToStr(12))
        Assert.Equal("  0.00", Dlg_Freq.FreqToStr(0))
        ' With False and True as the extra arguments, the expected text has four decimals and
        ' neither padding nor unit.
        Assert.Equal("2.4500", Dlg_Freq.FreqToStr(2450000000.0, False, True))
        Assert.Equal(" -1.50 MHz", Dlg_Freq.FreqToStr(-1500000.0))
    End Sub
End Class
