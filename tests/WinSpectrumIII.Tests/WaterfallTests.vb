Imports System.Reflection

''' <summary>
''' The waterfall below the graph, fed by the sweeps, and the waterfall view.
''' </summary>
Public Class WaterfallTests

    ''' <summary>
    ''' The row that a trace gives: each point's colour at its column, as SpectrumVB maps levels.
    ''' </summary>
    Shared Function RowOf(p() As PointF, width As Integer) As Dictionary(Of Integer, Integer)
        Dim map As MethodInfo = GetType(SpectrumVB).GetMethod("Map_dBmToColor", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim row As New Dictionary(Of Integer, Integer)
        For Each q As PointF In p
            Dim x As Integer = CInt((q.X - p(0).X) / (p.Last.X - p(0).X) * width)
            If x < width AndAlso Not row.ContainsKey(x) Then row(x) = CType(map.Invoke(Spectrum.waterfall, {q.Y}), Color).ToArgb
        Next
        Return row
    End Function

    Shared Function Shows(img As Bitmap, row As Dictionary(Of Integer, Integer), y As Integer) As Boolean
        Return row.All(Function(kv) img.GetPixel(kv.Key, y).ToArgb = kv.Value)
    End Function

    <Fact>
    Sub Sweeps_scroll_down_the_waterfall_in_the_colours_of_their_levels()
        Using tiny As New StandIn("ultra", "10000000:-30"), w As Spectrum = SweepTests.OpenRange(5000000.0, 30000000.0, 101)
            Dim first() As PointF = Sweep(w, 2)
            Spectrum.objFreq.stopFr = 55000000.0
            Dim newest() As PointF = Sweep(w)
            Dim img As Bitmap = Spectrum.waterfall.MiControl1Image
            Assert.Same(img, w.MiControl1.Image)
            Assert.Equal(w.MiControl1.Height, img.Height)
            ' The newest sweep on top, the older ones below it.
            Assert.True(Shows(img, RowOf(newest, img.Width), 0))
            Assert.Contains(True, {1, 2, 3}.Select(Function(y) Shows(img, RowOf(first, img.Width), y)))
            Dim hot As Integer = RowOf(newest, img.Width).OrderBy(Function(kv) Math.Abs(kv.Key - img.Width \ 10)).First.Value
            Assert.NotEqual(RowOf(newest, img.Width).First.Value, hot)
            ' The signal's line lies under its place on the graph's frequency axis.
            Dim x As Integer = CInt((10000000.0 - Spectrum.grf.xa) / Spectrum.grf.xtg) - w.MiControl1.Left
            Assert.Contains(hot, Enumerable.Range(x - 2, 5).Select(Function(c) img.GetPixel(c, 0).ToArgb))

            ' The waterfall view: the waterfall alone, under the title strip.
            w.BtnView.PerformClick()
            Assert.True(w.SplitContainer1.Panel1Collapsed)
            Assert.Equal(Msg.GetMessage(99), w.BtnView.Text)
            newest = Sweep(w)
            img = Spectrum.waterfall.MiControl1Image
            Assert.Equal(w.MiControl1.Height, img.Height)
            Assert.Equal(Color.White.ToArgb, img.GetPixel(3, 3).ToArgb)
            Assert.True(Shows(img, RowOf(newest, img.Width), CInt(Spectrum.grf.yTop) - 3))
            ' As wide as the grid that its title strip is drawn from
            Assert.Equal(CInt(Spectrum.grf.xRight - Spectrum.grf.xLeft), img.Width)
            w.BtnView.PerformClick()
            Assert.False(w.SplitContainer1.Panel1Collapsed)
        End Using
    End Sub

    <Fact>
    Sub Each_trace_is_one_row_and_missing_points_take_the_level_before_them()
        Using w As Spectrum = OpenWindow()
            Spectrum.objFreq.startFr = 5000000.0
            Spectrum.objFreq.stopFr = 30000000.0
            Dim t()() As PointF = {10000000.0, 15000000.0, 17500000.0}.Select(Function(f) Trace(5000000.0, 30000000.0, 101, f, -30)).ToArray
            ' Points 51 to 54 of the last trace, after its peak at point 50, are missing.
            For i As Integer = 51 To 54
                t(2)(i) = New PointF(0, -100)
            Next
            For Each p() As PointF In t
                Spectrum.objFreq.ptG = p
                w.ShowWaterfall()
            Next
            Dim img As Bitmap = Spectrum.waterfall.MiControl1Image
            Assert.True(Shows(img, RowOf(t(1), img.Width), 1))
            Assert.True(Shows(img, RowOf(t(0), img.Width), 2))
            Assert.False(Shows(img, RowOf(t(0), img.Width), 3))
            Dim peak As Integer = img.GetPixel(CInt(img.Width * 0.5), 0).ToArgb
            Assert.NotEqual(img.GetPixel(0, 0).ToArgb, peak)
            Assert.Equal(peak, img.GetPixel(CInt(img.Width * 0.5) + 3, 0).ToArgb)
        End Using
    End Sub
End Class
