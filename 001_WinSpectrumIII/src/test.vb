Imports System.IO

''' <summary>
''' Loads a whole binary file into memory, finds the first 'x' marker at or after byte 16, then
''' decodes each two-byte reading that follows into a scaled value and prints it to debug output
''' until '}' or the data runs out.
''' </summary>
Public Class test

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim sFile As String = "C:\Users\solvetia\downloads\raw.dat"

        Dim sBytes(-1) As Byte

        Using s As New FileStream(sFile, FileMode.Open, FileAccess.Read)
            ' Upper bound Length - 1 gives exactly Length elements, so one Read fills the array.
            ReDim sBytes(CInt(s.Length - 1))
            s.Read(sBytes, 0, CInt(s.Length))
        End Using

        Dim sindex As Integer = 16

        Do While sindex < sBytes.Length AndAlso sBytes(sindex) <> Asc("x")
            sindex += 1
        Loop

        ' Each reading is 'x' plus two bytes; '}' ends them.
        Do While sindex + 2 < sBytes.Length AndAlso sBytes(sindex) <> Asc("}")

            ' A misaligned marker halts execution under the debugger.
            If sBytes(sindex) <> Asc("x") Then Stop
            sindex += 1
            ' Low byte first: bytes 0x00, 0x10 give 4096.
            Dim n As Integer = CInt(sBytes(sindex)) + CInt(sBytes(sindex + 1)) * 256
            ' Example: n = 4096 gives 128 - 176 = -48.
            Dim f As Double = n / 32.0 - 128 - 3 * 16
            Debug.Print(CStr(f))

            sindex += 2
        Loop

    End Sub

End Class
