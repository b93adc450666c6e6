Imports System.Globalization

''' <summary>
''' The sweep settings and the last trace. ptG holds the trace: X in Hz, Y the level.
''' </summary>
Public Class Frequency
    ''' <summary>
    ''' The order follows CB_Unit's items: dBm, dBmV, dBµV, W.
    ''' </summary>
    Public Enum Unidades
        dBm = 0
        dBmV = 1
        dBuV = 2
        W = 3
    End Enum

    Public startFr As Double = 5000000
    Public stopFr As Double = 30000000
    Public Center As Double = 17500000
    Public BW As Double = 25000000
    Public nPts As Integer = 450
    Public RBW As String = "auto"
    Public VBW As String = "auto"
    Public Attenuate As String = "auto"
    Public LNA As Boolean = False
    Public bSpur As Boolean = False
    Public bRaw As Boolean = False
    ' Dlg_Freq's hidden "Custom #of Samples" box is checked, so points follow its Points box.
    Public bSamplesCustom As Boolean = True
    Public Normalization As String = "none"
    Public correction As Double = 0
    Public Offset As Double = 0
    Public Repeat As Integer = 1
    Public Average As Integer = 0
    Public Unit As Unidades = Unidades.dBm
    Public maxGanancia As Double = 0
    Public minGanancia As Double = -120
    Public view As WinSpectrum_III.view = WinSpectrum_III.view.normal
    Public splitterDistance As Integer = 0

    ' Lowest and highest level of the last trace
    Public minimum As Double = 0
    Public maximum As Double = 0
    Public ptG As PointF() = {}
    Public vMarkers As Marker() = Enumerable.Range(0, WinSpectrum_III.vMkrLen).Select(Function(i) New Marker).ToArray
    Public lstDelta As New List(Of Delta)

    ''' <summary>
    ''' The settings and markers, not the trace, separated by "|" in the order of the fields above,
    ''' the markers last; numbers in the invariant culture.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim v As New List(Of Object) From {startFr, stopFr, Center, BW, nPts, RBW, VBW, Attenuate, LNA, bSpur, bRaw, bSamplesCustom,
            Normalization, correction, Offset, Repeat, Average, CInt(Unit), maxGanancia, minGanancia, CInt(view), splitterDistance}
        v.AddRange(vMarkers)
        Return String.Join("|", v.Select(Function(o) Convert.ToString(o, CultureInfo.InvariantCulture)))
    End Function

    Public Shared Function parse(s As String) As Frequency
        Dim v() As String = s.Split("|"c)
        Dim ci As CultureInfo = CultureInfo.InvariantCulture
        Dim fr As New Frequency With {
            .startFr = Double.Parse(v(0), ci), .stopFr = Double.Parse(v(1), ci), .Center = Double.Parse(v(2), ci), .BW = Double.Parse(v(3), ci),
            .nPts = Integer.Parse(v(4), ci), .RBW = v(5), .VBW = v(6), .Attenuate = v(7), .LNA = Boolean.Parse(v(8)), .bSpur = Boolean.Parse(v(9)),
            .bRaw = Boolean.Parse(v(10)), .bSamplesCustom = Boolean.Parse(v(11)), .Normalization = v(12), .correction = Double.Parse(v(13), ci),
            .Offset = Double.Parse(v(14), ci), .Repeat = Integer.Parse(v(15), ci), .Average = Integer.Parse(v(16), ci),
            .Unit = CType(Integer.Parse(v(17), ci), Unidades), .maxGanancia = Double.Parse(v(18), ci), .minGanancia = Double.Parse(v(19), ci),
            .view = CType(Integer.Parse(v(20), ci), WinSpectrum_III.view), .splitterDistance = Integer.Parse(v(21), ci)}
        For i As Integer = 0 To Math.Min(fr.vMarkers.Length, v.Length - 22) - 1
            fr.vMarkers(i) = Marker.parse(v(22 + i))
        Next
        Return fr
    End Function

    ''' <summary>
    ''' A copy of the settings and markers, with the trace, its minimum and maximum and the deltas.
    ''' </summary>
    Public Shared Function CopyFrom(fr As Frequency) As Frequency
        Dim f As Frequency = parse(fr.ToString)
        f.ptG = CType(fr.ptG.Clone, PointF())
        f.minimum = fr.minimum
        f.maximum = fr.maximum
        f.lstDelta = New List(Of Delta)(fr.lstDelta)
        Return f
    End Function
End Class
