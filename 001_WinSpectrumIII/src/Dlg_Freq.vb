' Dialog for editing the sweep settings held in the shared WinSpectrum_III.objFreq: start/stop or
' center/span with a unit group per field, gain axis limits, points, RBW/VBW/attenuation,
' normalization and display options. SetIntoFields installs a Frequency as the shared object and
' refills every control from it. Many change and focus handlers then write single values straight
' back into the shared object, while SetFromFields builds a separate Frequency from the controls
' so OK can tell whether anything changed. Load takes a snapshot that Cancel restores. OK and
' Apply fold the pending RBW/VBW/attenuation flags into WinSpectrum_III.bSendRBWVRWAttenuate and
' redraw through the main form.
Imports System.Globalization
Imports xjjo


Public Class Dlg_Freq
    ''' <summary>
    ''' OK clears this at its start and sets it again in its Finally. The start/stop focus handler
    ''' also clears it. While it is False, tbCenterBW_LostFocus returns at once, so after a
    ''' start/stop edit the center/span fields are ignored until OK has run.
    ''' </summary>
    Public bBorrar As Boolean = False

    ''' <summary>
    ''' Main form instance used for picture box restore, UpdateFrequencySafe, BG and UpdateMeSafe;
    ''' it is dereferenced without a check, so it must be assigned before OK, Apply or the redraw
    ''' handlers run.
    ''' </summary>
    Public mi As WinSpectrum_III

    ''' <summary>
    ''' Set by the RBW, VBW and attenuation combo handlers only when the new selection differs from
    ''' the shared object's value; OK turns them into the shared send flag and then resets them.
    ''' </summary>
    Dim bSendRBW As Boolean
    Dim bSendVRW As Boolean
    Dim bSendAttenuate As Boolean

    ''' <summary>
    ''' Snapshot of the shared settings taken on Load and handed back to Set_WinSpectrum_III_objFreq
    ''' by Cancel.
    ''' </summary>
    Dim frOriginal As Frequency

    ''' <summary>
    ''' Adds a leading sign to the application's number styles so gain limits such as -110 parse in
    ''' the gain text boxes.
    ''' </summary>
    Public Shared numStyle As NumberStyles = NumberStyles.AllowLeadingSign Or WinSpectrum_III.numStyles

    ''' <summary>
    ''' Sender selects the behaviour: a real control hides the dialog; Nothing (from Apply or Stock)
    ''' keeps it visible; the string "skip" keeps it visible and returns after the redraw, before
    ''' the change check.
    ''' </summary>
    Public Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        bBorrar = False
        Try
            Try
                ' A failure here is logged and does not stop the rest of OK.
                mi.restauraPictureBox0()
            Catch ex As Exception
                Form_Log.logfile(ex, "")
            End Try


            ' The local flags can only raise the shared flag, never lower it; they are cleared so
            ' a later OK does not raise it again for the same edit.
            If bSendRBW = True OrElse bSendVRW = True OrElse bSendAttenuate = True Then
                WinSpectrum_III.bSendRBWVRWAttenuate = True
            End If
            bSendRBW = False
            bSendVRW = False
            bSendAttenuate = False

            UpdatePanel1()

            If sender IsNot Nothing Then
                If TypeOf sender Is String = False Then
                    Me.Hide()
                End If
            End If

            If TypeOf (sender) Is String Then
                If CStr(sender) = "skip" Then
                    Exit Sub
                End If
            End If

            ' The freshly built object is compared with the shared one by their string forms, and
            ' the main form is asked to update only when those strings differ.
            Dim objFreqAux As Frequency = SetFromFields()

            If objFreqAux.ToString <> WinSpectrum_III.objFreq.ToString Then
                mi.UpdateFrequencySafe(mi)
            End If
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        Finally
            ' Runs even after an exception, so the center/span handler is always re-armed once OK
            ' finishes.
            bBorrar = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when both texts parse with the user culture, start is below stop and start
    ''' is not negative. Each value is scaled by its own unit group, with Hz (factor 1) when no
    ''' other unit is checked. For example, start 100 with MHz and stop 1.5 with GHz give 1e8 and
    ''' 1.5e9. On failure a message is shown, and the ByRef outputs may already hold partial values.
    ''' </summary>
    Public Function parseStartStop(ByRef startFr As Double, ByRef stopFr As Double) As Boolean
        Dim bRet As Boolean = False
        Dim boxes As TextBox()
        Dim factor1 As Integer = 1, factor2 As Integer = 1
        Dim val As Double = 0
        Try

            boxes = {TbStartFr, TbStopFr}

            factor1 = 1
            If RbGHz.Checked Then
                ' 1e9 still fits in an Integer factor; the multiplication by val is done in
                ' Double.
                factor1 = 1000 * 1000 * 1000
            ElseIf RbMHz.Checked Then
                factor1 = 1000 * 1000
            ElseIf RbKHz.Checked Then
                factor1 = 1000
            End If
            factor2 = 1
            If RbGHz2.Checked Then
                factor2 = 1000 * 1000 * 1000
            ElseIf RbMHz2.Checked Then
                factor2 = 1000 * 1000
            ElseIf RbKHz2.Checked Then
                factor2 = 1000
            End If

            For cc As Integer = 0 To boxes.Length - 1
                val = 0
                ' The offending text is quoted in the message and False is returned, because bRet
                ' is still False.
                If Double.TryParse(boxes(cc).Text, WinSpectrum_III.numStyles, WinSpectrum_III.userCI, val) = False Then
                    Me.LblMsg.Text = String.Format(Msg.GetMessage(22), boxes(cc).Text)
                    Exit Function
                End If
                Select Case cc
                    Case 0
                        startFr = val * factor1
                    Case 1
                        stopFr = val * factor2
                End Select
            Next cc
            ' Equal values are rejected too, so a zero-width sweep is not accepted.
            If startFr >= stopFr Then
                Me.LblMsg.Text = Msg.GetMessage(24)
                Exit Function
            End If
            ' At this point stop already exceeds start, so only a negative start is rejected here.
            If startFr < 0 OrElse stopFr <= startFr Then
                Me.LblMsg.Text = String.Format(Msg.GetMessage(22), boxes(0).Text & " " & Msg.GetMessage(27) & " " & boxes(1).Text)
                Exit Function
            End If

            bRet = True

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Same scheme as parseStartStop for the center/span pair, except that the span group checks Hz
    ''' explicitly. For example, 433.92 with MHz and 2 with MHz give a center of 4.3392e8 and a span
    ''' of 2e6. The parse-failure message quotes both boxes whichever one failed.
    ''' </summary>
    Public Function parseCenterBW(ByRef center As Double, ByRef BW As Double) As Boolean
        Dim bRet As Boolean = False
        Dim boxes As TextBox()
        Dim factor1 As Integer = 1, factor2 As Integer = 1
        Dim val As Double

        Try

            boxes = {TbCenterFreq, TbBW}

            If RbGHz3.Checked Then
                factor1 = 1000 * 1000 * 1000
            ElseIf RbMHz3.Checked Then
                factor1 = 1000 * 1000
            ElseIf RbKHz3.Checked Then
                factor1 = 1000
            End If
            If RbGHz4.Checked Then
                factor2 = 1000 * 1000 * 1000
            ElseIf RbMHz4.Checked Then
                factor2 = 1000 * 1000
            ElseIf RbKHz4.Checked Then
                factor2 = 1000
            ElseIf rbHz4.Checked Then
                factor2 = 1
            End If

            For cc As Integer = 0 To boxes.Length - 1
                If Double.TryParse(boxes(cc).Text, WinSpectrum_III.numStyles, WinSpectrum_III.userCI, val) = False Then
                    Me.LblMsg.Text = String.Format(Msg.GetMessage(22), boxes(0).Text & " " & Msg.GetMessage(27) & " " & boxes(1).Text)
                    Exit Function
                End If
                Select Case cc
                    Case 0
                        center = val * factor1
                    Case 1
                        BW = val * factor2
                End Select
            Next cc
            ' The product is zero when either value is zero, so a zero center or a zero span
            ' returns False without setting a message.
            If center * BW = 0 Then
                Return False
            End If
            bRet = True

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Does nothing until the main form reports it is initialised. The offset control is limited to
    ''' 0 to 60 in steps of 0.1, and the stored offset is shown here only when it is below 60.
    ''' </summary>
    Public Sub dlg_Freq_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If Not WinSpectrum_III.bInit Then
                Exit Sub
            End If

            ' Taken before any field is edited, so Cancel can return to the settings the dialog
            ' opened with.
            frOriginal = Frequency.CopyFrom(WinSpectrum_III.objFreq)

            NumOffset.DecimalPlaces = 2
            NumOffset.Increment = 0.1D
            NumOffset.Minimum = 0
            NumOffset.Maximum = 60
            If WinSpectrum_III.objFreq.Offset < NumOffset.Maximum Then
                NumOffset.Value = WinSpectrum_III.objFreq.Offset
            End If


            ' SetIntoFields assigns Offset again without the range test; a value outside 0 to 60
            ' makes NumericUpDown throw, and its catch block then applies default values.
            SetIntoFields(WinSpectrum_III.objFreq)

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Restores the Load snapshot, but Set_WinSpectrum_III_objFreq carries over the current markers
    ''' and splitter distance, so those edits survive Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            Set_WinSpectrum_III_objFreq(frOriginal)
            DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when given the shared object itself. Otherwise it overwrites fr's markers and
    ''' splitter distance with the current shared ones, which mutates the argument, and then
    ''' installs CopyFrom(fr) as the shared object.
    ''' </summary>
    Public Sub Set_WinSpectrum_III_objFreq(fr As Frequency)
        If fr Is WinSpectrum_III.objFreq Then
            Exit Sub
        End If
        Dim cc As Integer
        For cc = 0 To WinSpectrum_III.vMkrLen - 1
            ' Each marker goes through its string form and Marker.parse, so fr receives marker
            ' objects of its own rather than references to the shared ones.
            fr.vMarkers(cc) = Marker.parse(WinSpectrum_III.objFreq.vMarkers(cc).ToString)
        Next cc

        fr.splitterDistance = WinSpectrum_III.objFreq.splitterDistance

        WinSpectrum_III.objFreq = Frequency.CopyFrom(fr)

    End Sub

    ''' <summary>
    ''' Also wired to the unit radio buttons, so changing a unit re-evaluates the text. Center and
    ''' span are derived: start 100 MHz and stop 200 MHz give a center of 150 MHz and a span of 100
    ''' MHz. SetIntoFields then reformats every field and re-chooses the unit radios from the
    ''' magnitudes.
    ''' </summary>
    Private Sub tbStartStop_LostFocus(sender As Object, e As EventArgs) Handles TbStartFr.LostFocus, TbStopFr.LostFocus, RbGHz.LostFocus, RbMHz.LostFocus, RbKHz.LostFocus, RbGHz2.LostFocus, RbMHz2.LostFocus, RbKHz2.LostFocus, rbHz2.LostFocus, rbHz.LostFocus
        Dim startFr As Double, stopFr As Double
        Try
            LblMsg.Text = ""

            If Not WinSpectrum_III.bInit Then
                Exit Sub
            End If

            ' Makes tbCenterBW_LostFocus ignore the focus loss that follows, so the reformatted
            ' center/span text is not parsed back in.
            bBorrar = False

            If parseStartStop(startFr, stopFr) Then
                WinSpectrum_III.objFreq.startFr = startFr
                WinSpectrum_III.objFreq.stopFr = stopFr
                WinSpectrum_III.objFreq.Center = (stopFr + startFr) / 2
                WinSpectrum_III.objFreq.BW = (stopFr - startFr)
                SetIntoFields(WinSpectrum_III.objFreq)
            End If
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Works the other way round: center 150 MHz with span 100 MHz gives start 100 MHz and stop 200
    ''' MHz. Runs only while bBorrar is True.
    ''' </summary>
    Private Sub tbCenterBW_LostFocus(sender As Object, e As EventArgs) Handles TbCenterFreq.LostFocus, TbBW.LostFocus, RbGHz3.LostFocus, RbMHz3.LostFocus, RbKHz3.LostFocus, rbHz3.LostFocus, RbGHz4.LostFocus, RbMHz4.LostFocus, RbKHz4.LostFocus, rbHz4.LostFocus
        Dim center As Double, BW As Double
        Try
            LblMsg.Text = ""

            If Not bBorrar Then
                Exit Sub
            End If

            If Not WinSpectrum_III.bInit Then
                Exit Sub
            End If

            bBorrar = True

            If parseCenterBW(center, BW) Then

                WinSpectrum_III.objFreq.Center = center
                WinSpectrum_III.objFreq.BW = BW
                WinSpectrum_III.objFreq.startFr = center - BW / 2
                WinSpectrum_III.objFreq.stopFr = center + BW / 2
                SetIntoFields(WinSpectrum_III.objFreq)
            End If


        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the captions from the numbered message table; a missing message is logged and leaves
    ''' the remaining captions unchanged.
    ''' </summary>
    Public Sub InitLanguage()
        Try
            Me.Text = Msg.GetMessage(80)

            LblStart.Text = Msg.GetMessage(20)
            LblStop.Text = Msg.GetMessage(21)

            LblPoints.Text = Msg.GetMessage(35) & ":"

            BtnApply.Text = Msg.GetMessage(45)

            LblShift.Text = Msg.GetMessage(49)



            ChkSpur.Text = Msg.GetMessage(32)


            LblTop.Text = Msg.GetMessage(11)
            lblBottom.Text = Msg.GetMessage(12)

            LblAttenuate.Text = Msg.GetMessage(51)

            ChkCustomSamples.Text = Msg.GetMessage(53)

            OK_Button.Text = Msg.GetMessage(66)
            Cancel_Button.Text = Msg.GetMessage(67)

            LblNoramlization.Text = Msg.GetMessage(70)
            LblCorrection.Text = Msg.GetMessage(71)

            LblCenterFreq.Text = Msg.GetMessage(25)
            LblSpan.Text = Msg.GetMessage(26)

            BtnStock.Text = Msg.GetMessage(84)

            LblAverage.Text = Msg.GetMessage(88)


        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Installs fr as the shared object and fills the controls from it. For each frequency, the
    ''' unit radio is chosen with the same thresholds FreqToStr uses, and the text is written
    ''' without a suffix and with four decimals, so parsing it back with the checked unit returns
    ''' the value: 2.4e9 gives GHz and "2.4000". A start or stop of 0 selects MHz and shows 0.0000;
    ''' a zero center or span leaves the radios unchanged, as does any negative value.
    ''' </summary>
    Public Sub SetIntoFields(fr As Frequency)

        Try

            Set_WinSpectrum_III_objFreq(fr)


            'Arrange rbs StartFr
            Select Case WinSpectrum_III.objFreq.startFr
                Case Is >= 1000 * 1000 * 1000
                    RbGHz.Checked = True
                Case Is >= 1000 * 1000
                    RbMHz.Checked = True
                Case Is >= 1000
                    RbKHz.Checked = True
                Case Is > 0
                    rbHz.Checked = True
                Case 0
                    RbMHz.Checked = True
            End Select
            ' Setting many of these controls raises their change handlers, which write the same
            ' values back into the shared object and may redraw.
            TbStartFr.Text = FreqToStr(WinSpectrum_III.objFreq.startFr, False, True)



            'Arrange rbs StopFr
            Select Case WinSpectrum_III.objFreq.stopFr
                Case Is >= 1000 * 1000 * 1000
                    RbGHz2.Checked = True
                Case Is >= 1000 * 1000
                    RbMHz2.Checked = True
                Case Is >= 1000
                    RbKHz2.Checked = True
                Case Is > 0
                    rbHz2.Checked = True
                Case 0
                    RbMHz2.Checked = True
            End Select
            TbStopFr.Text = FreqToStr(WinSpectrum_III.objFreq.stopFr, False, True)



            TbCenterFreq.Text = FreqToStr(WinSpectrum_III.objFreq.Center, False, True)

            'Arrage rbs CenterFreq
            Select Case WinSpectrum_III.objFreq.Center
                Case Is >= 1000 * 1000 * 1000
                    RbGHz3.Checked = True
                Case Is >= 1000 * 1000
                    RbMHz3.Checked = True
                Case Is >= 1000
                    RbKHz3.Checked = True
                Case Is > 0
                    rbHz3.Checked = True
                Case 0
            End Select
            TbBW.Text = FreqToStr(WinSpectrum_III.objFreq.BW, False, True)



            'Arrange rbs Span
            Select Case WinSpectrum_III.objFreq.BW
                Case Is >= 1000 * 1000 * 1000
                    RbGHz4.Checked = True
                Case Is >= 1000 * 1000
                    RbMHz4.Checked = True
                Case Is >= 1000
                    RbKHz4.Checked = True
                Case Is > 0
                    rbHz4.Checked = True
                Case 0
            End Select
            TbStopFr.Text = FreqToStr(WinSpectrum_III.objFreq.stopFr, False, True)

            NumUpDwnPoints.Value = WinSpectrum_III.objFreq.nPts
            ' A stored Repeat of 0 is shown as 1.
            NumRepeat.Value = If(WinSpectrum_III.objFreq.Repeat = 0, 1, WinSpectrum_III.objFreq.Repeat)

            NumAverage.Value = WinSpectrum_III.objFreq.Average


            ' Written with the us culture. Setting tbUp first raises tbBottom_tbTop_TextChanged
            ' while tbBottom still holds its old text; the handler stores the pair only when
            ' bottom is below up.
            tbUp.Text = WinSpectrum_III.objFreq.maxGanancia.ToString(WinSpectrum_III.us)
            tbBottom.Text = WinSpectrum_III.objFreq.minGanancia.ToString(WinSpectrum_III.us)
            ChkRaw.Checked = WinSpectrum_III.objFreq.bRaw

            ChkSpur.Checked = WinSpectrum_III.objFreq.bSpur
            ChkCustomSamples.Checked = WinSpectrum_III.objFreq.bSamplesCustom

            ' If the selection changes, CBoxNormalization_SelectedIndexChanged runs, which can
            ' overwrite the gain limits just shown and also triggers BtnApply_Click.
            CBoxNormalization.SelectedItem = WinSpectrum_III.objFreq.Normalization
            NumCorrection.Value = WinSpectrum_III.objFreq.correction
            NumOffset.Value = WinSpectrum_III.objFreq.Offset

            ' Rebuilt on every call as "auto" followed by 0 to 31 (33 items) before the stored
            ' string is selected.
            CB_Attenuate.Items.Clear()
            CB_Attenuate.Items.Add("auto")
            For cc As Integer = 0 To 31
                CB_Attenuate.Items.Add(cc.ToString)
            Next
            CB_Attenuate.SelectedItem = WinSpectrum_III.objFreq.Attenuate

            CB_RBW.SelectedItem = WinSpectrum_III.objFreq.RBW
            CB_VBW.SelectedItem = WinSpectrum_III.objFreq.VBW

            ' The combo index is taken to match the Frequency.Unidades value, as in SetFromFields
            ' and CB_Unit_SelectedIndexChanged.
            CB_Unit.SelectedIndex = CInt(WinSpectrum_III.objFreq.Unit)
            ChkLNA.Checked = WinSpectrum_III.objFreq.LNA

        Catch ex As Exception
            Form_Log.logfile(ex, "")

            ' Fallback after any failure above: first normalization, correction 3, offset 46.2,
            ' attenuation auto and the first RBW/VBW entries.
            Try
                CBoxNormalization.SelectedIndex = 0
                NumCorrection.Value = 3
                NumOffset.Value = 46.2D
                CB_Attenuate.Items.Clear()
                CB_Attenuate.Items.Add("auto")
                For cc As Integer = 0 To 31
                    CB_Attenuate.Items.Add(cc.ToString)
                Next
                CB_Attenuate.SelectedIndex = 0
                CB_RBW.SelectedIndex = 0
                CB_VBW.SelectedIndex = 0
            Catch ex2 As Exception
                Form_Log.logfile(ex2, "")
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Builds a new Frequency from the controls and returns it on every path. A non-empty center
    ''' field is parsed first; a non-empty start field then overrides start and stop. Markers and
    ''' ptG are taken from the shared object. tinySA may clamp the shared point count as a side
    ''' effect.
    ''' </summary>
    Public Function SetFromFields() As Frequency
        Dim center As Double, BW As Double
        Dim startFr As Double, stopFr As Double
        Dim objFreq As New Frequency

        Try
            If Not WinSpectrum_III.bInit Then
                Return objFreq
            End If
            ' Applies the basic-model point cap before NumUpDwnPoints is read.
            tinySA()


            If TbCenterFreq.Text.Length <> 0 AndAlso parseCenterBW(center, BW) Then
                objFreq.Center = center
                objFreq.BW = BW

                objFreq.startFr = center - BW / 2
                objFreq.stopFr = center + BW / 2
            End If
            If TbStartFr.Text.Length <> 0 AndAlso parseStartStop(startFr, stopFr) Then
                objFreq.startFr = startFr
                objFreq.stopFr = stopFr
            End If

            If objFreq.maxGanancia <= objFreq.minGanancia Then
                LblMsg.Text = Msg.GetMessage(50)
                Return objFreq
            End If

            ' Double.Parse throws on bad text; the catch logs it, and the object is returned with
            ' the fields assigned so far.
            objFreq.maxGanancia = Double.Parse(tbUp.Text, numStyle, WinSpectrum_III.userCI)
            objFreq.minGanancia = Double.Parse(tbBottom.Text, numStyle, WinSpectrum_III.userCI)

            objFreq.nPts = NumUpDwnPoints.Value

            If CB_RBW IsNot Nothing AndAlso CB_RBW.SelectedItem IsNot Nothing Then
                objFreq.RBW = CB_RBW.SelectedItem.ToString
            End If
            If CB_VBW IsNot Nothing AndAlso CB_VBW.SelectedItem IsNot Nothing Then
                objFreq.VBW = CB_VBW.SelectedItem.ToString
            End If
            If CB_Unit IsNot Nothing Then
                objFreq.Unit = CType(CB_Unit.SelectedIndex, Frequency.Unidades)
            End If
            If ChkLNA IsNot Nothing Then
                objFreq.LNA = ChkLNA.Checked
            End If
            If CB_Attenuate IsNot Nothing AndAlso CB_Attenuate.SelectedItem IsNot Nothing Then
                objFreq.Attenuate = CB_Attenuate.SelectedItem.ToString
            End If
            If ChkCustomSamples IsNot Nothing Then
                objFreq.bSamplesCustom = ChkCustomSamples.Checked
            End If
            If ChkRaw IsNot Nothing Then
                objFreq.bRaw = ChkRaw.Checked
            End If
            If CBoxNormalization IsNot Nothing Then
                objFreq.Normalization = CStr(CBoxNormalization.SelectedItem)
            End If
            If NumCorrection IsNot Nothing Then
                objFreq.correction = NumCorrection.Value
            End If
            If NumRepeat IsNot Nothing Then
                objFreq.Repeat = NumRepeat.Value
            End If
            If NumAverage IsNot Nothing Then
                objFreq.Average = NumAverage.Value
            End If
            For lli As Integer = 0 To WinSpectrum_III.vMkrLen - 1
                objFreq.vMarkers(lli) = Marker.parse(WinSpectrum_III.objFreq.vMarkers(lli).ToString)
            Next
            ' Resized to the shared array's length, then filled element by element with
            ' Array.Copy.
            ReDim objFreq.ptG(WinSpectrum_III.objFreq.ptG.Length - 1)
            Array.Copy(WinSpectrum_III.objFreq.ptG, objFreq.ptG, objFreq.ptG.Length)


        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try

        Return objFreq
    End Function

    ''' <summary>
    ''' Picks the unit from the absolute value and divides by it, then formats with the user culture
    ''' and two or four decimals and pads to width 6. Example: 1.5e9 with two decimals gives "  1.50
    ''' GHz", and with four decimals gives "1.5000 GHz". A value of 0 is divided by 1e6 and never
    ''' gets a suffix. NaN matches no case and returns an empty string.
    ''' </summary>
    Public Shared Function FreqToStr(fr As Double, Optional bDspHzUnits As Boolean = True, Optional cuatroDecimales As Boolean = False) As String

        Dim s As String = ""

        Try

            If cuatroDecimales = False Then

                Select Case Math.Abs(fr)

                    Case Is >= 1000 * 1000 * 1000
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.00}", fr / (1000 * 1000 * 1000)).PadLeft(6, " "c) & IIf(bDspHzUnits, " GHz", "")
                    Case Is >= 1000 * 1000
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.00}", fr / (1000 * 1000)).PadLeft(6, " "c) & IIf(bDspHzUnits, " MHz", "")
                    Case Is >= (1000)
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.00}", fr / (1000)).PadLeft(6, " "c) & IIf(bDspHzUnits, " KHz", "")
                    Case Is > 0
                        ' Values from 0 up to 1000 stay in Hz; -2e6 falls in the MHz case through
                        ' Math.Abs and formats as " -2.00 MHz".
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.00}", fr / (1)).PadLeft(6, " "c) & IIf(bDspHzUnits, " Hz", "")
                    Case 0
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.00}", fr / (1000 * 1000)).PadLeft(6, " "c)
                End Select


            Else

                Select Case Math.Abs(fr)

                    Case Is >= 1000 * 1000 * 1000
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.0000}", fr / (1000 * 1000 * 1000)).PadLeft(6, " "c) & IIf(bDspHzUnits, " GHz", "")
                    Case Is >= 1000 * 1000
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.0000}", fr / (1000 * 1000)).PadLeft(6, " "c) & IIf(bDspHzUnits, " MHz", "")
                    Case Is >= (1000)
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.0000}", fr / (1000)).PadLeft(6, " "c) & IIf(bDspHzUnits, " KHz", "")
                    Case Is > 0
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.0000}", fr / (1)).PadLeft(6, " "c) & IIf(bDspHzUnits, " Hz", "")
                    Case 0
                        s = String.Format(WinSpectrum_III.userCI, "{0:##0.0000}", fr / (1000 * 1000)).PadLeft(6, " "c)
                End Select
            End If

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
        Return s
    End Function

    ''' <summary>
    ''' For the basic model, disables LNA and caps points at 290 in both the control and the shared
    ''' object. Setting NumUpDwnPoints raises its ValueChanged handler, which calls this again; by
    ''' then both values are 290, so it stops there.
    ''' </summary>
    Public Sub tinySA()
        If WinSpectrum_III.tiny = WinSpectrum_III.TinySA.basic Then
            Me.ChkLNA.Enabled = False
            If Me.NumUpDwnPoints.Value > 290 OrElse WinSpectrum_III.objFreq.nPts > 290 Then
                WinSpectrum_III.objFreq.nPts = 290
                Me.NumUpDwnPoints.Value = 290
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ignored before initialisation and in waterfall view. After the scan calls it runs OK with a
    ''' Nothing sender, so the dialog stays open, then refreshes the stock dialog and redraws.
    ''' </summary>
    Public Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        Try

            If Not WinSpectrum_III.bInit Then
                Exit Sub
            End If

            If WinSpectrum_III.objFreq.view = WinSpectrum_III.view.waterfall Then
                Exit Sub
            End If

            tinySA()

            If WinSpectrum_III.bExit = False Then
                ' Called twice in succession with the same arguments, and only while the
                ' application is not exiting.
                WinSpectrum_III.BtnScanShared(mi, e, "")
                WinSpectrum_III.BtnScanShared(mi, e, "")
            End If


            statusMsg("")

            OK_Button_Click(Nothing, Nothing)
            Dlg_Stock.Owner = Me
            Dlg_Stock.SetIntoFields(WinSpectrum_III.objFreq)
            Call WinSpectrum_III.BG()
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Orders the gain limits so max is not below min: min 0 with max -110 is stored as max 0 and
    ''' min -110. The main form is then refreshed and redrawn.
    ''' </summary>
    Public Sub UpdatePanel1()
        Try
            Dim miny As Double = WinSpectrum_III.objFreq.minGanancia, MaxY As Double = WinSpectrum_III.objFreq.maxGanancia

            If miny > MaxY Then
                WinSpectrum_III.objFreq.maxGanancia = miny
                WinSpectrum_III.objFreq.minGanancia = MaxY
            Else
                WinSpectrum_III.objFreq.maxGanancia = MaxY
                WinSpectrum_III.objFreq.minGanancia = miny
            End If

            WinSpectrum_III.UpdateMeSafe("")

            WinSpectrum_III.BG()

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    Private Sub NumAverage_ValueChanged(sender As Object, e As EventArgs) Handles NumAverage.ValueChanged
        Try
            If WinSpectrum_III.objFreq Is Nothing Then
                Exit Sub
            End If

            WinSpectrum_III.objFreq.Average = NumAverage.Value
        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rejects up not above bottom with message 50 and leaves the stored limits unchanged;
    ''' otherwise stores both limits and redraws. Nothing happens if either text fails to parse.
    ''' </summary>
    Private Sub tbUpBottom_LostFocus(sender As Object, e As EventArgs) Handles tbBottom.LostFocus, tbUp.LostFocus
        Dim bottomI As Double
        Dim upI As Double

        Try
            If WinSpectrum_III.objFreq Is Nothing Then
                Exit Sub
            End If

            LblMsg.Text = ""
            If Double.TryParse(tbUp.Text, numStyle, WinSpectrum_III.userCI, upI) Then
                If Double.TryParse(tbBottom.Text, numStyle, WinSpectrum_III.userCI, bottomI) Then
                    If upI <= bottomI Then
                        statusMsg(Msg.GetMessage(50))
                        Exit Sub
                    End If
                    WinSpectrum_III.objFreq.maxGanancia = upI
                    WinSpectrum_III.objFreq.minGanancia = bottomI
                    mi.BG()
                End If
            End If

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try

    End Sub

    Sub statusMsg(s As String)
        LblMsg.Text = s
    End Sub

    ''' <summary>
    ''' Stores the raw flag and refreshes the main form at once.
    ''' </summary>
    Sub ChkRaw_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRaw.CheckedChanged
        Try
            If WinSpectrum_III.objFreq Is Nothing Then
                Exit Sub
            End If
            WinSpectrum_III.objFreq.bRaw = ChkRaw.Checked
            mi.UpdateMeSafe("")

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The direction comes from whether the button name contains "minus", and the unit comes from
    ''' the shift radios, with Hz when none is checked. Example: 5 with MHz on the minus button
    ''' gives -5,000,000. A shift of 0 does nothing. Only startFr and stopFr change here before
    ''' Apply rescans.
    ''' </summary>
    Private Sub BtnShift_Click(sender As Object, e As EventArgs) Handles BtnShiftPlus.Click, BtnShiftMinus.Click
        Try
            Dim txt As String = CType(sender, Button).Name.ToLower
            Dim signedUnit As Integer = If(InStr(txt, "minus") <> 0, -1, 1)
            If RbShiftGHz.Checked Then
                signedUnit *= 1000 * 1000 * 1000
            ElseIf RbShiftMHz.Checked Then
                signedUnit *= 1000 * 1000
            ElseIf RbShiftKHz.Checked Then
                signedUnit *= 1000
            End If
            ' NumShift.Value is Decimal; CLng rounds the product to a whole number of hertz.
            Dim shiftValue As Long = CLng(NumShift.Value * signedUnit)
            If shiftValue > 0 Then
                WinSpectrum_III.objFreq.startFr += shiftValue
                WinSpectrum_III.objFreq.stopFr += shiftValue
                BtnApply_Click(Nothing, Nothing)
            ElseIf shiftValue < 0 Then
                ' A downward shift is applied only if the new start stays above 100,000 Hz;
                ' otherwise the press is ignored.
                If WinSpectrum_III.objFreq.startFr + shiftValue > 100 * 1000 Then
                    WinSpectrum_III.objFreq.stopFr += shiftValue
                    WinSpectrum_III.objFreq.startFr += shiftValue
                    BtnApply_Click(Nothing, Nothing)
                End If
            End If

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' OK with a Nothing sender flushes the pending flags and redraws without hiding this dialog;
    ''' the stock dialog is then shown on top, owned by this form, and loaded from the shared
    ''' settings.
    ''' </summary>
    Private Sub BtnStock_Click(sender As Object, e As EventArgs) Handles BtnStock.Click
        Try
            OK_Button_Click(Nothing, Nothing)

            Dlg_Stock.TopMost = True
            Dlg_Stock.Show(Me)
            Dlg_Stock.SetIntoFields(WinSpectrum_III.objFreq)

        Catch ex As Exception
            Form_Log.logfile(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unless the application is closing, closing only hides the form, so the same instance keeps
    ''' its snapshot and pending flags for the next Show.
    ''' </summary>
    Private Sub Dlg_Freq_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not WinSpectrum_III.bClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub CB_Attenuate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Attenuate.SelectedIndexChanged
        If Not WinSpectrum_III.bInit Then
            Exit Sub
        End If
        ' Compared before the store, so choosing the same value again clears a pending send.
        bSendAttenuate = (WinSpectrum_III.objFreq.Attenuate <> CB_Attenuate.SelectedItem.ToString)
        WinSpectrum_III.objFreq.Attenuate = CB_Attenuate.SelectedItem.ToString
    End Sub

    Private Sub CB_RBW_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_RBW.SelectedIndexChanged
        ' Changing RBW and then choosing the original value again leaves the flag False, so OK
        ' sends nothing for it.
        If WinSpectrum_III.objFreq.RBW <> CB_RBW.SelectedItem.ToString Then
            bSendRBW = True
        Else
            bSendRBW = False
        End If
        WinSpectrum_III.objFreq.RBW = CType(CB_RBW.SelectedItem, String)

    End Sub

    Private Sub CB_VBW_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_VBW.SelectedIndexChanged
        If WinSpectrum_III.objFreq.VBW <> CB_VBW.SelectedItem.ToString Then
            bSendVRW = True
        Else
            bSendVRW = False
        End If
        WinSpectrum_III.objFreq.VBW = CType(CB_VBW.SelectedItem, String)
    End Sub

    Private Sub ChkCustomSamples_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCustomSamples.CheckedChanged
        WinSpectrum_III.objFreq.bSamplesCustom = ChkCustomSamples.Checked
    End Sub

    ''' <summary>
    ''' Offset and correction are applied to the shared object and redrawn immediately, without
    ''' waiting for OK.
    ''' </summary>
    Private Sub NumOffset_ValueChanged(sender As Object, e As EventArgs) Handles NumOffset.ValueChanged
        WinSpectrum_III.objFreq.Offset = NumOffset.Value
        mi.BG()
    End Sub

    Private Sub NumCorrection_ValueChanged(sender As Object, e As EventArgs) Handles NumCorrection.ValueChanged
        WinSpectrum_III.objFreq.correction = NumCorrection.Value
        mi.BG()
    End Sub

    ''' <summary>
    ''' "none" lowers the bottom limit to at most -110 and sets the top to 0; "db" sets -110 to 0;
    ''' "maximum" sets the top to 1 and the bottom to minimum minus maximum minus 10, rounded to
    ''' 0.1. Example: minimum -95 and maximum -40 give -65. The "none" test is case-sensitive, while
    ''' the others compare in lower case. Apply and a redraw follow for every selection.
    ''' </summary>
    Private Sub CBoxNormalization_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBoxNormalization.SelectedIndexChanged
        Dim lMax As Double, lMin As Double

        WinSpectrum_III.objFreq.Normalization = CStr(CBoxNormalization.SelectedItem)
        If CBoxNormalization.SelectedItem = "none" Then
            If WinSpectrum_III.objFreq.minGanancia > -110 Then
                WinSpectrum_III.objFreq.minGanancia = -110
                tbBottom.Text = WinSpectrum_III.objFreq.minGanancia.ToString
            End If
            WinSpectrum_III.objFreq.maxGanancia = 0
        ElseIf CBoxNormalization.SelectedItem.ToString.ToLower = "db" Then
            WinSpectrum_III.objFreq.minGanancia = -110
            WinSpectrum_III.objFreq.maxGanancia = 0
        ElseIf CBoxNormalization.SelectedItem.ToString.ToLower = "maximum" Then
            WinSpectrum_III.objFreq.maxGanancia = 1
            lMin = WinSpectrum_III.objFreq.minimum
            lMax = WinSpectrum_III.objFreq.maximum
            lMin = lMin - lMax - 10
            WinSpectrum_III.objFreq.minGanancia = Math.Round(lMin * 10) / 10
        End If

        Me.BtnApply_Click(Nothing, Nothing)
        mi.BG()
    End Sub

    ''' <summary>
    ''' Repeat, unit and LNA are stored in the shared object at once and take effect without OK.
    ''' </summary>
    Private Sub NumRepeat_ValueChanged(sender As Object, e As EventArgs) Handles NumRepeat.ValueChanged
        WinSpectrum_III.objFreq.Repeat = NumRepeat.Value
    End Sub

    Private Sub CB_Unit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Unit.SelectedIndexChanged
        WinSpectrum_III.objFreq.Unit = CType(CB_Unit.SelectedIndex, Frequency.Unidades)
    End Sub

    ''' <summary>
    ''' tinySA runs first, so on the basic model the LNA box is disabled before its state is stored.
    ''' </summary>
    Private Sub ChkLNA_CheckedChanged(sender As Object, e As EventArgs) Handles ChkLNA.CheckedChanged
        tinySA()
        WinSpectrum_III.objFreq.LNA = ChkLNA.Checked
    End Sub
    ''' <summary>
    ''' Second handler for the same focus events: it stores the limits silently when both parse and
    ''' bottom is below up, with no message and no redraw.
    ''' </summary>
    Private Sub tbUpBottom_LostFocus_Quiet(sender As Object, e As EventArgs) Handles tbUp.LostFocus, tbBottom.LostFocus
        Dim s As String, up As Double, bottom As Double
        s = tbUp.Text
        If Not Double.TryParse(s, numStyle, WinSpectrum_III.userCI, up) Then Exit Sub
        s = tbBottom.Text
        If Not Double.TryParse(s, numStyle, WinSpectrum_III.userCI, bottom) OrElse bottom >= up Then Exit Sub
        WinSpectrum_III.objFreq.maxGanancia = up
        WinSpectrum_III.objFreq.minGanancia = bottom
    End Sub

    ''' <summary>
    ''' Raises the shared send flag directly instead of going through OK.
    ''' </summary>
    Private Sub ChkSpur_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSpur.CheckedChanged
        WinSpectrum_III.objFreq.bSpur = ChkSpur.Checked
        WinSpectrum_III.bSendRBWVRWAttenuate = True
    End Sub

    ''' <summary>
    ''' The cap is applied before the value is stored, so the basic model never stores more than 290
    ''' points here.
    ''' </summary>
    Private Sub NumUpDwnPoints_ValueChanged(sender As Object, e As EventArgs) Handles NumUpDwnPoints.ValueChanged
        If WinSpectrum_III.bInit = False Then
            Exit Sub
        End If
        tinySA()

        WinSpectrum_III.objFreq.nPts = NumUpDwnPoints.Value
        ChkRaw.Checked = WinSpectrum_III.objFreq.bRaw


    End Sub

    ''' <summary>
    ''' Runs on every keystroke and parses with the us culture as Single. The limits are stored
    ''' whenever both texts parse and bottom is below up; there is no redraw.
    ''' </summary>
    Private Sub tbBottom_tbTop_TextChanged(sender As Object, e As EventArgs) Handles tbBottom.TextChanged, tbUp.TextChanged
        Dim Bottom As Single, Up As Single

        If Single.TryParse(tbBottom.Text, numStyle, WinSpectrum_III.us, Bottom) = False Then
            Exit Sub
        End If
        If Single.TryParse(tbUp.Text, numStyle, WinSpectrum_III.us, Up) = False Then
            Exit Sub
        End If
        If Bottom >= Up Then
            Exit Sub
        End If
        WinSpectrum_III.objFreq.maxGanancia = Up
        WinSpectrum_III.objFreq.minGanancia = Bottom
    End Sub

End Class
