' Lets the user edit twelve palette colours, each shown on a panel and changed through one shared
' colour picker, and optionally push them to the main window. On load the palette is snapshotted
' by rebuilding it from its string form. Cancel restores from that snapshot, while OK keeps the
' edits. Buttons and panels are tied to palette entries by the digits in their control names.
' Apply hands the current palette to ApplyColors, a shared routine that recolours the main window.
Option Explicit On

Imports System.Text.RegularExpressions

Public Class Dlg_Palette

    ''' <summary>
    ''' The picker writes straight into this object. After Cancel the field holds a new object, so
    ''' callers should read it again rather than keep an earlier reference.
    ''' </summary>
    Public paleta As New Palette
    ''' <summary>
    ''' Set only in Load, so Cancel depends on Load having run.
    ''' </summary>
    Dim paletaOriginal As Palette
    ''' <summary>
    ''' Needed only by Apply and must be assigned before that button is used.
    ''' </summary>
    Public mi As WinSpectrum_III

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Rebuilt again rather than assigned, so paleta and the snapshot never share one object.
        paleta = Palette.parsePalette(paletaOriginal.ToString)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dlg_Palette_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Rebuilding through ToString and parsePalette gives a separate object, so later edits to
        ' paleta leave the snapshot unchanged.
        paletaOriginal = Palette.parsePalette(paleta.ToString)

        Pnl0.BackColor = Color.Gray
        Dim clr As Color
        Dim Pnls() As Panel = New Panel() {Pnl0, Pnl1, Pnl2, Pnl3, Pnl4, Pnl5, Pnl6, Pnl7, Pnl8, Pnl9, Pnl10, Pnl11}

        ' Index map shared with the button handler: 0 grid, 1 graph, 2–5 markers 0–3, 6 cursor
        ' lines, 7 background, 8 labels, 9 graph background, 10–11 markers 4–5.
        For i As Integer = 0 To 11
            Select Case i
                Case 0
                    clr = paleta.rejilla
                Case 1
                    clr = paleta.grafica
                Case 2
                    clr = paleta.marker(0)
                Case 3
                    clr = paleta.marker(1)
                Case 4
                    clr = paleta.marker(2)
                Case 5
                    clr = paleta.marker(3)
                Case 6
                    clr = paleta.reglasCursor
                Case 7
                    clr = paleta.colorFondo
                Case 8
                    clr = paleta.graphLabels
                Case 9
                    clr = paleta.graphBKGND
                Case 10
                    clr = paleta.marker(4)
                Case 11
                    clr = paleta.marker(5)
            End Select
            Pnls(i).BackColor = clr
        Next

        ' Captions come from Msg by numeric id, with the marker number appended to one shared
        ' caption.
        LblGrid.Text = Msg.GetMessage(37)
        LblGraph.Text = Msg.GetMessage(68)
        LblMarker1.Text = Msg.GetMessage(39) & " 1"
        LblMarker2.Text = Msg.GetMessage(39) & " 2"
        LblMarker3.Text = Msg.GetMessage(39) & " 3"
        LblMarker4.Text = Msg.GetMessage(39) & " 4"
        LblCursorLines.Text = Msg.GetMessage(40)
        LblBackColor.Text = Msg.GetMessage(63)
        LblGraphLabels.Text = Msg.GetMessage(64)
        LblGraphBkGnd.Text = Msg.GetMessage(65)
        OK_Button.Text = Msg.GetMessage(66)
        Cancel_Button.Text = Msg.GetMessage(67)

    End Sub

    ''' <summary>
    ''' One handler serves all twelve buttons. For example, "Button7" yields 7, which selects
    ''' colorFondo and Pnl7.
    ''' </summary>
    Private Sub BtnGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button0.Click, Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click

        Dim res As DialogResult
        Dim btn As Control
        Dim oldColor As Color

        Try
            btn = CType(sender, Control)
            ' A name without digits makes Integer.Parse fail on an empty match. The empty Catch
            ' then swallows it, so the click does nothing.
            Select Case Integer.Parse(Regex.Match(btn.Name, "\d+").Value)
                Case 0
                    oldColor = paleta.rejilla
                Case 1
                    oldColor = paleta.grafica
                Case 2
                    oldColor = paleta.marker(0)
                Case 3
                    oldColor = paleta.marker(1)
                Case 4
                    oldColor = paleta.marker(2)
                Case 5
                    oldColor = paleta.marker(3)
                Case 6
                    oldColor = paleta.reglasCursor
                Case 7
                    oldColor = paleta.colorFondo
                Case 8
                    oldColor = paleta.graphLabels
                Case 9
                    oldColor = paleta.graphBKGND
                Case 10
                    oldColor = paleta.marker(4)
                Case 11
                    oldColor = paleta.marker(5)
            End Select

            ' Preloading the current colour means cancelling the picker leaves everything as it
            ' was.
            ColorDialog1.Color = oldColor
            res = ColorDialog1.ShowDialog()

            If res = DialogResult.OK Then
                Dim index As Integer = Integer.Parse(Regex.Match(btn.Name, "\d+").Value) 'Ejemplo para saber el indice del iesimo control

                Dim newColor As Color = ColorDialog1.Color
                Dim Pnls() As Panel = New Panel() {Pnl0, Pnl1, Pnl2, Pnl3, Pnl4, Pnl5, Pnl6, Pnl7, Pnl8, Pnl9, Pnl10, Pnl11}
                ' Panel and palette entry are updated together so the preview matches the data.
                Pnls(index).BackColor = newColor

                Select Case index
                    Case 0
                        paleta.rejilla = newColor
                    Case 1
                        paleta.grafica = newColor
                    Case 2
                        paleta.marker(0) = newColor
                    Case 3
                        paleta.marker(1) = newColor
                    Case 4
                        paleta.marker(2) = newColor
                    Case 5
                        paleta.marker(3) = newColor
                    Case 6
                        paleta.reglasCursor = newColor
                    Case 7
                        paleta.colorFondo = newColor
                    Case 8
                        paleta.graphLabels = newColor
                    Case 9
                        paleta.graphBKGND = newColor
                    Case 10
                        paleta.marker(4) = newColor
                    Case 11
                        paleta.marker(5) = newColor
                End Select
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Previews on the main window without closing the dialog. A later Cancel restores only this
    ''' dialog's field, so the main window keeps the applied colours unless they are applied again.
    ''' </summary>
    Private Sub BtnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApply.Click
        ApplyColors(mi, paleta)
    End Sub

    Public Shared Sub ApplyColors(ByVal mi As WinSpectrum_III, ByVal paleta As Palette)
        ' The shared palette is assigned first, so the redraw calls below run after the new
        ' palette is in place.
        WinSpectrum_III.paleta = paleta

        'Nuevos
        mi.PictureBox0.BackColor = paleta.colorFondo

        ' The background image is rebuilt only when a graph object exists; otherwise only the
        ' control colours change.
        If WinSpectrum_III.grf IsNot Nothing Then
            ' Reuses the current start/stop frequencies and gain limits from objFreq, then renders
            ' at PictureBox0's present size.
            WinSpectrum_III.grf.SetParameters(False, WinSpectrum_III.objFreq.startFr, WinSpectrum_III.objFreq.stopFr, WinSpectrum_III.objFreq.maxGanancia, WinSpectrum_III.objFreq.minGanancia, 0, 1, 1, C_Grafico.MODEO_GR.OSCILOSCOPIO)
            mi.PictureBox0.BackgroundImage = WinSpectrum_III.grf.GetBackground(mi.PictureBox0.Width, mi.PictureBox0.Height, True, WinSpectrum_III.objFreq, True)
        End If

        WinSpectrum_III.BG()

        ' Labels take colorFondo as background and graphLabels as text colour, matching the
        ' window.
        mi.MiControl1.BackColor = paleta.colorFondo
        mi.BackColor = paleta.colorFondo
        mi.lblCoordenadas.BackColor = paleta.colorFondo
        mi.lblCoordenadas.ForeColor = paleta.graphLabels
        mi.LblSeconds.BackColor = paleta.colorFondo
        mi.LblSeconds.ForeColor = paleta.graphLabels

    End Sub

End Class
