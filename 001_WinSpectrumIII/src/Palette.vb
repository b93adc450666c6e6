Imports System.Globalization

''' <summary>
''' The colours of the main window and its graph. A new Palette holds the default colours.
''' </summary>
Public Class Palette
    Public rejilla As Color = Color.LightGray
    Public grafica As Color = Color.Blue
    Public marker() As Color = {Color.Red, Color.Green, Color.DarkOrange, Color.Magenta, Color.DarkCyan, Color.Brown}
    Public reglasCursor As Color = Color.Gray
    Public colorFondo As Color = Color.WhiteSmoke
    Public graphLabels As Color = Color.Black
    Public graphBKGND As Color = Color.White

    ''' <summary>
    ''' The ARGB values separated by ";": rejilla, grafica, marker(0) to marker(5), reglasCursor,
    ''' colorFondo, graphLabels, graphBKGND.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim lst As New List(Of Color) From {rejilla, grafica}
        lst.AddRange(marker)
        lst.AddRange({reglasCursor, colorFondo, graphLabels, graphBKGND})
        Return String.Join(";", lst.Select(Function(c) c.ToArgb.ToString(CultureInfo.InvariantCulture)))
    End Function

    Public Shared Function parsePalette(s As String) As Palette
        Dim v() As Color = s.Split(";"c).Select(Function(t) Color.FromArgb(Integer.Parse(t, CultureInfo.InvariantCulture))).ToArray
        Dim p As New Palette
        p.rejilla = v(0)
        p.grafica = v(1)
        Array.Copy(v, 2, p.marker, 0, p.marker.Length)
        p.reglasCursor = v(8)
        p.colorFondo = v(9)
        p.graphLabels = v(10)
        p.graphBKGND = v(11)
        Return p
    End Function
End Class
