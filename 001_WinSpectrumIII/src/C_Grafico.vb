Public Class C_Grafico

  Public Enum MODEO_GR
    OSCILOSCOPIO = 0
  End Enum

  Public Enum tipo1
    todo = 0
    puntasMarkers = 1
    textosMarkers = 2
  End Enum
  ' Membres con alcance de módulo 
  Dim wd As WinSpectrum_III
  Dim h, w As Integer
  Public xi, xf, yi, yf, xAxis, yAxis As Double
  Public fn, f2, f3 As String
  Public yAuto As Double
  Public xLeft, xRight, xCenter, yTop, yBottom, yCenter As Double
  Public x1, y1, x2, y2, xtg, xa, ytg, ya, xDiv, yDiv, nCnt As Double
  Dim repeat As Integer
  Dim yMin, yMax As Double
  Public ya2, ytg2 As Double
  Dim fnt As New Drawing.Font("Arial", 10.0F, Drawing.FontStyle.Regular, GraphicsUnit.Point)
  Dim fnt2 As New Drawing.Font("Arial", 10.0F, Drawing.FontStyle.Bold, GraphicsUnit.Point)
  Public bmp2 As Bitmap = Nothing
  Public grOld As Graphics = Nothing
  Public bmp As Bitmap
  Dim YVectorFn(2)() As Point
  Public nID As Integer
  Dim sender1 As CSender = Nothing
  Dim tipo As Integer = 1
  Public points() As PointF = {}
  Public rct As RectangleF
  Public bShiftMarkersLabels As Boolean = False
  Public shiftMarkersLabels As Integer = 0 ' se añancará horizontal a la rejilla para poder pelcat los markers1 y 2
  Private yBottomAdd As Integer = 20

  Public Sub New(ByVal wd As WinSpectrum_III)
    Me.wd = wd

  End Sub

  Public Sub SetParameters(ByVal redondeo As Boolean, ByVal xi As Double, ByVal xf As Double, ByVal yi As Double, ByVal yf As Double, ByVal yAuto As Double, ByVal xAxis As Double, ByVal yAxis As Double, ByVal tipo As Integer)

    Me.xi = xi
    Me.xf = xf
    Me.yi = yi
    Me.yf = yf
    Me.yAuto = yAuto
    Me.xAxis = xAxis
    Me.yAxis = yAxis
    Me.tipo = tipo
    ' Hay que realizar las operaciones para poder luego hcer las conversiones con Px2Func2 y Py2Func2
    sender1 = New CSender(Me.nID, redondeo)
    ' This empties the first two arrays; the third is left as it was.
    ReDim YVectorFn(0)(-1)
    ReDim YVectorFn(1)(-1)

    ' Before the first GetBackground call, w and h are 0, so this layout is provisional;
    ' GetBackground recomputes it with the real size.
    Inicio()

  End Sub

  ''' <summary>
  ''' A fixed en-US culture makes labels use "." as the decimal mark on any machine.
  ''' </summary>
  Friend Shared us As New System.Globalization.CultureInfo("en-US")

  Public Function GetBackground(ByVal w As Integer, ByVal h As Integer, _
                                ByVal repintarTodo As Boolean, ByVal fr As Frequency, _
                                Optional ByVal drawMarkers As Boolean = True) As Bitmap

    ' Static locals keep the last size per instance, and a size change forces the full repaint
    ' path.
    Static lastW As Integer = 0
    Static lastH As Integer = 0

    Try

      ' A zero or negative size, or a zero axis factor, returns Nothing before any bitmap is made.
      ' xAxis and yAxis are also divisors in Inicio.
      If h * w <= 0 OrElse (xAxis * yAxis = 0) Then
        Return Nothing
      End If

      Me.h = h
      Me.w = w
      ' Graphics object on which to draw
      Dim gr As Graphics = Nothing
      If repintarTodo OrElse (lastH <> h) OrElse (lastW <> w) Then
        ' CInt rounds the axis factors to whole numbers, with halves going to even, so a factor of
        ' 0.5 or less gives a zero-width or zero-height bitmap. The constructor then throws, the
        ' error is logged and Nothing is returned.
        bmp = New Bitmap(w * CInt(xAxis), h * CInt(yAxis), Imaging.PixelFormat.Format32bppRgb)

        gr = Graphics.FromImage(bmp)
        gr.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality

        gr.Clear(WinSpectrum_III.paleta.graphBKGND)


        ' This must follow the assignments to Me.w and Me.h, since the layout depends on them.
        Inicio()

        ' Draw the axes and gridlines.
        DrawGridLines(gr)

        If drawMarkers Then
          DrawAll_Tipo_1_Markers(gr, C_Grafico.tipo1.todo, New Frequency() {fr})
        End If

        If grOld IsNot Nothing Then grOld.Dispose()
        grOld = gr

        lastH = h
        lastW = w
      Else

        ' This path draws with grOld, the Graphics of the last full repaint, and returns whatever
        ' bmp2 holds.
        bmp = bmp2
        gr = grOld

        ' Draw the axes and gridlines.
        Inicio()

        If drawMarkers Then
          DrawAll_Tipo_1_Markers(gr, C_Grafico.tipo1.textosMarkers, New Frequency() {fr})

        End If

        DrawGridLines(gr)

      End If

      Return bmp

    Catch ex As Exception
      Form_Log.logfile(ex, "")
    End Try


  End Function

  Public Function Inicio() As Boolean
    Try

      Me.tipo = 0

      yMin = Double.MaxValue
      yMax = Double.MinValue
      If yAuto > 1 Then yAuto = 1
      repeat = CInt(yAuto)

      ' Compute layout parameters.

      xLeft = 150
      xRight = w - 40
      yTop = 40
      ' This reserves space under the grid for the frequency and marker readouts. Example: h 600
      ' and yAxis 1 give 600 - 30 - 35 - 20 = 515.
      yBottom = Math.Floor(h * yAxis) - h / 20 - 35 - yBottomAdd
      yCenter = (yBottom + yTop) / 2

      If Me.tipo = 0 Then

        x1 = xLeft
        y1 = Me.xi
        x2 = xRight
        y2 = Me.xf
        ' The frequency at pixel X is X * xtg + xa. Example: xLeft 150, xRight 760, xi 1e6 and xf
        ' 2e6 give xtg of about 1639.3 Hz per pixel and xa of about 754098, so X 150 maps to 1e6.
        xtg = (y2 - y1) / (x2 - x1)
        xa = (x1 * y2 - x2 * y1) / (x1 - x2)

        ' Only the last assignments count: x1 = yBottom, y1 = yf, x2 = yTop, y2 = yi. The marker
        ' code reads y2 as the level drawn at yTop, so y2 must stay equal to yi.
        x1 = Me.yf
        y1 = yTop
        x2 = Me.yi
        y2 = yBottom

        x2 = yTop
        y1 = Me.yf

        x1 = yBottom
        y2 = Me.yi

        ' The level at pixel row Y is Y * ytg2 + ya2, which gives yi at yTop and yf at yBottom.
        ' Example: yTop 40, yBottom 515, yi 0 and yf -100 give ytg2 of about -0.2105 per pixel, so
        ' row 277.5 reads -50.
        ytg2 = (Me.yf - Me.yi) / (yBottom - yTop)
        ytg = (yTop - yBottom) / (Me.yf - Me.yi)
        ya2 = Me.yi - yTop * (Me.yf - Me.yi) / (yBottom - yTop)
        ya = yTop - Me.yi * (Me.yf - Me.yi) / (yBottom - yTop)

        ' There are ten divisions per axis factor, and yDiv is negative because rows grow
        ' downward. With xAxis 1 and a 610 px wide grid, each column is 61 px.
        xDiv = (xRight - xLeft) / (xAxis * 10)
        yDiv = (yTop - yBottom) / (yAxis * 10)

      Else
        xLeft = Math.Round(w / 15)
        xRight = Math.Round(w - w / 10) * xAxis    ' ( w - 80) * 1.3
        xCenter = (xRight + xLeft) / 2
        xLeft += 20
        yTop = 40
        yBottom = Math.Floor(h * yAxis) - h / 10
        yCenter = (yBottom + yTop) / 2

        ' Escala del eje horizontal ('Frecuencia')
        x1 = xLeft
        y1 = Me.xi
        x2 = xRight
        y2 = Me.xf
        xtg = (y2 - y1) / (x2 - x1)
        xa = (x1 * y2 - x2 * y1) / (x1 - x2)

        ' Eje Vertical ( gain dB m)

        x1 = Me.yf
        y1 = yTop

        x2 = Me.yi
        y2 = yBottom

        ytg = (y2 - y1) / (x2 - x1)
        ya = (x1 * y2 - x2 * y1) / (x1 - x2)

        x1 = yTop
        y1 = Me.yf
        x2 = yBottom
        y2 = Me.yi

        ytg2 = (y2 - y1) / (x2 - x1)
        ya2 = (x1 * y2 - x2 * y1) / (x1 - x2)

        xDiv = (xRight - xLeft) / (xAxis * 10)
        yDiv = (yTop - yBottom) / (yAxis * 10)

      End If

      rct = New RectangleF(New PointF(CSng(xLeft), CSng(yTop)), New SizeF(CSng(xRight - xLeft), CSng(yBottom - yTop)))

      Return True

    Catch ex As Exception
      Form_Log.logfile(ex, "")

      Return False
    End Try

  End Function

  Private Function DrawAll(ByRef gr As Graphics) As Boolean
    Dim Loop1 As Integer

    Dim bFlagX As Boolean
    If Math.Abs(yDiv) > 0.001 Then
      bFlagX = True
    Else
      bFlagX = False
    End If

    Dim pn As New Pen(WinSpectrum_III.paleta.rejilla)
    Dim YCoord, X_Coor As Double

    YCoord = yTop - 2
    ' Draw the horizontal gridlines.

    Try

      Dim nRows As Double = 0
      YCoord = yTop
      Dim valorY As Double
      Dim valorYOld As Double = 0
      Do
        valorY = YCoord * ytg2 + ya2

        ' Si f(x) = cte solo se pintará la pajin


        If Math.Abs(valorY - 10 * (Math.Floor(valorY / 10))) < 0.01 Then

          If Math.Abs(valorYOld) > 0.05 Then
            valorY = Math.Round(valorY, 2)
          End If
          If (Math.Abs(Math.Abs(yMax) - Math.Abs(yMin)) >= 2) Then
            valorY = Math.Round(valorY, 2)
          End If

          gr.DrawLine(pn, CSng(xLeft), CSng(YCoord), CSng(xRight), CSng(YCoord))

          Dim sf As New StringFormat
          sf.Alignment = StringAlignment.Near
          ' Justificar el texto a la izda
          Dim valor As String
          valor = String.Format(us, "{0:##0}", Math.Round(valorY))
          Dim s2 As SizeF = gr.MeasureString(valor, fnt)


          Dim rctS As New RectangleF(0, CSng(YCoord), CSng(s2.Width + 20), s2.Height)

          gr.DrawString(valor, fnt, Brushes.Black, CSng(xLeft - s2.Width), (CSng(YCoord) - s2.Height / 2))

          nRows += 1.0!


          YCoord += 1
          ' Volver a presentación de 2 decimales
        Else
        End If
        YCoord += 0.0005

        valorYOld = valorY

      Loop While (yBottom + 1 >= Math.Round(YCoord))

      gr.DrawString("dB", fnt, Brushes.Black, xLeft - 6 - 15, yBottom + 13)

      ' Draw the vertical gridlines.
      ' A partir de aquí se inicia el dibujo del eje horizontal (frecuencia)
      If Math.Abs(xDiv) > 0.001 Then
        bFlagX = True
      Else
        bFlagX = False
      End If

      X_Coor = xLeft
      Loop1 = 0
      valorYOld = 0
      Do

        valorY = X_Coor * xtg + xa

        If Math.Abs(valorYOld) > 0.05 Then
          valorY = Math.Round(valorY, 2)
        End If

        gr.DrawLine(pn, CSng(X_Coor), CSng(yTop), CSng(X_Coor), CSng(yBottom))

        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        Loop1 += 1

        Dim valor As String
        valor = String.Format(us, "{0:n}", valorY)


        ' Saltar de 1000 a 1000 y enseñar en el rotulo un K a 3 decimales
        If valorY >= (1000000000) Then
          valor = String.Format(us, "{0:###.00}", valorY / 1000000000)
          If w < 550 Then
            valor = Replace(valor, ".", "G" & vbCrLf)
          Else
            valor = Replace(valor, ".", "G")
          End If

        ElseIf valorY >= (1000000) Then
          valor = String.Format(us, "{0:###.00}", valorY / 1000000)
          If w < 550 Then
            valor = Replace(valor, ".", "M" & vbCrLf)
          Else
            valor = Replace(valor, ".", "M")
          End If

        ElseIf valorY >= 1000 Then
          valor = String.Format(us, "{0:###.00}", valorY / 1000)
          ' KHz
          If w < 550 Then


            valor = Replace(valor, ".", "K" & vbCrLf)
          Else
            valor = Replace(valor, ".", "K")
          End If

        Else
          valor = String.Format(us, "{0:###.00}", valorY / 1)
          If w < 550 Then
            valor = Replace(valor, ".", "Hz" & vbCrLf)
          Else
            valor = Replace(valor, ".", "Hz")
          End If

        End If

        Dim s2 As SizeF = gr.MeasureString(valor, fnt)
        s2.Width = s2.Width * 100 / 75
        Dim rctS As New Rectangle(CInt(X_Coor - s2.Width / 2), CInt(yTop - 20), CInt(s2.Width), CInt(s2.Height))

        If w < 550 Then
          rctS = New Rectangle(CInt(X_Coor - s2.Width / 2), CInt(yTop - 35), CInt(s2.Width), CInt(s2.Height))
        End If


        gr.DrawString(valor, fnt, Brushes.Black, rctS, sf)

        X_Coor = xDiv * Loop1 + xLeft

        valorYOld = valorY
      Loop While (Math.Round(X_Coor) <= xRight)
      Dim nCharsX As Integer = 85
      gr.DrawString("Freq.", fnt, Brushes.Black, CSng(xRight + 5), yTop - nCharsX)

      Dim sep As Integer = 85
      gr.DrawLine(Pens.Red, CSng(xLeft + sep), CSng(yBottom + 5), CSng(xLeft + sep + 45), CSng(yBottom + 5))
      gr.DrawString("|G|", fnt, Brushes.Black, CSng(xLeft + sep + 15), CSng(yBottom + 10))

      gr.DrawLine(Pens.Green, CSng(xLeft + sep + 60), CSng(yBottom + 5), CSng(xLeft + sep + 60 + 45), CSng(yBottom + 5))
      gr.DrawString("Ret. loss", fnt, Brushes.Black, CSng(xLeft + sep + 60 + 10), CSng(yBottom + 10))

      Return True
    Catch ex As Exception
      Form_Log.logfile(ex, "")
      Return False
    End Try

  End Function

  Public Sub DrawGridLines(ByRef gr As Graphics, Optional ByVal bSoloLosTítulos As Boolean = False)

    Dim YCoord, X_Coor As Double

    Try

      Dim pn As New Pen(WinSpectrum_III.paleta.rejilla)
      Dim bFlagX As Boolean = False

      Dim main As Integer = 1


      Do

        YCoord = yTop
        Dim nRows As Double = 0
        Dim valorY, valorYOld As Double
        valorYOld = Double.NaN

        ' Draw the horizontal gridlines.

        If Not (bSoloLosTítulos) Then
          Do

            valorY = YCoord * ytg2 + ya2

            gr.DrawLine(pn, CInt(xLeft), CInt(YCoord), CInt(xRight), CInt(YCoord))

            Dim s3 As String = String.Format(us, "{0:#,##0.0}", valorY)
            ' A leading space keeps non-negative labels aligned with negative ones.
            If valorY >= 0 Then s3 = " " & s3
            Dim s2 As SizeF = gr.MeasureString(s3, fnt)

            Dim b2 As New SolidBrush(WinSpectrum_III.paleta.graphLabels)

            gr.DrawString(s3, fnt, b2, CInt(xLeft + 1 - s2.Width), CInt(YCoord - 6))

            nRows += 1
            ' Rows are computed from the count rather than accumulated, so rounding does not
            ' drift. yDiv is negative, so each step moves down, and the +1 in the loop test lets
            ' the row at yBottom be drawn. With yDiv -47.5 the rows fall at 40, 87.5, 135 and so
            ' on.
            YCoord = -yDiv * nRows + yTop

            valorYOld = valorY

          Loop While (yBottom + 1 >= Math.Round(YCoord))

        End If

        ' Draw the vertical gridlines.
        ' A partir de aquí se inicia el dibujo del eje horizontal (frecuencia)

        X_Coor = xLeft
        Dim nColumns As Double = 0
        Dim valorX, valorXOld As Double
        valorXOld = Double.NaN
        Dim valorXOldString As String = ""

        Dim xOldTextEnd As Single = -100

        Do

          valorX = X_Coor * xtg + xa
          If Math.Abs(valorYOld) > 0.05 Then
            valorX = Math.Round(valorX, 2)
          End If


          gr.DrawLine(pn, CSng(X_Coor), CSng(yTop), CSng(X_Coor), CSng(yBottom))

          Dim s3 As String = FormatLabel(valorX, valorXOldString, bFlagX)


          If bFlagX AndAlso nRows = 0 Then Exit Do

          Dim s2 As SizeF = gr.MeasureString(s3, fnt)

          ' Si el texgto que se va a escribir en el rotulo del eje de frecuencias, entra en la casilla
          ' de éste, de forma que no se solape con el anterior, se escirbe siempre uno si y uno no
          s2.Width = s2.Width * 100 / 75

          Dim rctS As Rectangle
          ' Alternate columns sit at two heights so that neighbouring labels do not overlap. After
          ' the 15 px lift below, they sit at yTop - 35 and yTop - 18.
          If (nColumns Mod 2) = 0 Then
            rctS = New Rectangle(CInt(X_Coor - s2.Width / 2), CInt(yTop - 20), CInt(s2.Width), CInt(s2.Height))
          Else
            rctS = New Rectangle(CInt(X_Coor - s2.Width / 2), CInt(yTop - 3), CInt(s2.Width), CInt(s2.Height))
          End If

          Dim b2 As SolidBrush

          Dim bOvl As Boolean = True

          ' Elevar los labels
          rctS.Y -= 15
          b2 = New SolidBrush(WinSpectrum_III.paleta.graphLabels)
          gr.DrawString(s3, fnt, b2, rctS, New StringFormat() With {.Alignment = StringAlignment.Center})

          xOldTextEnd = rctS.Right

          nColumns += 1
          X_Coor = xDiv * nColumns + xLeft
          valorXOld = valorX
        Loop While (Math.Round(X_Coor) <= xRight)


        ' Rótulos arriba de la rejilla
        If Not (bSoloLosTítulos) Then

          Dim b2 As New SolidBrush(Color.Red)


          ' The literal 0 passes through a temporary, so only bFlagX picks the decimals here, and
          ' these calls cannot set it.
          Dim sFStart As String = FormatLabel(WinSpectrum_III.objFreq.startFr, 0, bFlagX)
          Dim sFStop As String = FormatLabel(WinSpectrum_III.objFreq.stopFr, 0, bFlagX)

          Dim sFCenter As String = FormatLabel((WinSpectrum_III.objFreq.startFr + WinSpectrum_III.objFreq.stopFr) / 2, 0, bFlagX)

          Dim s2Start As SizeF = gr.MeasureString(sFStart, fnt)
          Dim s2Stop As SizeF = gr.MeasureString(sFStop, fnt)

          Dim s2Center As SizeF = gr.MeasureString(sFCenter, fnt)

          ' Start, center and stop frequency
          Dim rct1 As Rectangle = New Rectangle(xLeft - s2Start.Width / 2 - 15, yBottom + 9, s2Start.Width + 30, 25)
          Dim rct2 As Rectangle = New Rectangle((xRight + xLeft) / 2 - s2Center.Width / 2 - 30, yBottom + 9, s2Center.Width + 60, s2Center.Height)
          Dim rct3 As Rectangle = New Rectangle(xRight - s2Stop.Width / 2 - 15, yBottom + 9, s2Stop.Width + 30, 25)


          gr.DrawString(sFStart, fnt2, b2, rct1, New StringFormat() With {.Alignment = StringAlignment.Center})

          gr.DrawString(sFCenter, fnt2, b2, rct2, New StringFormat() With {.Alignment = StringAlignment.Center})

          gr.DrawString(sFStop, fnt2, b2, rct3, New StringFormat() With {.Alignment = StringAlignment.Center})

        End If


        ' FormatLabel sets bFlagX when two neighbouring labels would read the same. The first pass
        ' then clears the surface to its background (the graph's colour, or white for the
        ' waterfall's title strip) and everything is drawn again, so all labels use three
        ' decimals. The clear also erases anything already on gr, including marker texts drawn
        ' before this call.
        If Not bFlagX Then Exit Sub
        If main = 1 Then gr.Clear(If(bSoloLosTítulos, Color.White, WinSpectrum_III.paleta.graphBKGND))
        main += 1
      Loop While (main <= 2)
    Catch ex As Exception
      Form_Log.logfile(ex, "")

    End Try
  End Sub

  Private Function FormatLabel(ByVal value As Double, _
                               ByRef valorAnterior As String, _
                               ByRef encontrados2Iguales As Boolean) As String
    Dim valor As String

    If value >= (1000000000) Then
      valor = String.Format(us, "{0:###.00}G", value / 1000000000)
      ' hacerles la prueba de K a M a G 3 decimales
      If encontrados2Iguales OrElse valor = valorAnterior Then
        valor = String.Format(us, "{0:###.000}G", value / 1000000000)
        encontrados2Iguales = True
      End If

    ElseIf value >= (1000000) Then
      valor = String.Format(us, "{0:###.00}M", value / 1000000)
      ' hacerles la prueba de K a M a G 3 decimales
      If encontrados2Iguales OrElse valor = valorAnterior Then
        valor = String.Format(us, "{0:###.000}M", value / 1000000)
        encontrados2Iguales = True
      End If

    ElseIf value >= 1000 Then
      valor = String.Format(us, "{0:###.00}K", value / 1000)
      ' hacerles la prueba de K a M a G 3 decimales
      If encontrados2Iguales OrElse valor = valorAnterior Then
        valor = String.Format(us, "{0:###.000}K", value / 1000)
        encontrados2Iguales = True
      End If
    Else
      ' Below 1000 the plain number format is used and the flag is never set.
      valor = String.Format(us, "{0:n}", value)
    End If

    ' The returned text is always recorded, so the next call compares against it.
    valorAnterior = valor
    Return valor

  End Function

  Public Overloads Function DrawAll_Tipo_1_Markers(ByRef gr As Graphics, dspTipo As C_Grafico.tipo1, ByVal vfr() As Frequency) As Boolean

    Try

      ' Until bInit is set, nothing is drawn and True is returned.
      If Not WinSpectrum_III.bInit Then Return True

      Dim peakGain, y As Double
      Dim max As Double
      Dim iMax As Integer = -1
      Dim x As Double


      ' Obtener la frecuencia correspondiente al vertice del peak

      ' Dibujar el rótulo del rango o span de frecuencias

      Dim x_ As Integer = 30
      ' Empezar por el eje x de la izda
      ' y una vez hecho el dibujo, se muevve ese eje a la derecha


      shiftMarkersLabels = 0

      For nFr As Integer = 0 To vfr.Length - 1

        Dim btwWnds_Of_Peak As Boolean = True

        ' Vemos si en la frecuencia actual hay peak

        Dim bPeaksEncontrados As Boolean = True
        Dim nFoundPeaks As Integer = 2
        For n As Integer = 0 To WinSpectrum_III.vMkrLen - 1
          With vfr(nFr).vMarkers(n)
            If .Tipo = MarkerType.peak Then
              If nFoundPeaks = 0 Then
                bPeaksEncontrados = True
                Exit For
              End If
              nFoundPeaks += 1
            End If
          End With
        Next

        ' Ahora recorremos

        For i As Integer = 0 To WinSpectrum_III.vMkrLen - 1

          max = Double.MinValue
          ' A fixed marker that no point reaches keeps no place from the marker before it.
          x = Double.NaN
          With vfr(nFr).vMarkers(i)
            Dim pts() As PointF = vfr(nFr).ptG

            If .Tipo <> MarkerType.off Then

              For j As Integer = 0 To pts.Length - 1
                ' For unit W the levels are scaled by 1e9 before the comparison and before
                ' everything shown from them.
                Dim levelScale As Integer = If(vfr(nFr).Unit = Frequency.Unidades.W, 1000000000, 1)

                If .Tipo = MarkerType.peak Then
                  If bPeaksEncontrados Then
                    ' The peak's window in Hz. Example: InitialFr 100e6 with Tolerance 5 gives a
                    ' window from 95e6 to 105e6.
                    Dim frLeft, frRight As Single
                    frLeft = CSng(.InitialFr * (1 - .Tolerance / 100))
                    frRight = CSng(.InitialFr * (1 + .Tolerance / 100))
                    ' The scan assumes ptG is sorted by ascending X. Points outside the window are
                    ' skipped; in each trace the first point past the right edge is skipped and,
                    ' after that, any point past the edge ends the scan.
                    If pts(j).X < frLeft Then
                      Continue For
                    ElseIf pts(j).X > frRight Then


                      If btwWnds_Of_Peak Then
                        btwWnds_Of_Peak = False
                        Continue For
                      Else
                        Exit For
                      End If

                    End If
                  End If


                  ' Buscar el diagrama. Es el máximo del diagrama de radiación.
                  If pts(j).Y * levelScale > max Then
                    max = pts(j).Y * levelScale
                    iMax = j
                    .Freq = pts(j).X

                    peakGain = pts(j).Y * levelScale
                    ' Conversiones de xdBm, sea lo que sea...
                    ' "maximum" maps the level to a fraction between minimum and maximum. If the
                    ' two are equal, the Double division gives NaN or infinity instead of
                    ' throwing. "db" makes the level relative to objFreq.maximum.
                    Select Case vfr(nFr).Normalization.ToLower
                      Case "maximum"
                        peakGain = (peakGain - vfr(nFr).minimum) / (vfr(nFr).maximum - vfr(nFr).minimum)   ' Hay una incongruencia: maximum es realmente el minimo
                      Case "db"
                        peakGain -= WinSpectrum_III.objFreq.maximum
                      Case Else

                    End Select

                  End If
                Else
                  If Math.Round(pts(j).X) >= .Freq Then
                    If j - xLeft < pts.Length Then


                      peakGain = pts(j).Y * levelScale

                      Select Case vfr(nFr).Normalization.ToLower
                        Case "maximum"
                          peakGain = (peakGain - WinSpectrum_III.objFreq.minimum) / (WinSpectrum_III.objFreq.maximum - WinSpectrum_III.objFreq.minimum)
                        Case "db"
                          peakGain -= WinSpectrum_III.objFreq.maximum
                        Case Else

                      End Select


                      Select Case vfr(nFr).Unit
                        Case Frequency.Unidades.dBmV
                          ' Conversiones de xdBm, sea lo que sea...
                          peakGain -= WinSpectrum_III.objFreq.minimum
                        Case Frequency.Unidades.dBuV
                          peakGain -= WinSpectrum_III.objFreq.minimum
                      End Select


                      ' This inverts frequency = X * xtg + xa. With the figures in Inicio, 1.5e6
                      ' Hz lands at about pixel 455, the middle of 150..760.
                      x = (Math.Round(pts(j).X) - xa) / xtg


                      ' Aquí es donde se da la conversión bien. !!!
                      y = (-peakGain + y2) * ytg + yTop
                      Exit For
                    End If
                  End If
                End If
              Next

              ' Fixed-frequency markers are drawn only when their pixel falls inside the grid;
              ' peak markers whenever a point was found for them.
              If (.Tipo <> MarkerType.peak AndAlso (x >= xLeft AndAlso x <= xRight)) OrElse (.Tipo = MarkerType.peak AndAlso max > Double.MinValue) Then
                If .Tipo = MarkerType.peak Then
                  x = (.Freq - xa) / xtg
                End If
                ' This inverts the level scale, so level yi lands on yTop and yf on yBottom. With
                ' yTop 40, yBottom 515, yi 0 and yf -100, ytg is 4.75, so a gain of -50 lands at
                ' 277.5.
                y = (-peakGain + y2) * ytg + yTop

                ' Aquí es donde se da la conversión bien. !!!

                If dspTipo = C_Grafico.tipo1.todo OrElse dspTipo = C_Grafico.tipo1.puntasMarkers Then


                  Dim pn2 As New Pen(WinSpectrum_III.paleta.marker(i Mod WinSpectrum_III.vMkrLen))

                  gr.DrawLine(pn2, New PointF(CSng(x) - 8, CSng(y) - 10), New PointF(CSng(x) + 8, CSng(y) - 10))
                  gr.DrawLine(pn2, New PointF(CSng(x) + 8, CSng(y) - 10), New PointF(CSng(x), CSng(y)))
                  gr.DrawLine(pn2, New PointF(CSng(x), CSng(y)), New PointF(CSng(x) - 8, CSng(y) - 10))

                  Dim b2 As New SolidBrush(WinSpectrum_III.paleta.marker(i Mod WinSpectrum_III.vMkrLen))
                  ' Marker numbers run across traces: trace nFr, marker i shows nFr * vMkrLen + i
                  ' + 1. With six markers, the third marker of the second trace shows 9.
                  gr.DrawString(((nFr * WinSpectrum_III.vMkrLen) + i + 1).ToString, fnt, b2, New PointF(CSng(x) - 5, CSng(y) - 27))

                  ' mkrGain and iPto are stored only when the tips are drawn, so a
                  ' textosMarkers-only pass shows the values from the last full pass.
                  .mkrGain = peakGain


                  If .Tipo = MarkerType.peak Then
                    .iPto = iMax
                  End If
                End If
              End If
            End If
          End With
        Next
        ' Pintar los textos con los resultados


        If dspTipo = C_Grafico.tipo1.todo OrElse dspTipo = C_Grafico.tipo1.textosMarkers Then

          For i As Integer = 0 To WinSpectrum_III.vMkrLen - 1


            ' shiftMarkersLabels is reset only before the trace loop and grows after each odd
            ' marker, so the readouts form two-row columns. With xLeft 150 the columns start at
            ' 145, 440 and 735.
            Dim xLabel As Integer = CInt(xLeft + x_ - 35 + shiftMarkersLabels)

            ' Even markers take the upper row and odd markers the lower one, 20 px apart, below
            ' the reserved yBottomAdd strip.
            Dim yLabel As Integer = CInt(If((i Mod 2 = 0), yBottom + 5, yBottom + 25))
            yLabel += yBottomAdd + 3

            Dim b As New SolidBrush(WinSpectrum_III.paleta.marker(i Mod WinSpectrum_III.vMkrLen))
            With vfr(nFr).vMarkers(i)
              If .Tipo <> MarkerType.off Then

                Dim strDelta As String = Dlg_Freq.FreqToStr(.mkrGain, False, False)
                Dim b2 As New SolidBrush(WinSpectrum_III.paleta.graphBKGND)
                ' The readout area is blanked first so that a repaint over grOld does not
                ' overprint the previous text.
                gr.FillRectangle(b2, xLabel, yLabel, 200, 22)
                ' Pintar los medidores en el rectángulo de abajo a la izquierda
                Dim sNormUni As String = "dBm"
                Select Case vfr(nFr).Normalization.ToLower
                  Case "maximum"
                    sNormUni = ""

                  Case "db"
                    sNormUni = "dB"
                  Case Else

                End Select

                ' The unit overrides the suffix chosen from the normalization.
                Select Case vfr(nFr).Unit
                  Case Frequency.Unidades.dBmV
                    sNormUni = "dBmV"
                  Case Frequency.Unidades.dBuV
                    sNormUni = "dBµV"
                  Case Frequency.Unidades.W
                    sNormUni = "dBnW"
                End Select

                gr.DrawString(String.Format("Mkr{0}: {1}   {2} {3}", (nFr * WinSpectrum_III.vMkrLen) + i + 1, Dlg_Freq.FreqToStr(.Freq, True, True), strDelta, sNormUni), _
                              fnt, b, xLabel, yLabel)

              Else
                Dim sNormUni As String = "dBm"
                Select Case vfr(nFr).Normalization.ToLower
                  Case "maximum"
                    sNormUni = ""

                  Case "db"
                    sNormUni = "dB"
                  Case Else

                End Select

                Select Case vfr(nFr).Unit
                  Case Frequency.Unidades.dBmV
                    sNormUni = "dBmV"
                  Case Frequency.Unidades.dBuV
                    sNormUni = "dBµV"
                  Case Frequency.Unidades.W
                    sNormUni = "dBnW"
                End Select

                gr.DrawString(String.Format("Mkr{0}: -------- Hz   --- {1}", (nFr * WinSpectrum_III.vMkrLen) + i + 1, sNormUni), _
                              fnt, b, xLabel, yLabel)

              End If

              If (i Mod 2) <> 0 Then
                ' Al llegar al tercero, ampliar el ancho del recuadro, ya que no debería de solaparse los rectángulos
                shiftMarkersLabels = xLabel + 150
              End If
            End With
          Next

          ' Hover areas are set for exactly six markers at fixed offsets, once per trace, so the
          ' values from the last trace remain.
          Dim sz As New SizeF(200, 20)
          ' Cuando el raton pase por encima de alguno de éstos recuadros, se abrirán lso ctlBoxes 
          wd.rctMkr(0) = New RectangleF(New PointF(xLeft + x_ - 15, yBottom + yBottomAdd + 5), sz)
          wd.rctMkr(1) = New RectangleF(New PointF(xLeft + x_ - 15, yBottom + yBottomAdd + 25), sz)
          wd.rctMkr(2) = New RectangleF(New PointF(xLeft + x_ + 225, yBottom + yBottomAdd + 5), sz)
          wd.rctMkr(3) = New RectangleF(New PointF(xLeft + x_ + 225, yBottom + yBottomAdd + 25), sz)
          wd.rctMkr(4) = New RectangleF(New PointF(xLeft + x_ + 225 + 295, yBottom + yBottomAdd + 5), sz)
          wd.rctMkr(5) = New RectangleF(New PointF(xLeft + x_ + 225 + 295, yBottom + yBottomAdd + 25), sz)

        End If
      Next nFr

      ' Bucle de dibujar (Deltas/Bandas)
      Dim pt2 As New Point(2, 10)
      For Each d As Delta In WinSpectrum_III.objFreq.lstDelta
        d.Draw(gr, pt2)

      Next

      Return True
    Catch ex As Exception
      Form_Log.logfile(ex, "")
      Return False
    End Try

  End Function

  ''' <summary>
  ''' For each frequency, this returns the highest point within ±tolerance percent of it. Example:
  ''' fr 100 with tolerance 10 searches X from 90 to 110.
  ''' </summary>
  Public Function FindPeaks(points() As PointF, fr() As Single, tolerance() As Single) As List(Of PointF)

    Dim lstPuntas As New List(Of PointF)

    ' tolerance must have at least as many entries as fr, or the indexing throws.
    If points Is Nothing OrElse points.Length < 3 OrElse fr Is Nothing OrElse tolerance Is Nothing Then Return lstPuntas

    For nFr As Integer = 0 To fr.Length - 1
      ' Buscar punto medio y luego máximo

      Dim frLow As Single = fr(nFr) * (1 - tolerance(nFr) / 100)
      Dim frHigh As Single = fr(nFr) * (1 + tolerance(nFr) / 100)
      ' A NaN in X marks that no point was found. A frequency with no points in its window adds
      ' nothing, so the result can be shorter than fr and its entries need not line up with fr by
      ' index. Ties keep the first point.
      Dim peak As New PointF(Single.NaN, Single.MinValue)

      For Each pt1 As PointF In points
        If pt1.X >= frLow AndAlso pt1.X <= frHigh AndAlso pt1.Y > peak.Y Then
          peak = pt1
        End If
      Next

      If Not Single.IsNaN(peak.X) Then
        lstPuntas.Add(peak)
      End If
    Next
    Return lstPuntas
  End Function
End Class
