' Stand-in for the tinySA spectrum analyser, which can't be attached here: it makes a
' pseudo-terminal, records its path as the port of VID 0483 / PID 5740 where Windows records a USB
' serial device's port (Mono keeps that registry on Linux), removes it when it ends, and answers
' the device's text shell with a spectrum computed from the signals on its command line plus noise.
'   mono TinySA.exe [basic|ultra] [frequencyHz:leveldBm ...]
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Win32
Imports Mono.Unix
Imports Mono.Unix.Native

Module Program
    Const KEY As String = "SYSTEM\CurrentControlSet\Enum\USB\VID_0483&PID_5740"
    ReadOnly us As CultureInfo = CultureInfo.InvariantCulture

    <DllImport("libc")> Function posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc")> Function grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Function unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Function ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc")> Function read(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Function write(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function

    Dim ultra As Boolean = True
    Dim signals As New List(Of KeyValuePair(Of Double, Double))
    ' Device settings: rbw in kHz (0 = auto), vbw as a fraction of rbw, attenuation in dB
    Dim rbw As Double = 0
    Dim vbw As Double = 1
    Dim attenuate As Double = 0
    Dim spur As Boolean = False
    Dim lna As Boolean = False
    Dim repeat As Integer = 1
    ReadOnly rnd As New Random()

    Function Main(args As String()) As Integer
        For Each a As String In args
            If a = "basic" OrElse a = "ultra" Then
                ultra = (a = "ultra")
            Else
                Dim v() As String = a.Split(":"c)
                signals.Add(New KeyValuePair(Of Double, Double)(Double.Parse(v(0), us), Double.Parse(v(1), us)))
            End If
        Next
        ' O_RDWR Or O_NOCTTY
        Dim master As Integer = posix_openpt(&H2 Or &H100)
        If master < 0 OrElse grantpt(master) <> 0 OrElse unlockpt(master) <> 0 Then Return 1
        Dim port As String = Marshal.PtrToStringAnsi(ptsname(master))
        ' Held open so that the terminal stays up between the program's connections.
        Dim slave As Integer = Syscall.open(port, OpenFlags.O_RDWR Or OpenFlags.O_NOCTTY)
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(KEY & "\0\Device Parameters")
            k.SetValue("PortName", port)
        End Using
        Console.WriteLine("tinySA {0} on {1}", If(ultra, "Ultra", "basic"), port)
        Dim th As New Threading.Thread(Sub() Serve(master)) With {.IsBackground = True}
        th.Start()
        UnixSignal.WaitAny({New UnixSignal(Signum.SIGINT), New UnixSignal(Signum.SIGTERM)})
        Registry.LocalMachine.DeleteSubKeyTree(KEY, False)
        Return 0
    End Function

    Sub Send(fd As Integer, s As String)
        Dim b() As Byte = Encoding.GetEncoding(28591).GetBytes(s)
        Dim done As Integer = 0
        Do While done < b.Length
            ' A signal can cut a write short, or interrupt it.
            Dim k As Long = write(fd, b.Skip(done).ToArray, New IntPtr(b.Length - done)).ToInt64
            If k > 0 Then done += CInt(k)
        Loop
    End Sub

    ''' <summary>
    ''' Echoes what comes, and runs a command at each CR, then writes the prompt.
    ''' </summary>
    Sub Serve(fd As Integer)
        Dim line As New StringBuilder
        Dim b(255) As Byte
        Do
            Dim n As Long = read(fd, b, New IntPtr(b.Length)).ToInt64
            If n <= 0 Then Threading.Thread.Sleep(50) : Continue Do
            For i As Integer = 0 To CInt(n) - 1
                Dim c As Char = ChrW(b(i))
                If c = vbCr Then
                    Send(fd, vbCrLf & Answer(line.ToString.Trim) & "ch> ")
                    line.Clear()
                ElseIf c <> vbLf Then
                    Send(fd, c)
                    line.Append(c)
                End If
            Next
        Loop
    End Sub

    Function Answer(cmd As String) As String
        Dim v() As String = cmd.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        If v.Length = 0 Then Return ""
        Dim arg As String = If(v.Length > 1, v(1), "")
        Select Case v(0)
            Case "version"
                Return If(ultra, "tinySA4_v1.4-stand-in", "tinySA_v1.4-stand-in") & vbCrLf & "HW Version:stand-in" & vbCrLf
            Case "rbw"
                rbw = If(arg = "auto", 0, Double.Parse(arg, us))
            Case "vbw"
                vbw = If(arg = "auto", 1, Double.Parse(arg, us))
            Case "attenuate"
                attenuate = If(arg = "auto", 0, Double.Parse(arg, us))
            Case "spur"
                spur = (arg = "on")
            Case "lna"
                lna = (arg = "on") AndAlso ultra
            Case "repeat"
                repeat = Math.Max(1, Integer.Parse(arg, us))
            Case "scan", "scanraw"
                Dim start As Double = Double.Parse(v(1), us), [stop] As Double = Double.Parse(v(2), us)
                Dim n As Integer = Integer.Parse(v(3), us)
                Dim sb As New StringBuilder
                ' A sweep takes about half a millisecond a point and repeat.
                Threading.Thread.Sleep(n * repeat \ 2)
                If v(0) = "scanraw" Then sb.Append("{")
                For i As Integer = 0 To n - 1
                    Dim f As Double = start + ([stop] - start) * i / Math.Max(1, n - 1)
                    Dim level As Double = Spectrum(f, ([stop] - start) / Math.Max(1, n - 1))
                    If v(0) = "scan" Then
                        sb.AppendFormat(us, "{0:0} {1:0.00}" & vbCrLf, f, level)
                    Else
                        Dim raw As Integer = CInt(Math.Max(0, Math.Min(65535, (level + 128) * 32)))
                        sb.Append("x"c).Append(ChrW(raw And 255)).Append(ChrW(raw >> 8))
                    End If
                Next
                If v(0) = "scanraw" Then sb.Append("}" & vbCrLf)
                Return sb.ToString
            Case Else
                Return v(0) & "?" & vbCrLf
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The level at f: the noise floor (higher with a wider rbw and with attenuation, lower with
    ''' the LNA) plus each signal, and a spur at each multiple of 24 MHz unless spur is on, seen
    ''' through a filter rbw wide; the noise varies less with a narrower vbw and more repeats.
    ''' </summary>
    Function Spectrum(f As Double, stepHz As Double) As Double
        Dim rbwHz As Double = If(rbw > 0, rbw * 1000, Math.Max(stepHz, 3000))
        Dim floor As Double = -110 + 10 * Math.Log10(rbwHz / 10000) + attenuate - If(lna, 12, 0)
        Dim power As Double = Math.Pow(10, floor / 10)
        Dim lines As New List(Of KeyValuePair(Of Double, Double))(signals)
        If Not spur Then
            For k As Double = 24000000.0 To f + rbwHz * 4 Step 24000000.0
                lines.Add(New KeyValuePair(Of Double, Double)(k, -75))
            Next
        End If
        For Each s As KeyValuePair(Of Double, Double) In lines
            Dim x As Double = (f - s.Key) / rbwHz
            power += Math.Pow(10, (s.Value - 12 * x * x) / 10)
        Next
        Dim noise As Double = 0
        For i As Integer = 1 To 12
            noise += rnd.NextDouble - 0.5
        Next
        Return 10 * Math.Log10(power) + noise * Math.Sqrt(vbw / repeat)
    End Function
End Module
