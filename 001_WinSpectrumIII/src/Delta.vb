''' <summary>
''' The difference between two markers, given by their indexes in objFreq.vMarkers.
''' </summary>
Public Class Delta
    Public marker1 As Integer
    Public marker2 As Integer

    Dim fnt As New Font("Arial", 10.0F, FontStyle.Regular, GraphicsUnit.Point)

    Public Sub New(marker1 As Integer, marker2 As Integer)
        Me.marker1 = marker1
        Me.marker2 = marker2
    End Sub

    ''' <summary>
    ''' Writes marker1 (the row's own marker) minus marker2, in frequency and level, at pt in
    ''' marker1's colour. Each delta of the list takes its own line below pt.
    ''' </summary>
    Public Sub Draw(gr As Graphics, pt As Point)
        Dim mk1 As Marker = WinSpectrum_III.objFreq.vMarkers(marker1)
        Dim mk2 As Marker = WinSpectrum_III.objFreq.vMarkers(marker2)
        Dim s As String = String.Format("Δ{0}-{1}: {2}   {3} dB", marker1 + 1, marker2 + 1,
                                        Dlg_Freq.FreqToStr(mk1.Freq - mk2.Freq, True, True),
                                        Dlg_Freq.FreqToStr(mk1.mkrGain - mk2.mkrGain, False, False).Trim)
        Using b As New SolidBrush(WinSpectrum_III.paleta.marker(marker1 Mod WinSpectrum_III.vMkrLen))
            gr.DrawString(s, fnt, b, pt.X, pt.Y + 16 * WinSpectrum_III.objFreq.lstDelta.IndexOf(Me))
        End Using
    End Sub
End Class
