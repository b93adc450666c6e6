Imports System.Globalization
Imports System.Threading

''' <summary>
''' The main window: the graph of the current trace with its markers, the waterfall below it, and
''' the sweep of the tinySA. Its shared members are the state that the dialogs and the graph use.
''' </summary>
Public Class WinSpectrum_III

    Public Enum view
        normal = 0
        waterfall = 1
    End Enum

    Public Enum TinySA
        basic = 0
        ultra = 1
    End Enum

    Public Shared objFreq As Frequency
    Public Shared paleta As New Palette
    Public Shared grf As C_Grafico
    Public Shared waterfall As SpectrumVB
    Public Shared bInit As Boolean = False
    Public Shared bClosing As Boolean = False
    Public Shared bExit As Boolean = False
    ' Palette has six marker colours and C_Grafico six readout areas.
    Public Shared vMkrLen As Integer = 6
    Public Shared userCI As CultureInfo = CultureInfo.CurrentCulture
    Public Shared us As New CultureInfo("en-US")
    Public Shared numStyles As NumberStyles = NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite Or NumberStyles.AllowDecimalPoint
    Public Shared tiny As TinySA = TinySA.ultra
    ''' <summary>
    ''' Set when RBW, VBW, attenuation or the other device settings must be sent before the next scan.
    ''' </summary>
    Public Shared bSendRBWVRWAttenuate As Boolean = True

    ''' <summary>
    ''' The marker readout areas under the grid, filled by C_Grafico.
    ''' </summary>
    Public rctMkr(5) As RectangleF
    ' The tinySA's USB ids
    Public VID As UInteger = &H483
    Public PID As UInteger = &H5740
    Public DP As New USBClass.DeviceProperties

    ' Closing it only hides it.
    Public dlgFreq As Dlg_Freq
    ' The window that the shared methods draw on
    Shared frm As WinSpectrum_III
    Dim ptCursor As Point? = Nothing
    Dim iMkrHover As Integer = -1
    Dim thScan As Thread
    Dim bScan As Boolean = False
    Dim lstAverage As New List(Of PointF())

    Public Sub New()
        InitializeComponent()
        frm = Me
    End Sub

    Private Sub WinSpectrum_III_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            bClosing = False
            bExit = False
            ' The frequency dialog's designer values reach objFreq through its handlers, so it is
            ' made on a new Frequency, before the settings are read.
            objFreq = New Frequency
            dlgFreq = New Dlg_Freq
            With My.Settings
                Me.SetBounds(CInt(.Left), CInt(.Top), Math.Max(CInt(.Width), MinimumSize.Width), Math.Max(CInt(.Height), MinimumSize.Height))
                Me.WindowState = CType([Enum].Parse(GetType(FormWindowState), .WindowState), FormWindowState)
                If .vMkrLen <> "" Then vMkrLen = CInt(.vMkrLen)
                If .objFr = "" Then
                    objFreq = New Frequency
                    objFreq.startFr = CDbl(.StartFr)
                    objFreq.stopFr = CDbl(.StopFr)
                    objFreq.nPts = CInt(.nPoints)
                    objFreq.maxGanancia = CDbl(.mxG)
                    objFreq.minGanancia = CDbl(.mnG)
                    objFreq.Center = (objFreq.startFr + objFreq.stopFr) / 2
                    objFreq.BW = objFreq.stopFr - objFreq.startFr
                Else
                    objFreq = Frequency.parse(.objFr)
                End If
                objFreq.bRaw = CBool(.bRaw)
                .PaletteOriginal = New Palette().ToString
                paleta = Palette.parsePalette(If(.PaletteUser = "", .PaletteOriginal, .PaletteUser))
            End With
            If objFreq.splitterDistance > 0 Then SplitContainer1.SplitterDistance = objFreq.splitterDistance
            SetView()
            InitLanguage()
            grf = New C_Grafico(Me)
            waterfall = Nothing
            bInit = True
            Dlg_Palette.ApplyColors(Me, paleta)
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    Private Sub WinSpectrum_III_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        bClosing = True
        bExit = True
        If thScan IsNot Nothing AndAlso thScan.IsAlive Then BtnScanShared(Me, e, "")
        Dim r As Rectangle = If(Me.WindowState = FormWindowState.Normal, Me.Bounds, Me.RestoreBounds)
        With My.Settings
            .Top = CStr(r.Top)
            .Left = CStr(r.Left)
            .Width = CStr(r.Width)
            .Height = CStr(r.Height)
            .WindowState = Me.WindowState.ToString
            .objFr = objFreq.ToString
            .bRaw = CStr(objFreq.bRaw)
            .PaletteUser = paleta.ToString
            .vMkrLen = CStr(vMkrLen)
        End With
    End Sub

    Sub InitLanguage()
        BtnScan.Text = Msg.GetMessage(If(bScan, 96, 95))
        BtnFreq.Text = Msg.GetMessage(80)
        BtnMarkers.Text = Msg.GetMessage(23)
        BtnPalette.Text = Msg.GetMessage(94)
        BtnView.Text = Msg.GetMessage(If(objFreq.view = view.waterfall, 99, 98))
    End Sub

    ''' <summary>
    ''' Rebuilds the graph's background (grid, labels and markers) and redraws the trace over it.
    ''' </summary>
    Public Shared Sub BG()
        If frm Is Nothing OrElse grf Is Nothing OrElse objFreq Is Nothing Then Exit Sub
        With frm.PictureBox0
            grf.SetParameters(False, objFreq.startFr, objFreq.stopFr, objFreq.maxGanancia, objFreq.minGanancia, 0, 1, 1, C_Grafico.MODEO_GR.OSCILOSCOPIO)
            Dim old As Image = .BackgroundImage
            .BackgroundImage = grf.GetBackground(.Width, .Height, True, objFreq)
            If old IsNot Nothing AndAlso old IsNot .BackgroundImage Then old.Dispose()
            .Invalidate()
        End With
        ' The waterfall lies under the grid, as wide as it, as SpectrumVB's title strip implies.
        frm.MiControl1.SetBounds(CInt(grf.xLeft), 0, CInt(grf.xRight - grf.xLeft), 0, BoundsSpecified.X Or BoundsSpecified.Width)
    End Sub

    ''' <summary>
    ''' Redraws the graph and the waterfall from any thread; a text is shown in LblSeconds.
    ''' </summary>
    Public Shared Sub UpdateMeSafe(s As String)
        If frm Is Nothing OrElse frm.IsDisposed OrElse Not frm.IsHandleCreated Then Exit Sub
        If frm.InvokeRequired Then
            frm.BeginInvoke(New Action(Of String)(AddressOf UpdateMeSafe), s)
            Exit Sub
        End If
        If s <> "" Then frm.LblSeconds.Text = s
        frm.ShowWaterfall()
        BG()
    End Sub

    ''' <summary>
    ''' Hands the current trace to the waterfall, which skips a trace it already has.
    ''' </summary>
    Sub ShowWaterfall()
        If objFreq.ptG.Length = 0 Then Exit Sub
        ' SpectrumVB keeps the width it was made with.
        If waterfall Is Nothing OrElse waterfall.MiControl1Image.Width <> MiControl1.Width Then waterfall = New SpectrumVB(MiControl1, objFreq)
        waterfall.newH = MiControl1.Height
        waterfall.AddFFTData(objFreq.ptG)
        If waterfall IsNot Nothing Then MiControl1.Image = waterfall.MiControl1Image
        MiControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' A level as the graph shows it, after the normalization, as SpectrumVB does.
    ''' </summary>
    Public Shared Function Normalized(level As Double) As Double
        Select Case objFreq.Normalization.ToLower
            Case "maximum"
                Return (level - objFreq.minimum) / (objFreq.maximum - objFreq.minimum)
            Case "db"
                Return level - objFreq.maximum
        End Select
        Return level
    End Function

    Private Sub PictureBox0_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox0.Paint
        If grf Is Nothing OrElse objFreq Is Nothing OrElse PictureBox0.BackgroundImage Is Nothing Then Exit Sub
        Dim pts() As PointF = objFreq.ptG.Select(Function(p) New PointF(CSng((p.X - grf.xa) / grf.xtg), CSng((grf.y2 - Normalized(p.Y)) * grf.ytg + grf.yTop))).ToArray
        If pts.Length > 1 Then
            e.Graphics.SetClip(grf.rct)
            Using pn As New Pen(paleta.grafica)
                e.Graphics.DrawLines(pn, pts)
            End Using
            e.Graphics.ResetClip()
        End If
        If ptCursor.HasValue Then
            Using pn As New Pen(paleta.reglasCursor)
                e.Graphics.DrawLine(pn, CSng(grf.xLeft), ptCursor.Value.Y, CSng(grf.xRight), ptCursor.Value.Y)
                e.Graphics.DrawLine(pn, ptCursor.Value.X, CSng(grf.yTop), ptCursor.Value.X, CSng(grf.yBottom))
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Over a marker readout the markers dialog opens; over the grid the cursor lines follow the
    ''' mouse and lblCoordenadas shows the frequency and level under it.
    ''' </summary>
    Private Sub PictureBox0_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox0.MouseMove
        If grf Is Nothing Then Exit Sub
        For i As Integer = 0 To rctMkr.Length - 1
            If rctMkr(i).Contains(e.Location) Then
                If iMkrHover <> i Then
                    iMkrHover = i
                    BtnMarkers_Click(sender, e)
                End If
                Exit Sub
            End If
        Next
        iMkrHover = -1
        If grf.rct.Contains(e.Location) Then
            ptCursor = e.Location
            lblCoordenadas.Text = Dlg_Freq.FreqToStr(e.X * grf.xtg + grf.xa) & "   " & (e.Y * grf.ytg2 + grf.ya2).ToString("0.0", userCI) & " dB"
            PictureBox0.Invalidate()
        Else
            restauraPictureBox0()
        End If
    End Sub

    Private Sub PictureBox0_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox0.MouseLeave
        restauraPictureBox0()
    End Sub

    ''' <summary>
    ''' Takes the cursor lines away.
    ''' </summary>
    Public Sub restauraPictureBox0()
        ptCursor = Nothing
        lblCoordenadas.Text = ""
        PictureBox0.Invalidate()
    End Sub

    Private Sub PictureBox0_Resize(sender As Object, e As EventArgs) Handles PictureBox0.Resize
        If bInit Then BG()
    End Sub

    Private Sub BtnFreq_Click(sender As Object, e As EventArgs) Handles BtnFreq.Click
        dlgFreq.mi = Me
        dlgFreq.Owner = Me
        dlgFreq.InitLanguage()
        dlgFreq.Show()
        dlgFreq.dlg_Freq_Load(sender, e)
    End Sub

    Private Sub BtnMarkers_Click(sender As Object, e As EventArgs) Handles BtnMarkers.Click
        Using dlg As New dlg_Markers
            dlg.ShowDialog(Me)
        End Using
        BG()
    End Sub

    Private Sub BtnPalette_Click(sender As Object, e As EventArgs) Handles BtnPalette.Click
        Using dlg As New Dlg_Palette
            dlg.paleta = Palette.parsePalette(paleta.ToString)
            dlg.mi = Me
            ' After Cancel, dlg.paleta holds the colours from when the dialog opened.
            If dlg.ShowDialog(Me) = DialogResult.OK OrElse dlg.DialogResult = DialogResult.Cancel Then
                Dlg_Palette.ApplyColors(Me, dlg.paleta)
            End If
        End Using
    End Sub

    Private Sub BtnScan_Click(sender As Object, e As EventArgs) Handles BtnScan.Click
        BtnScanShared(Me, e, "")
    End Sub

    Private Sub BtnView_Click(sender As Object, e As EventArgs) Handles BtnView.Click
        objFreq.view = If(objFreq.view = view.waterfall, view.normal, view.waterfall)
        SetView()
        InitLanguage()
    End Sub

    ''' <summary>
    ''' The normal view shows the graph over the waterfall; the waterfall view the waterfall alone.
    ''' </summary>
    Sub SetView()
        SplitContainer1.Panel1Collapsed = (objFreq.view = view.waterfall)
        ShowWaterfall()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If bInit AndAlso Not SplitContainer1.Panel1Collapsed Then objFreq.splitterDistance = SplitContainer1.SplitterDistance
    End Sub

    Private Sub MiControl1_Resize(sender As Object, e As EventArgs) Handles MiControl1.Resize
        If bInit Then ShowWaterfall()
    End Sub

