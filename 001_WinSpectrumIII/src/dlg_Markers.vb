' Edits the spectrum markers held in objFreq. The constructor builds one row of controls per
' marker by copying the designer row, Shown fills the rows from the markers, and OK, Apply or any
' tolerance change writes the rows back. Rows are kept in vControls and are also tagged with their
' marker index, so lookups go either through a row array or through Me.Controls filtered by Tag in
' SelectControls. Delta combos link two markers and are converted to and from objFreq.lstDelta
' with an index that skips the row's own marker. bMkrInit gates SetIntoFields and SetFromFields so
' that values set in code do not re-enter through ValueChanged, and it stays True from
' construction until the dialog is shown.
Option Explicit On

Public Class dlg_Markers

     ''' <summary>
     ''' SelectControls accepts this mode but returns the same controls for either value, because a
     ''' name that starts with the text also contains it.
     ''' </summary>
     Public Enum startOrContains
        starts
        contains
    End Enum

    ''' <summary>
    ''' One control array per marker: row 0 holds the designer controls and rows 1 to vMkrLen-1 hold
    ''' the copies built in CopyControls, all in the same column order (number, on/off, frequency
    ''' label and box, unit group and its four radio buttons, tolerance, delta).
    ''' </summary>
    Dim vControls(vMkrLen - 1)() As Control 'Para copiar los controles y crear los conjuntos
    Public marker As Marker ' Para marcadores
    Public iMarker As Integer
    ''' <summary>
    ''' True during construction, while SetIntoFields or SetFromFields runs, and until Shown clears
    ''' it; both methods return at once while it is set, so ValueChanged events raised by values set
    ''' in code do nothing.
    ''' </summary>
    Dim bMkrInit As Boolean = False 'Para evitar recursividad

    Public Sub New()

        InitializeComponent()

        Me.Text = Msg.GetMessage(23) 'Update Lenguaje: Markers
        ' Kept True until the Shown handler, so tolerance values set while copying controls cannot
        ' trigger SetFromFields.
        bMkrInit = True
        CopyControls()


    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' SetFromFields also returns False when bInit is not set or another update is running,
        ' which keeps the dialog open too; an exception inside it is caught and the dialog still
        ' closes with OK.
        Try
            ' A frequency that fails to parse is marked red and keeps the dialog open.
            If Not SetFromFields() Then Exit Sub
        Catch ex As Exception

        End Try
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub InitLanguage()
        OK_Button.Text = Msg.GetMessage(66)
        Cancel_Button.Text = Msg.GetMessage(67)
        LblFrequency.Text = Msg.GetMessage(16)
        LblTolerance.Text = Msg.GetMessage(87)
        ' Copied rows are named after the designer control plus the row number (LblFrequency1,
        ' LblTolerance2), so the prefix test relabels every row, including row 0.
        For Each ctrl As Control In Me.Controls
            If ctrl.Name.StartsWith("LblFr") Then
                ctrl.Text = Msg.GetMessage(16)
            ElseIf ctrl.Name.StartsWith("LblTol") Then
                ctrl.Text = Msg.GetMessage(87)
            End If
        Next

    End Sub

    Public Sub initLanguages()

    End Sub

    Private Sub dlg_Markers_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            InitLanguage()
            ' Cleared before SetIntoFields, which returns at once while the flag is set; from here
            ' on, ValueChanged events write back to the markers.
            Me.bMkrInit = False
            SetIntoFields()

        Catch ex As Exception

        End Try
    End Sub
    Public Sub CopyControls()
        Try

            ' Each marker row takes 50 pixels plus a 100-pixel margin; with four markers the form
            ' is 300 high.
            Me.Height = vMkrLen * 50 + 100
            vControls(0) = {LblNum, CBoxOnOff, LblFrequency, TbFreq, GroupBox1, rbHz, rbKHz, rbMHz, rbGHz, LblTolerance, NumTolerance, LblPercentage, LblDelta, CBoxDelta}
            For i As Integer = 0 To vControls(0).Length - 1
                ' Row 0 gets the string tag "0", while copied rows get the Integer tag j further
                ' down; later lookups compare tags both with integers and with i.ToString.
                vControls(0)(i).Tag = "0"
            Next

            'Inicialización de Delta
            CBoxDelta.Items.Add("Off")
            ' Row 0 is marker 1, so its delta list is Off followed by 2 to vMkrLen; the copied
            ' rows build the same kind of list, each skipping its own number.
            For i As Integer = 2 To vMkrLen
                CBoxDelta.Items.Add(String.Format("{0}", i))
            Next
            CBoxDelta.SelectedIndex = 0

            'Copiar controles
            For j As Integer = 1 To vMkrLen - 1

                ReDim vControls(j)(vControls(0).Length - 1)
                Dim GrouBx0 As GroupBox = Nothing
                ' The four radio buttons of this row, filled in designer order Hz, kHz, MHz, GHz;
                ' GrouBx0 is already set when they arrive because the GroupBox comes before them
                ' in row 0.
                Dim rbs(3) As RadioButton
                Dim ir As Integer = 0

                For i As Integer = 0 To vControls(0).Length - 1

                    If vControls(0)(i).Name.StartsWith("Lbl") Then
                        vControls(j)(i) = New Label
                        If vControls(0)(i).Name.StartsWith("LblNum") Then
                            ' Marker numbers shown are 1-based, so row j is labelled j+1.
                            vControls(j)(i).Text = (j + 1).ToString & "."
                        ElseIf vControls(0)(i).Name.StartsWith("LblFr") Then
                            vControls(j)(i).Text = Msg.GetMessage(31)
                        ElseIf vControls(0)(i).Name.StartsWith("LblTol") Then
                            vControls(j)(i).Text = Msg.GetMessage(87)
                        ElseIf vControls(0)(i).Name.StartsWith("LblPer") Then
                            vControls(j)(i).Text = "%"
                        ElseIf vControls(0)(i).Name.ToLower.Contains("delta") Then
                            vControls(j)(i).Text = vControls(0)(i).Text
                        End If

                    ElseIf vControls(0)(i).Name.StartsWith("CBox") Then
                        vControls(j)(i) = New ComboBox
                        Dim cbox As ComboBox = CType(vControls(0)(i), ComboBox)
                        If InStr(vControls(0)(i).Name.ToLower, "delta") > 0 Then
                            'CBoxDelta
                            CType(vControls(j)(i), ComboBox).Items.Add("Off")

                            ' Row j lists every marker number except its own j+1; with four
                            ' markers, row 1 holds Off, 1, 3, 4, which is the layout
                            ' SetIntoDeltaFields and SetFromDeltaFields convert to and from marker
                            ' indexes.
                            For ii As Integer = 1 To vMkrLen
                                If ii <> j + 1 Then
                                    CType(vControls(j)(i), ComboBox).Items.Add(String.Format("{0}", ii))
                                End If
                            Next
                            CType(vControls(j)(i), ComboBox).SelectedIndex = 0
                        Else 'items (Off Peak Frequency)
                            For k As Integer = 0 To cbox.Items.Count - 1
                                CType(vControls(j)(i), ComboBox).Items.Add(cbox.Items(k))
                            Next
                        End If
                        CType(vControls(j)(i), ComboBox).SelectedIndex = 0
                    ElseIf vControls(0)(i).Name.StartsWith("Tb") Then
                        vControls(j)(i) = New TextBox

                    ElseIf vControls(0)(i).Name.StartsWith("Group") Then 'cuando comienza el GroupBox
                        vControls(j)(i) = New GroupBox
                        GrouBx0 = CType(vControls(j)(i), GroupBox)
                        ' This name is replaced further down by the designer name plus j, as with
                        ' every other copy.
                        GrouBx0.Name = "GroupBox" + j.ToString

                    ElseIf vControls(0)(i).Name.StartsWith("rb") Then 'Cuando comienzan los radio buttons
                        vControls(j)(i) = New RadioButton
                        vControls(j)(i).Text = vControls(0)(i).Text
                        rbs(ir) = CType(vControls(j)(i), RadioButton)
                        ir += 1
                        GrouBx0.Controls.Add(rbs(ir - 1))

                    ElseIf vControls(0)(i).Name.StartsWith("Num") Then
                        vControls(j)(i) = New NumericUpDown
                        CType(vControls(j)(i), NumericUpDown).Value = 5
                        CType(vControls(j)(i), NumericUpDown).DecimalPlaces = CType(vControls(0)(i), NumericUpDown).DecimalPlaces
                        CType(vControls(j)(i), NumericUpDown).Minimum = CType(vControls(0)(i), NumericUpDown).Minimum
                        CType(vControls(j)(i), NumericUpDown).Maximum = CType(vControls(0)(i), NumericUpDown).Maximum
                        CType(vControls(j)(i), NumericUpDown).Increment = CType(vControls(0)(i), NumericUpDown).Increment
                        ' Copies share the tolerance handler, so a change in any row runs
                        ' SetFromFields for all markers; bMkrInit keeps this inert until the
                        ' dialog is shown.
                        AddHandler CType(vControls(j)(i), NumericUpDown).ValueChanged, AddressOf NumTolerance_ValueChanged
                        CType(vControls(j)(i), NumericUpDown).BackColor = CType(vControls(0)(i), NumericUpDown).BackColor


                    End If

                    Dim ctrl As Control = vControls(j)(i)
                    ctrl.Name = vControls(0)(i).Name + j.ToString
                    ctrl.Size = vControls(0)(i).Size
                    ctrl.Left = vControls(0)(i).Left
                    ' Rows stack 50 pixels apart; radio buttons also receive this offset and have
                    ' it removed once they are back inside their group box.
                    ctrl.Top = vControls(0)(i).Top + 50 * j

                    ' Radio buttons sit at indexes 5 to 8, which are never below rbs.Length, so
                    ' they are also added to the form and leave the group box; the loop after this
                    ' one moves them back.
                    If i >= rbs.Length OrElse vControls(j)(i) IsNot rbs(i) Then
                        Me.Controls.Add(vControls(j)(i))
                    End If

                Next ' vControls(0).Length - 1

                'Recolocar los RadioButton
                For i As Integer = 0 To rbs.Length - 1
                    ' Adding each button to the group box takes it off the form again, and Top
                    ' drops by the row offset because its position is now relative to the group
                    ' box.
                    GrouBx0.Controls.Add(rbs(i))
                    With rbs(i)
                        .Top -= 50 * j
                    End With

                Next

                'Corrección para dejar seleccionado
                For i As Integer = 0 To rbs.Length - 1
                    ' Only the MHz button's lower-case name (rbmhz1 and so on) contains "m", so
                    ' MHz is the default unit of each copied row.
                    If InStr(rbs(i).Name.ToLower, "m") > 0 Then
                        rbs(i).Checked = True
                    End If
                Next

                'Agregar el tag
                For i As Integer = 0 To vControls(j).Length - 1
                    ' The Integer tag j lets SelectControls and the Tag tests in SetFromFields
                    ' find this row's controls among Me.Controls.
                    vControls(j)(i).Tag = j
                    vControls(j)(i).Visible = True
                Next
                GrouBx0.Visible = True

            Next ' vMkr

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies each objFreq marker into its row through the vControls row arrays, then restores the
    ''' deltas; the flag blocks the ValueChanged events that the tolerance assignments raise.
    ''' </summary>
    Public Sub SetIntoFields()
        If bMkrInit Then Exit Sub
        bMkrInit = True
        Try
            For i As Integer = 0 To vMkrLen - 1
                Dim mk As Marker = objFreq.vMarkers(i)
                Dim cboxOnOff As ComboBox = CType(SelectControls(vControls(i), "CBoxOnOff", startOrContains.starts)(0), ComboBox)
                If mk.Tipo = MarkerType.off Then
                    cboxOnOff.SelectedItem = "Off"
                ElseIf mk.Tipo = MarkerType.frequency Then
                    cboxOnOff.SelectedItem = "Frequency"
                ElseIf mk.Tipo = MarkerType.peak Then
                    cboxOnOff.SelectedItem = "Peak"
                End If

                'Conmutación a frecuencias (Se ha hecho con SelesctControls con lo que no hay tag en vTb
                Dim vTb() As Control = SelectControls(vControls(i), "Tb", startOrContains.starts)
                ' SetFromFields reads this text back and multiplies it by the unit checked below.
                vTb(0).Text = Dlg_Freq.FreqToStr(mk.InitialFr, False, False)
                ' Radio Buttons
                Dim vrb() As Control = SelectControls(vControls(i), "rb", startOrContains.starts)
                ' The unit follows the magnitude: 2.4e9 selects GHz, 433e6 selects MHz, 5000
                ' selects kHz and 50 selects Hz; zero or a negative frequency falls back to MHz.
                If mk.InitialFr >= 1000000000 Then
                    CType(SelectControls(vrb, "G", startOrContains.contains)(0), RadioButton).Checked = True
                ElseIf mk.InitialFr >= 1000000 Then

                    CType(SelectControls(vrb, "M", startOrContains.contains)(0), RadioButton).Checked = True
                ElseIf mk.InitialFr >= 1000 Then

                    CType(SelectControls(vrb, "K", startOrContains.contains)(0), RadioButton).Checked = True
                ElseIf mk.InitialFr > 0 Then
                    ' The full "rbHz" is needed here, because "Hz" alone is contained in every
                    ' unit button's name.
                    CType(SelectControls(vrb, "rbHz", startOrContains.contains)(0), RadioButton).Checked = True
                Else
                    CType(SelectControls(vrb, "M", startOrContains.contains)(0), RadioButton).Checked = True

                End If

                Dim vNum() As Control = SelectControls(vControls(i), "NumTolerance", startOrContains.starts)
                ' Assigning the value raises ValueChanged, and SetFromFields returns at once
                ' because bMkrInit is set.
                CType(vNum(0), NumericUpDown).Value = CType(mk.Tolerance, Decimal)

            Next

            SetIntoDeltaFields()
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        Finally
            ' Reset even after a logged error, otherwise later writes would be blocked.
            bMkrInit = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns, in input order, the controls whose name contains text, optionally only those whose
    ''' Tag equals tag, where -1 means no filter. Callers take element (0), so an empty result
    ''' throws, and their own handlers catch it.
    ''' </summary>
    Public Function SelectControls(ByVal vControls() As Control, ByVal text As String, ByVal startContains As startOrContains, Optional tag As Integer = -1) As Control()
        Dim vCtrl As New List(Of Control)
        For Each ctrl As Control In vControls
            If tag > -1 AndAlso ctrl.Tag <> tag Then Continue For

            ' Both branches add the control, so any name containing text matches whatever
            ' startContains says.
            If ctrl.Name.StartsWith(text) Then
                vCtrl.Add(ctrl)
            ElseIf ctrl.Name.Contains(text) Then
                vCtrl.Add(ctrl)
            End If
        Next

        Return vCtrl.ToArray

    End Function

    Private Sub BtnApply_Click(sender As System.Object, e As System.EventArgs) Handles BtnApply.Click
        Try
            ' The Boolean result is ignored; a parse failure shows only as the red text box.
            SetFromFields()
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try


    End Sub

    ''' <summary>
    ''' Sets each delta combo from objFreq.lstDelta, finding the combo of Delta.marker1 among all
    ''' form controls by its tag.
    ''' </summary>
    Sub SetIntoDeltaFields()
        'Inicializar
        Dim lstCtrl As New List(Of Control)
        For Each Ctrl As Control In Me.Controls
            lstCtrl.Add(Ctrl)
        Next

        For Each mDelta As Delta In objFreq.lstDelta

            Dim i As Integer = mDelta.marker1
            ' Both the delta label and the delta combo match "Delta"; the label is skipped below.
            Dim vMkrTxt() As Control = SelectControls(lstCtrl.ToArray, "Delta", startOrContains.contains, mDelta.marker1)

            For Each ctrl As Control In vMkrTxt
                If ctrl.Name.ToLower.StartsWith("lbl") Then
                    Continue For
                End If
                ' Each combo lists every marker but its own, so the index skips marker i.
                CType(ctrl, ComboBox).SelectedIndex = If(mDelta.marker2 < i, mDelta.marker2 + 1, mDelta.marker2)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds objFreq.lstDelta from the combos: each delta combo not set to Off adds one Delta
    ''' from its row's marker to the selected marker.
    ''' </summary>
    Sub SetFromDeltaFields()
        Try

            'Inicializar
            Dim lstCtrl As New List(Of Control)
            For Each Ctrl As Control In Me.Controls
                lstCtrl.Add(Ctrl)
            Next

            ' Cleared first, so a combo set to Off drops its earlier delta; an exception after
            ' this leaves the list partly filled.
            objFreq.lstDelta.Clear()

            Dim vMkrCbox() As Control = SelectControls(lstCtrl.ToArray, "Delta", startOrContains.contains)

            'Solo hace referencia a los Cboxes Delta
            For i As Integer = 0 To vMkrCbox.Length - 1
                If vMkrCbox(i).Name.ToLower.StartsWith("lbl") Then Continue For

                Dim cbbx As ComboBox = CType(vMkrCbox(i), ComboBox)
                If cbbx.SelectedIndex > 0 Then
                    ' The tag is the combo's marker; its items skip that marker.
                    Dim iMkr As Integer = CInt(cbbx.Tag)
                    ' Inverse of SetIntoDeltaFields: for marker 2 the items are Off, 1, 2, 4, so
                    ' index 1 gives marker 0 and index 3 gives marker 3.
                    objFreq.lstDelta.Add(New Delta(iMkr, If(cbbx.SelectedIndex <= iMkr, cbbx.SelectedIndex - 1, cbbx.SelectedIndex)))
                End If
            Next
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes every row back to objFreq.vMarkers and then the deltas. Returns False without changes
    ''' when bInit is not set or an update is running, and False with the box in red when a
    ''' frequency does not parse, leaving the earlier markers already written; otherwise True, even
    ''' after a logged exception.
    ''' </summary>
    Public Function SetFromFields() As Boolean
        If Not bInit Then Return False
        If bMkrInit Then Return False
        bMkrInit = True
        Try
            Dim lstCtrl As New List(Of Control)
            For Each Ctrl As Control In Me.Controls
                lstCtrl.Add(Ctrl)
            Next

            For i As Integer = 0 To vMkrLen - 1


                Dim mk As Marker = objFreq.vMarkers(i)
                mk.iPto = i

                Dim vMkrCbox() As Control = SelectControls(lstCtrl.ToArray, "OnOff", startOrContains.contains, i)
                ' Without an on/off combo for this marker, the rest of the loop and the delta
                ' update are skipped, yet True is still returned.
                If vMkrCbox.Length = 0 Then Exit Try
                Dim ccbx As ComboBox = CType(vMkrCbox(0), ComboBox)
                ' Any other selected item leaves Tipo unchanged.
                Select Case ccbx.SelectedItem
                    Case "Off"
                        mk.Tipo = MarkerType.off
                    Case "Peak"
                        mk.Tipo = MarkerType.peak
                    Case "Frequency"
                        mk.Tipo = MarkerType.frequency
                End Select


                Dim vMkrTb() As Control = SelectControls(lstCtrl.ToArray, "Tb", startOrContains.starts)
                ' Stays 0 when no text box carries this marker's tag, which gives a frequency of
                ' 0.
                Dim dFr As Double = 0
                For j As Integer = 0 To vMkrTb.Length - 1
                    If vMkrTb(j).Tag = i.ToString Then
                        Dim tb As TextBox = CType(vMkrTb(j), TextBox)
                        If Not Double.TryParse(tb.Text, numStyles, userCI, dFr) Then
                            tb.BackColor = Color.Red
                            Return False
                        Else
                            tb.BackColor = Color.White
                        End If
                    End If


                Next

                'Asignar la Frecuencia al marcador
                Dim iEsc As Integer = -1
                ' The unit buttons live inside the group box, not in Me.Controls, so this marker's
                ' group is found by tag and its children are searched instead.
                Dim vGrBox As New List(Of GroupBox)
                For j As Integer = 0 To Me.Controls.Count - 1
                    If Me.Controls(j).Name.StartsWith("Gr") Then
                        If Me.Controls(j).Tag = i Then
                            vGrBox.Add(CType(Me.Controls(j), GroupBox))
                        End If
                    End If
                Next

                Dim lstgroupbox As New List(Of Control)
                For Each ctrl As Control In vGrBox(0).Controls
                    lstgroupbox.Add(ctrl)
                Next

                ' Units are tried in the order GHz, MHz, kHz; when none of them is checked, the
                ' scale stays 1 (Hz).
                vMkrTb = SelectControls(lstgroupbox.ToArray, "rbG", startOrContains.starts, i)
                For j As Integer = 0 To vMkrTb.Length - 1

                    If vMkrTb(j).Tag = i.ToString Then
                        Dim rbtn As RadioButton = CType(vMkrTb(j), RadioButton)
                        If rbtn.Checked Then
                            iEsc = 1000000000
                            Exit For
                        End If
                    End If

                Next

                If iEsc = -1 Then
                    vMkrTb = SelectControls(lstgroupbox.ToArray, "rbM", startOrContains.starts, i)
                    For j As Integer = 0 To vMkrTb.Length - 1

                        If vMkrTb(j).Tag = i.ToString Then
                            Dim rbtn As RadioButton = CType(vMkrTb(j), RadioButton)
                            If rbtn.Checked Then
                                iEsc = 1000000
                                Exit For
                            End If
                        End If
                    Next
                End If

                If iEsc = -1 Then
                    vMkrTb = SelectControls(lstgroupbox.ToArray, "rbK", startOrContains.starts, i)
                    For j As Integer = 0 To vMkrTb.Length - 1

                        If vMkrTb(j).Tag = i.ToString Then
                            Dim rbtn As RadioButton = CType(vMkrTb(j), RadioButton)
                            If rbtn.Checked Then
                                iEsc = 1000
                                Exit For
                            End If
                        End If
                    Next
                End If

                If iEsc = -1 Then iEsc = 1
                ' Example: text 2.4 with GHz checked gives 2.4e9 for both the initial and the
                ' current frequency.
                mk.InitialFr = dFr * iEsc
                mk.Freq = dFr * iEsc

                vMkrTb = SelectControls(lstCtrl.ToArray, "NumTolerance", startOrContains.starts, i)

                For j As Integer = 0 To vMkrTb.Length - 1
                    ' Cuidado con el Tag
                    If vMkrTb(j).Tag = i.ToString Then
                        Dim nUD As NumericUpDown = CType(vMkrTb(j), NumericUpDown)
                        mk.Tolerance = CType(nUD.Value, Single)
                    End If
                Next
            Next
            SetFromDeltaFields()
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        Finally
            bMkrInit = False
        End Try
        ' Reached after the Finally, also when an exception was caught and logged.
        Return True
    End Function


    ''' <summary>
    ''' Handles row 0 directly and every copy through AddHandler; each change rewrites all markers
    ''' and deltas.
    ''' </summary>
    Private Sub NumTolerance_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NumTolerance.ValueChanged
        Try
            SetFromFields()
        Catch
        End Try
    End Sub

End Class
