Imports melravo
Imports System.Runtime.InteropServices

Namespace Global.xjjo

    ''' <summary>
    ''' Serial port over the kernel32 calls of melravo.miDll. Reads and writes go through the
    ''' miBuffer buffers handed to Open.
    ''' </summary>
    Public Class Xj_Jh
        Shared ReadOnly INVALID_HANDLE_VALUE As New IntPtr(-1)
        Dim handle As IntPtr = INVALID_HANDLE_VALUE
        Dim inBuf As miBuffer
        Dim outBuf As miBuffer

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return handle <> INVALID_HANDLE_VALUE
            End Get
        End Property

        ''' <summary>
        ''' A read waits at most a second for what it asks.
        ''' </summary>
        Public Function Open(name As String, inBuf As miBuffer, outBuf As miBuffer) As Boolean
            ' GENERIC_READ Or GENERIC_WRITE, OPEN_EXISTING
            handle = miDll.CreateFile(name, &HC0000000UI, 0, 0, 3, 0, 0)
            If Not IsOpen Then Return False
            Me.inBuf = inBuf
            Me.outBuf = outBuf
            Dim tm As New _COMMTIMEOUTS With {.ReadTotalTimeoutConstant = 1000, .WriteTotalTimeoutConstant = 1000}
            miDll.SetCommTimeouts(handle, tm)
            Return True
        End Function

        ''' <summary>
        ''' Returns the count read into b, 0 when nothing came.
        ''' </summary>
        Public Function Read(b As Byte(), n As Integer) As Integer
            Dim rd As Integer = 0
            Dim pin As GCHandle = GCHandle.Alloc(inBuf.dato, GCHandleType.Pinned)
            Try
                ' A failed read (the device is gone) closes the port; a read that timed out leaves it open.
                If miDll.ReadFile(handle, pin.AddrOfPinnedObject, n, rd, 0) = 0 Then
                    close()
                    Return 0
                End If
            Finally
                pin.Free()
            End Try
            Array.Copy(inBuf.dato, b, rd)
            Return rd
        End Function

        Public Function Write(b As Byte(), n As Integer) As Integer
            Dim wr As Integer = 0
            Array.Copy(b, outBuf.dato, n)
            miDll.WriteFile(handle, outBuf.dato, n, wr, 0)
            Return wr
        End Function

        Public Sub close()
            miDll.CloseHandle(handle)
            handle = INVALID_HANDLE_VALUE
        End Sub
    End Class
End Namespace