#Region "Sweep"
    ''' <summary>
    ''' Starts the sweep, or stops it when it runs; the port is closed when it stops.
    ''' </summary>
    Public Shared Sub BtnScanShared(mi As WinSpectrum_III, e As EventArgs, s As String)
        If mi.thScan IsNot Nothing AndAlso mi.thScan.IsAlive Then
            mi.bScan = False
            mi.thScan.Join()
            mi.thScan = Nothing
        Else
            mi.bScan = True
            mi.thScan = New Thread(AddressOf mi.Sweep) With {.IsBackground = True}
            mi.thScan.Start()
        End If
        mi.InitLanguage()
    End Sub

    ''' <summary>
    ''' Restarts a running sweep with the new settings.
    ''' </summary>
    Public Sub UpdateFrequencySafe(mi As WinSpectrum_III)
        If mi.thScan IsNot Nothing AndAlso mi.thScan.IsAlive Then
            BtnScanShared(mi, Nothing, "")
            BtnScanShared(mi, Nothing, "")
        End If
    End Sub

    Sub Sweep()
        Dim rs As New RS232(Me)
        Try
            RS232.bErr = False
            If Not rs.Open() Then
                UpdateMeSafe(Msg.GetMessage(97))
                Exit Sub
            End If
            Dim ver As String = Command(rs, "version")
            If ver IsNot Nothing Then tiny = If(ver.Contains("tinySA4"), TinySA.ultra, TinySA.basic)
            lstAverage.Clear()
            ' The device settings last sent on this connection
            Dim vSent(5) As String
            Do While bScan
                Dim fr As Frequency = objFreq
                ' A setting goes out when it differs from the one last sent; all of them when the dialog asks.
                If bSendRBWVRWAttenuate Then
                    bSendRBWVRWAttenuate = False
                    vSent = New String(5) {}
                End If
                Dim vCmd() As String = {"rbw " & fr.RBW, "vbw " & fr.VBW.Split(" "c)(0), "attenuate " & fr.Attenuate,
                                        "spur " & If(fr.bSpur, "on", "off"), "lna " & If(fr.LNA, "on", "off"), "repeat " & Math.Max(1, fr.Repeat)}
                For i As Integer = 0 To vCmd.Length - 1
                    If vCmd(i) <> vSent(i) Then
                        Command(rs, vCmd(i))
                        vSent(i) = vCmd(i)
                    End If
                Next
                Dim n As Integer = If(fr.bSamplesCustom, fr.nPts, If(tiny = TinySA.basic, 290, 450))
                If tiny = TinySA.basic Then n = Math.Min(n, 290)
                Dim t0 As Stopwatch = Stopwatch.StartNew
                Dim pts() As PointF = If(fr.bRaw, ScanRaw(rs, fr, n), ScanText(rs, fr, n))
                If pts Is Nothing OrElse pts.Length = 0 Then
                    If bScan Then UpdateMeSafe(Msg.GetMessage(97))
                    Exit Do
                End If
                SetTrace(pts, fr.Average)
                UpdateMeSafe(String.Format(userCI, "{0:0.00} s", t0.Elapsed.TotalSeconds))
            Loop
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        Finally
            rs.close()
            bScan = False
            If Not IsDisposed AndAlso IsHandleCreated Then BeginInvoke(New Action(AddressOf InitLanguage))
        End Try
    End Sub

    ''' <summary>
    ''' Sends a command and returns what the device answered before its prompt, Nothing when the
    ''' port fails or the sweep is stopped. What is left of an earlier answer, before the echo of
    ''' this command, is passed over.
    ''' </summary>
    Function Command(rs As RS232, cmd As String) As String
        rs.Write(System.Text.Encoding.ASCII.GetBytes(cmd & vbCr))
        Dim sb As New System.Text.StringBuilder
        Dim b(0) As Byte
        Dim iEcho As Integer = -1
        Do
            If rs.Read(b) = 0 Then
                ' Silence is the device still at work (a sweep can take seconds): it is waited for
                ' while the sweep runs. A failed read closed the port.
                If Not RS232.xj.IsOpen OrElse Not bScan Then Return Nothing
                Continue Do
            End If
            sb.Append(ChrW(b(0)))
            If iEcho < 0 AndAlso b(0) = 10 Then iEcho = sb.ToString.LastIndexOf(cmd & vbCrLf)
        Loop Until iEcho >= 0 AndAlso sb.Length >= 4 AndAlso sb.ToString(sb.Length - 4, 4) = "ch> "
        ' The device echoes the command on the first line.
        Return sb.ToString(iEcho + cmd.Length + 2, sb.Length - 4 - iEcho - cmd.Length - 2)
    End Function

    ''' <summary>
    ''' "scan start stop points 3" answers a line "frequency level" for each point.
    ''' </summary>
    Function ScanText(rs As RS232, fr As Frequency, n As Integer) As PointF()
        Dim s As String = Command(rs, String.Format(us, "scan {0:0} {1:0} {2} 3", fr.startFr, fr.stopFr, n))
        If s Is Nothing Then Return Nothing
        Dim lst As New List(Of PointF)
        For Each line As String In s.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim v() As String = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim f, level As Double
            If v.Length = 2 AndAlso Double.TryParse(v(0), NumberStyles.Float, us, f) AndAlso Double.TryParse(v(1), NumberStyles.Float, us, level) Then
                lst.Add(New PointF(CSng(f), CSng(level + fr.correction)))
            End If
        Next
        Return lst.ToArray
    End Function

    ''' <summary>
    ''' "scanraw start stop points" answers "{", then for each point 'x' and two bytes, low byte
    ''' first, then "}". Frequencies are spread evenly from start to stop.
    ''' </summary>
    Function ScanRaw(rs As RS232, fr As Frequency, n As Integer) As PointF()
        Dim s As String = Command(rs, String.Format(us, "scanraw {0:0} {1:0} {2}", fr.startFr, fr.stopFr, n))
        If s Is Nothing Then Return Nothing
        Dim lst As New List(Of PointF)
        Dim i As Integer = s.IndexOf("{"c) + 1
        Do While i > 0 AndAlso i + 2 < s.Length AndAlso s(i) = "x"c
            Dim raw As Integer = AscW(s(i + 1)) + AscW(s(i + 2)) * 256
            Dim f As Double = fr.startFr + (fr.stopFr - fr.startFr) * lst.Count / Math.Max(1, n - 1)
            lst.Add(New PointF(CSng(f), CSng(raw / 32.0 - 128 - fr.Offset + fr.correction)))
            i += 3
        Loop
        Return lst.ToArray
    End Function

    ''' <summary>
    ''' Makes pts the current trace, as the mean of the last Average sweeps when Average is above 1,
    ''' and sets its minimum and maximum.
    ''' </summary>
    Sub SetTrace(pts() As PointF, average As Integer)
        If lstAverage.Count > 0 AndAlso (lstAverage(0).Length <> pts.Length OrElse lstAverage(0)(0).X <> pts(0).X) Then lstAverage.Clear()
        lstAverage.Add(pts)
        Do While lstAverage.Count > Math.Max(1, average)
            lstAverage.RemoveAt(0)
        Loop
        Dim mean() As PointF = pts.Select(Function(p, i) New PointF(p.X, lstAverage.Average(Function(t) t(i).Y))).ToArray
        objFreq.minimum = mean.Min(Function(p) p.Y)
        objFreq.maximum = mean.Max(Function(p) p.Y)
        objFreq.ptG = mean
    End Sub
#End Region

End Class
