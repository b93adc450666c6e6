' Connects to a device-backed serial port and moves bytes through it. Open looks up a USB device
' by the form's VID and PID, takes its COM name, cleans it and passes it to the shared xj with the
' two shared 128-size buffers. Read, Write and close all go through xj and check the shared bErr
' flag first. Write and close set that flag on an exception, after which the guarded calls do
' nothing. All port state is Shared, so every RS232 instance uses the same port, buffers and flag.
Imports melravo
Imports System.Runtime.InteropServices
Imports System.Runtime.Remoting.Contexts
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms

<Synchronization()> Public Class RS232

    Private nom As String
    Private frm1 As WinSpectrum_III
    ''' <summary>
    ''' Only the bErr setter changes this value, and while it is True every guarded call returns
    ''' early.
    ''' </summary>
    Public Shared bErr1 As Boolean = False
    Public Shared xj As New Xj_Jh
    Public Shared inBuf As New miBuffer(128)
    Public Shared outBuf As New miBuffer(128)
    Public Shared COMport As String = ""

    Sub New(frm1 As WinSpectrum_III)
        Me.frm1 = frm1
    End Sub

    ''' <summary>
    ''' n is only a tag written to the log when the flag is set True; the getter ignores it.
    ''' </summary>
    Public Shared Property bErr(Optional ByVal n As Integer = -1) As Boolean
        Get
            Return bErr1
        End Get
        Set(ByVal value As Boolean)
            bErr1 = value
            If value Then
                Form_Log.logfile(Nothing, "bErr=" & value.ToString & " n=" & n.ToString)
            End If
        End Set
    End Property
    Public Function Open(Optional ByVal noms As String() = Nothing) As Boolean
        ' An already open port returns True without reconnecting.
        If xj.IsOpen Then Return True
        ' Only a call without noms connects; passing any array returns False.
        If noms Is Nothing Then
            Form_Log.logfile(Nothing, "Connecting...")
            Dim connected As Boolean = USBClass.GetUSBDevice(frm1.VID, frm1.PID, frm1.DP, True)
            If (connected) Then
                Form_Log.logfile(Nothing, "Connected...")
                COMport = frm1.DP.COMPort
                ' For example, "COM COM5" or "com  COM5" becomes "COM5", regardless of case.
                COMport = Regex.Replace(COMport, "(?i)COM\s*COM", "COM")
                Application.DoEvents()
                Thread.Sleep(20)
                Application.DoEvents()
                ' The \\.\ form is the Win32 device path, which port names above COM9 require.
                If xj.Open("\\.\" & COMport, inBuf, outBuf) Then
                    Form_Log.logfile(Nothing, "...to port: " & COMport)
                    Return True
                Else
                    Form_Log.logfile(Nothing, "Port is Closed" & COMport)
                    Return False
                End If
            End If
        End If

        Return False
    End Function
    <DllImport("kernel32.dll", EntryPoint:="CreateFile", SetLastError:=True, CharSet:=CharSet.Auto)>
    Public Shared Function CreateFile(ByVal lpFileName As String,
    ByVal dwDesiredAccess As Integer,
    ByVal dwShareMode As Integer,
        securityAttrs As IntPtr,
        dwCreationDisposition As Integer,
        dwFlagsAndAttributes As Integer,
        hTemplateFile As IntPtr) As SafeHandle
    End Function
    <DllImport("kernel32.dll", EntryPoint:="Wow64DisableWow64FsRedirection")>
    Public Shared Function DisableWow64Redirection(ByRef output As IntPtr) As Boolean
    End Function

    <DllImport("kernel32.dll", EntryPoint:="Wow64RevertWow64FsRedirection")>
    Public Shared Function RevertWow64Redirection(ByRef handle As IntPtr) As Boolean
    End Function
    Public Function Read(ByRef b As Byte(), Optional bIsPTT As Boolean = False) As Integer
        Read = 0
        Try
            If (bErr(-2)) Then Exit Function ' error
            ' Locking on a string literal shares the lock with any code that locks the same
            ' interned literal.
            SyncLock "rd"
                ' b stays pinned during the call and is released in Finally, even if the read
                ' throws.
                Dim handle As GCHandle = GCHandle.Alloc(b, GCHandleType.Pinned)
                Dim rd As Integer
                Try
                    rd = xj.Read(b, b.Length)
                Finally
                    handle.Free()
                End Try
                ' Any nonzero rd returns 1 and zero returns 0, so the count itself is not passed
                ' back.
                If rd <> 0 Then
                    Read = 1
                End If


            End SyncLock
        Catch ex As Exception
            ' A read exception returns 0 but, unlike Write, leaves bErr unset.
            Read = 0
        End Try

    End Function


    Public Function Write(ByVal b As Byte()) As Integer
        Write = 0
        Try
            SyncLock "Write232b2"
                ' The jump skips the write, leaves the lock and returns 0.
                If (bErr(5)) Then GoTo fic  ' error

                Write = xj.Write(b, b.Length)


            End SyncLock
fic:
        Catch ex As Exception
            bErr(5) = True
            Form_Log.logfile(ex, "")
        End Try

    End Function
    Public Function Write(ByVal b As Byte) As Integer
        Write = 0
        Try
            SyncLock "Write232byte"
                If (bErr(6)) Then GoTo fic  ' error
                ' A closed port returns 0. An open one returns 1 whatever xj.Write reports.
                If xj.IsOpen Then
                    xj.Write(New Byte() {b}, 1)
                    Return 1
                End If

fic:
            End SyncLock
        Catch ex As Exception
            bErr(6) = True
            Form_Log.logfile(ex, "")
        End Try

    End Function
    Public Sub close()
        If xj Is Nothing Then Exit Sub
        Try
            If (bErr(14)) Then Exit Sub   ' error
            If (Not xj.IsOpen) Then Exit Sub
            SyncLock "serialPortClose"
                xj.close()
            End SyncLock
        Catch ex As Exception
            ' The close error is logged with tag 7, although the flag was checked with tag 14.
            bErr(7) = True
        End Try
    End Sub

End Class
