Imports System.Globalization

''' <summary>
''' One marker of a trace. Tolerance is the peak search window in percent of InitialFr.
''' </summary>
Public Class Marker
    Public Tipo As MarkerType = MarkerType.off
    Public InitialFr As Double = 0
    Public Freq As Double = 0
    Public Tolerance As Single = 5
    Public mkrGain As Double = 0
    Public iPto As Integer = 0

    ''' <summary>
    ''' Fields separated by ";", numbers in the invariant culture: Tipo;InitialFr;Freq;Tolerance;mkrGain;iPto.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format(CultureInfo.InvariantCulture, "{0};{1:R};{2:R};{3:R};{4:R};{5}", CInt(Tipo), InitialFr, Freq, Tolerance, mkrGain, iPto)
    End Function

    Public Shared Function parse(s As String) As Marker
        Dim v() As String = s.Split(";"c)
        Dim mk As New Marker
        mk.Tipo = CType(Integer.Parse(v(0), CultureInfo.InvariantCulture), MarkerType)
        mk.InitialFr = Double.Parse(v(1), CultureInfo.InvariantCulture)
        mk.Freq = Double.Parse(v(2), CultureInfo.InvariantCulture)
        mk.Tolerance = Single.Parse(v(3), CultureInfo.InvariantCulture)
        mk.mkrGain = Double.Parse(v(4), CultureInfo.InvariantCulture)
        mk.iPto = Integer.Parse(v(5), CultureInfo.InvariantCulture)
        Return mk
    End Function
End Class
