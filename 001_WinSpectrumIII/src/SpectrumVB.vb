' Renders a scrolling waterfall spectrogram into MiControl1Image: each FFT frame becomes a
' one-pixel-high row of colours, drawn below an optional title strip while earlier rows shift down
' by one pixel. The constructor sizes the image, AddFFTData copies a frame and calls
' DrawWaterfall, and DrawWaterfall turns each point's level into a colour through Map_dBmToColor
' and ColorFromHSV. oldPicture keeps the scrolled area between calls, and bSizeChanged makes the
' next draw rebuild the title strip and that copy. Nothing is drawn until newH is set to at least
' 50.
Imports System.Math

Public Class SpectrumVB
    Dim oldPicture As Bitmap
    Public MiControl1Image As Bitmap
    Dim oldW As Integer
    Dim oldH As Integer
    Public newH As Integer = 0


    Dim bSizeChanged As Boolean = False


    Dim newFFT As PointF()
    Dim bmpTitles As Bitmap
    Dim fr As Frequency

    ''' <summary>
    ''' A PictureBox under 50 pixels high leaves MiControl1Image as Nothing, so later AddFFTData
    ''' calls return without drawing.
    ''' </summary>
    Public Sub New(ByRef PB As PictureBox, fr As Frequency)
        Me.fr = fr
        If PB.Height < 50 Then
            Return
        Else
            MiControl1Image = New Bitmap(PB.Width, Max(PB.Height, 50))
            oldW = PB.Width
            oldH = PB.Height
            bSizeChanged = True
        End If
    End Sub

    Public Sub AddFFTData(newFFT As PointF())
        If MiControl1Image Is Nothing Then
            waterfall = Nothing
            Return
        End If

        ' The frame is copied so that a later change to the caller's array cannot alter the row
        ' being drawn.
        Me.newFFT = New PointF(newFFT.Length - 1) {}
        Array.Copy(newFFT, Me.newFFT, newFFT.Length)
        DrawWaterfall()
    End Sub

    Private Sub DrawWaterfall()
        Static ptGLast As PointF() = New PointF() {}

        If newH < 50 Then
            Return
        End If

        ' Width is kept and only the height follows newH; a new bitmap starts blank, so
        ' bSizeChanged forces the title strip and oldPicture to be rebuilt.
        If oldW <> MiControl1Image.Width OrElse (newH <> MiControl1Image.Height) Then
            MiControl1Image = New Bitmap(MiControl1Image.Width, newH)
            oldH = MiControl1Image.Height
            oldW = MiControl1Image.Width
            bSizeChanged = True
        End If

        SyncLock "Waterfall"
            ' Skips the frame when objFreq.ptG matches the previous call. The loop ends with i
            ' equal to Length only when every point matches, so 100 unchanged points return here,
            ' while arrays of 50 or fewer points are always redrawn.
            If ptGLast.Length = objFreq.ptG.Length Then
                Dim i As Integer
                For i = 0 To objFreq.ptG.Length - 1
                    If ptGLast(i) <> objFreq.ptG(i) Then Exit For
                Next i
                If i > 50 AndAlso i >= objFreq.ptG.Length Then
                    Return
                End If
            Else
                ptGLast = New PointF(objFreq.ptG.Length - 1) {}
            End If
            Array.Copy(objFreq.ptG, ptGLast, objFreq.ptG.Length)
        End SyncLock

        Dim bmp As New Bitmap(oldW, 1)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Black)
            Dim lastX As Integer = -1
            Dim lastPt As PointF? = Nothing
            Dim y As Integer = 0
            ' The loop body runs once, because y is 1 after the first pass.
            Do
                For Each p As PointF In newFFT
                    Dim x As Integer

                    ' A point with X of zero takes the previous point's level one pixel-width of
                    ' frequency further on; if no earlier point exists, it is skipped.
                    If p.X = 0.0F Then
                        If lastPt IsNot Nothing Then
                            Dim range As Double = objFreq.stopFr - objFreq.startFr
                            Dim hzPerPixel As Double = range / MiControl1Image.Width
                            p.X = lastPt.Value.X + hzPerPixel
                            p.Y = lastPt.Value.Y
                        Else
                            Continue For
                        End If
                    End If

                    Dim lastP As PointF = newFFT(newFFT.Length - 1)
                    If lastP.X = newFFT(0).X Then
                        Continue For
                    End If
                    ' The column is scaled between the first and last frame X. With X from 1000 to
                    ' 2000 and width 400, X 1500 lands on column 200.
                    x = CInt((p.X - newFFT(0).X) / (lastP.X - newFFT(0).X) * MiControl1Image.Width)

                    Dim clr As Color = Map_dBmToColor(p.Y)
                    ' When several points fall in one column, only the first is drawn.
                    If lastX <> x Then
                        Using p2 As New Pen(clr)
                            g.DrawLine(p2, x, y, x + 1, y)
                        End Using
                        lastX = x
                    End If

                    lastPt = p
                Next
                y += 1
            Loop While y <= 0
        End Using

        ' moving is the height of the title strip; outside waterfall view it becomes 0, so rows
        ' start at the top.
        Dim moving As Integer = grf.yTop - 3
        Using g As Graphics = Graphics.FromImage(MiControl1Image)
            If objFreq.view = view.waterfall Then
                If bmpTitles Is Nothing OrElse bSizeChanged Then
                    g.Clear(Color.Black)
                    bmpTitles = New Bitmap(oldW, moving)
                    Using g2 As Graphics = Graphics.FromImage(bmpTitles)
                        g2.Clear(Color.White)
                        g2.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                        Dim mat As New Drawing2D.Matrix()
                        ' Shifting by xLeft puts the grid's left edge at column 0 of the strip.
                        mat.Translate(-CSng(grf.xLeft), 0)
                        g2.Transform = mat
                        grf.DrawGridLines(g2, True)

                    End Using
                End If
                g.DrawImage(bmpTitles, New Point(0, 0))

            Else
                moving = 0
            End If


            If oldPicture IsNot Nothing Then
                ' The stored history is pasted one pixel lower, which scrolls older rows down.
                g.DrawImage(oldPicture, New Rectangle(0, moving + 1, oldPicture.Width, oldPicture.Height - 1), New Rectangle(0, 0, oldPicture.Width, oldPicture.Height - 1), GraphicsUnit.Pixel) ''siempre responsive
                Using g2 As Graphics = Graphics.FromImage(oldPicture)
                    g2.DrawImage(bmp, New Point(0, 0))
                    g2.DrawImage(MiControl1Image, New Rectangle(0, 1, MiControl1Image.Width, oldPicture.Height - 1), New Rectangle(0, moving + 1, MiControl1Image.Width, oldPicture.Height - 1), GraphicsUnit.Pixel)
                End Using
            End If
            g.DrawImage(bmp, New Point(0, moving)) ''SIEMPRE
        End Using
        bmp.Dispose()
        If oldPicture Is Nothing OrElse bSizeChanged Then
            If oldPicture IsNot Nothing Then oldPicture.Dispose()
            ' The history is captured only on the first draw or after a resize; on other calls it
            ' is updated in place at the lines above.
            oldPicture = MiControl1Image.Clone(New Rectangle(0, moving, MiControl1Image.Width, newH - moving), MiControl1Image.PixelFormat)
        End If


        bSizeChanged = False
    End Sub

    Private Function Map_dBmToColor(dBm As Single) As Color
        Try
            Select Case objFreq.Normalization.ToLower
                Case "maximum"
                    ' With "maximum" the level is scaled to 0..1, "db" makes it relative to the
                    ' maximum, and any other mode leaves it unchanged.
                    dBm = (dBm - objFreq.minimum) / (objFreq.maximum - objFreq.minimum) '' must be 0..1
                Case "db"
                    dBm = dBm - objFreq.maximum
                Case Else
            End Select

            Dim porRange As Double = 100.0 / (objFreq.minGanancia - objFreq.maxGanancia)
            ' With minGanancia -120 and maxGanancia 0, a level of -60 gives c = 50 and hue 180,
            ' which falls in the cooler band and is drawn at half brightness.
            Dim c As Integer = CInt(((dBm - objFreq.maxGanancia) * porRange))
            ' We use 0..240 for spectrum colours
            c = Max(0, Min(100, c)) ' pegado level 
            Dim hue As Integer = CInt(c / 100 * 360)
            hue = Max(0, Min(240, hue)) ' 0..240 basic colour range
            Dim saturation As Double = 1
            Dim value As Double = 1

            If hue >= 120 AndAlso hue <= 180 Then
                value = 0.5
            End If '' colores más fríos
            If hue >= 210 AndAlso hue <= 270 Then ''azules
                saturation = 1
                value = 0.5
            End If
            Return ColorFromHSV(hue, saturation, value)  '' 'H 0..360, S 0..1, V 0..1
        Catch ex As Exception
            ' Any failure, such as a missing Normalization, gives the system control colour for
            ' that pixel.
            Return SystemColors.Control
        End Try


    End Function

    Private Function ColorFromHSV(hue As Double, saturation As Double, value As Double) As Color
        Dim chroma As Double = value * saturation
        Dim hueQ As Double = chroma * (1.0 - Abs((hue / 60.0) Mod 2 - 1))
        Dim brightQ As Double = value - chroma ' brightness adjustment
        Dim rQ As Double, gQ As Double, bQ As Double

        ' Range bounds overlap, so a hue of exactly 60, 120 and so on takes the first matching
        ' case. Hue 180 at value 0.5 yields RGB (0, 128, 128).
        Select Case hue
            Case 0 To 60
                rQ = chroma
                gQ = hueQ
                bQ = 0
            Case 60 To 120
                rQ = hueQ
                gQ = chroma
                bQ = 0
            Case 120 To 180
                rQ = 0
                gQ = chroma
                bQ = hueQ
            Case 180 To 240
                rQ = 0
                gQ = hueQ
                bQ = chroma
            Case 240 To 300
                rQ = hueQ
                gQ = 0
                bQ = chroma
            Case Else ''300<hue<360
                rQ = chroma
                gQ = 0
                bQ = hueQ
        End Select

        Return Color.FromArgb(CInt((rQ + brightQ) * 255), CInt((gQ + brightQ) * 255), CInt((bQ + brightQ) * 255))
    End Function

End Class
