''' <summary>
''' Identifies the graph that asked for a conversion and whether its values are rounded.
''' </summary>
Public Class CSender
    Public nID As Integer
    Public redondeo As Boolean

    Public Sub New(nID As Integer, redondeo As Boolean)
        Me.nID = nID
        Me.redondeo = redondeo
    End Sub
End Class
