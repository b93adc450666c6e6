Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Opens the main window as the program does, and drives it and the tinySA stand-in.
''' </summary>
Module Helpers

    ''' <summary>
    ''' The main window, shown and loaded; unless keepSettings, on the default settings.
    ''' </summary>
    Function OpenWindow(Optional keepSettings As Boolean = False) As Spectrum
        If Not keepSettings Then
            Global.WinSpectrum_III.My.MySettings.Default.Reset()
            Global.WinSpectrum_III.My.MySettings.Default.Frequency = Nothing
        End If
        Spectrum.userCI = Globalization.CultureInfo.GetCultureInfo("en-US")
        ' The kind as a new start has it, whatever an earlier test's device was
        Spectrum.tiny = Spectrum.TinySA.ultra
        Dim w As New Spectrum
        w.Show()
        Application.DoEvents()
        Return w
    End Function

    ''' <summary>
    ''' Pumps the window's messages until cond holds, at most the given seconds.
    ''' </summary>
    Function WaitFor(cond As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew
        Do Until cond()
            If sw.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Raises the control's LostFocus, as leaving it with the mouse or Tab does.
    ''' </summary>
    Sub LoseFocus(ctrl As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Opens the frequency dialog from the main window's button.
    ''' </summary>
    Function OpenFreq(w As Spectrum) As Dlg_Freq
        w.BtnFreq.PerformClick()
        Application.DoEvents()
        Return w.dlgFreq
    End Function

    ''' <summary>
    ''' Runs act on the first open form of type T once a modal dialog shows it.
    ''' </summary>
    Sub OnDialog(Of T As Form)(act As Action(Of T))
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault
                                If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                tm.Stop()
                                act(f)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' A trace from start to stop with a noise floor at -100 and a peak of level at fPeak.
    ''' </summary>
    Function Trace(start As Double, [stop] As Double, n As Integer, fPeak As Double, level As Single) As PointF()
        Return Enumerable.Range(0, n).Select(Function(i)
                                                 Dim f As Double = start + ([stop] - start) * i / (n - 1)
                                                 Return New PointF(CSng(f), If(Math.Abs(f - fPeak) < ([stop] - start) / (n - 1) / 2, level, -100.0F))
                                             End Function).ToArray
    End Function

    ''' <summary>
    ''' Runs the sweep from the main window's button until count sweeps came, then stops it.
    ''' </summary>
    Function Sweep(w As Spectrum, Optional count As Integer = 1) As PointF()
        Spectrum.objFreq.ptG = {}
        Dim seen As New List(Of PointF())
        w.BtnScan.PerformClick()
        WaitFor(Function()
                    Dim p As PointF() = Spectrum.objFreq.ptG
                    If p.Length > 0 AndAlso (seen.Count = 0 OrElse seen.Last IsNot p) Then seen.Add(p)
                    Return seen.Count >= count OrElse w.LblSeconds.Text = Msg.GetMessage(97)
                End Function, 20)
        w.BtnScan.PerformClick()
        Application.DoEvents()
        Return Spectrum.objFreq.ptG
    End Function
End Module

''' <summary>
''' The tinySA stand-in from stubs/, running with the given kind and signals while the test uses it.
''' </summary>
Class StandIn
    Implements IDisposable
    Const KEY As String = "SYSTEM\CurrentControlSet\Enum\USB\VID_0483&PID_5740"
    ReadOnly p As Process

    Sub New(ParamArray args As String())
        p = Process.Start(New ProcessStartInfo("mono", "TinySA.exe " & String.Join(" ", args)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        p.StandardOutput.ReadLine()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-TERM " & p.Id).WaitForExit()
        p.WaitForExit()
        Registry.LocalMachine.DeleteSubKeyTree(KEY, False)
    End Sub
End Class
