Imports System.Collections.Specialized

''' <summary>
''' The user's stored settings, kept as Frequency text in My.Settings.Frequency. Its Owner is the
''' Dlg_Freq that a loaded entry goes into.
''' </summary>
Public Class Dlg_Stock

    ''' <summary>
    ''' The settings that Store adds, as SetIntoFields last gave them.
    ''' </summary>
    Dim frStock As Frequency

    Public Sub SetIntoFields(fr As Frequency)
        frStock = Frequency.CopyFrom(fr)
    End Sub

    Private Sub Dlg_Stock_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = Msg.GetMessage(84)
        BtnStore.Text = Msg.GetMessage(90)
        BtnLoad.Text = Msg.GetMessage(91)
        BtnDelete.Text = Msg.GetMessage(92)
        Close_Button.Text = Msg.GetMessage(93)
        FillList()
    End Sub

    Sub FillList()
        If My.Settings.Frequency Is Nothing Then My.Settings.Frequency = New StringCollection
        LstStock.Items.Clear()
        For Each s As String In My.Settings.Frequency
            Dim fr As Frequency = Frequency.parse(s)
            LstStock.Items.Add(String.Format("{0} - {1}   {2} pts", Dlg_Freq.FreqToStr(fr.startFr), Dlg_Freq.FreqToStr(fr.stopFr), fr.nPts))
        Next
    End Sub

    Public Sub BtnStore_Click(sender As Object, e As EventArgs) Handles BtnStore.Click
        If frStock Is Nothing Then Exit Sub
        If My.Settings.Frequency Is Nothing Then My.Settings.Frequency = New StringCollection
        My.Settings.Frequency.Add(frStock.ToString)
        FillList()
        LstStock.SelectedIndex = LstStock.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Puts the chosen entry into the owning Dlg_Freq and applies it there.
    ''' </summary>
    Public Sub BtnLoad_Click(sender As Object, e As EventArgs) Handles BtnLoad.Click, LstStock.DoubleClick
        Try
            If LstStock.SelectedIndex < 0 Then Exit Sub
            Dim dlg As Dlg_Freq = DirectCast(Me.Owner, Dlg_Freq)
            dlg.SetIntoFields(Frequency.parse(My.Settings.Frequency(LstStock.SelectedIndex)))
            dlg.BtnApply_Click(Nothing, Nothing)
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    Public Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        Dim i As Integer = LstStock.SelectedIndex
        If i < 0 Then Exit Sub
        My.Settings.Frequency.RemoveAt(i)
        FillList()
        LstStock.SelectedIndex = Math.Min(i, LstStock.Items.Count - 1)
    End Sub

    Private Sub Close_Button_Click(sender As Object, e As EventArgs) Handles Close_Button.Click
        Me.Close()
    End Sub
End Class
