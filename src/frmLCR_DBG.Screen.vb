' Renders the instrument's status screen straight onto a picture box, one full frame per
' DrawScreen call. Each call first services two per-call countdowns shared with the rest of the
' form: a coloured result background, and a temporary message overlay that replaces the whole
' frame while it is active. Otherwise it pulls the latest reading and setup from lcr_if and picks
' a layout by measurement status: a reading screen for status 0, a setup screen for status 1, a
' diode screen for status 4 and a disconnected notice for anything else. Form fields carry state
' between calls, namely the latched pass or fail text, the recording statistics and the sorting
' result flags.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json

Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The picture is drawn with CreateGraphics, so the control keeps none of it. Every drawing
    ''' path clears and redraws all text, and anything wiped by a repaint comes back only on the
    ''' next call. Positions are fixed pixel points: row 10 for the header, rows 30 to 40 for the
    ''' main value, rows 66 to 110 for detail lines, and x = 400 for the PASS or FAIL stamp.
    ''' </summary>
    Private Sub DrawScreen(ByRef picBox As PictureBox)

        Dim g As Graphics = Nothing
        ' Any exception ends the frame quietly with whatever was already drawn, and the Finally
        ' block still releases the Graphics.
        Try
            g = picBox.CreateGraphics
            Dim LCR_Frequency_str As String = Nothing
            Dim str As String
            Dim Range As Integer

            ' The background countdown drops by one per call. With the value 4 set when a result
            ' is latched below, the coloured background survives four more calls and falls back to
            ' idle on the fifth.
            If GUI_ScreenBackgroundTout > 0 Then
                GUI_ScreenBackgroundTout -= 1
            Else
                GUI_ScreenBackground = GUI_ScrBg_IDLE
            End If

            ' A pending message takes over the whole frame for as many calls as GUI_Message_timer
            ' holds, and any nonzero count counts as True. When the count reaches zero the message
            ' is dropped, and this same call goes on to draw the normal screen.
            If GUI_Message <> Nothing Then
                If GUI_Message_timer Then
                    GUI_Message_timer -= 1
                    g.Clear(GUI_ScreenBackground)

                    g.DrawString(GUI_Message, New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 10))
                    g.DrawString(GUI_Message_p, New Font("Calibri", 18, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 50))
                    g.DrawString(GUI_Message_t, New Font("Calibri", 18, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 70))

                    ' The stamp follows the background colour, so a message shown during the pass
                    ' or fail countdown still carries its verdict.
                    If GUI_ScreenBackground = GUI_ScrBg_PASS Then
                        g.DrawString("PASS", New Font("Calibri", 44, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                    ElseIf GUI_ScreenBackground = GUI_ScrBg_FAIL Then
                        g.DrawString("FAIL", New Font("Calibri", 44, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                    End If
                    Return
                Else
                    GUI_Message = Nothing
                End If
            End If

            Dim r, l, c, z, rs, rp, d, q, theta, esr, dcr, value, value_ref As Single
            Dim txt1, unit, cm, txt4 As String
            Dim scale_measurements As Integer
            Dim measurementType As Integer
            ' Every output is filled by reference. value is the main reading, and it and its unit
            ' drive the range and letter choices below.
            lcr_if.GetLogValues(measurementType, LCR_Frequency_str, cm, r, l, c, z, rs, rp, d, _
                        q, theta, esr, dcr, value, unit)

            ' Range is the range code passed to ComponentValueToString and used by the recording
            ' filter: 1 for mΩ, 2 for nH, 3 for pF and 4 for any other unit, with 1 whenever the
            ' measured primary is impedance. For measurement types not tested here Range keeps its
            ' initial 0.
            If lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_Z Or
                    lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_RESISTOR Or
                    lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CAPACITOR Then
                If unit = "mΩ" Then
                    Range = 1
                ElseIf unit = "nH" Then
                    Range = 2
                ElseIf unit = "pF" Then
                    Range = 3
                Else
                    Range = 4
                End If
                If lcr_if.ReadParamPrimaryType = LCR_PARAM_TYPE.PT_Z Then
                    Range = 1
                End If
            ElseIf lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR Then
                Range = 1
            ElseIf lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_DCR Then
                Range = 1
            ElseIf lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CONTINUITY Then
                Range = 1
            End If

            ' Status 0 draws a live reading; 1, 4 and any other value are handled by the branches
            ' further down.
            If lcr_if.GetMeasurementStatus = 0 Then
                g.Clear(GUI_ScreenBackground)
                If lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_Z Or lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR Then
                    ' The secondary line appears only for inductive or capacitive readings. For
                    ' ESR it draws an empty circuit label and leaves txt1 unset, so the phase line
                    ' drawn after this block is the only detail shown.
                    If unit = "nH" Or unit = "pF" Then
                        str = ""
                        If Not (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR) Then

                            If lcr_if.ReadSetupCircuitType = LCR_CIRCUIT_TYPE.CT_AUTO Then
                                str = "AUTO CIRCUIT"
                            ElseIf lcr_if.ReadSetupCircuitType = LCR_CIRCUIT_TYPE.CT_SERIES Then
                                str = "SERIES  CIRCUIT"
                            Else
                                str = "PARALLEL  CIRCUIT"
                            End If

                        End If

                        g.DrawString(str, New Font("Calibri", 14, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 92))

                        If Not (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR) Then
                            If lcr_if.ReadSetupSecondaryType = LCR_INFOPART_TYPE.IT_REAL Then
                                ' With automatic circuit choice the measured circuit type decides
                                ' between Rs and Rp; otherwise the configured type does.
                                If lcr_if.ReadSetupCircuitType = LCR_CIRCUIT_TYPE.CT_AUTO Then
                                    If lcr_if.ReadParamCircuitType = LCR_CIRCUIT_TYPE.CT_SERIES Then
                                        txt1 = "Rs= "
                                        ' Multiplying by 1000 expresses the series value in the mΩ
                                        ' units that scale 0 stands for, so rs and rp are taken to
                                        ' be in ohms.
                                        value_ref = rs * 1000
                                    Else
                                        txt1 = "Rp= "
                                        value_ref = rp * 1000
                                    End If
                                ElseIf lcr_if.ReadSetupCircuitType = LCR_CIRCUIT_TYPE.CT_SERIES Then
                                    txt1 = "Rs= "
                                    value_ref = rs * 1000
                                Else
                                    txt1 = "Rp= "
                                    value_ref = rp * 1000
                                End If
                                scale_measurements = 0
                                ' Dividing by 1000 until the value is at most 1000 picks the unit
                                ' below. Example: rs = 2.5 gives 2500, one division gives 2.5 with
                                ' scale 1, drawn as "Rs= 2.5Ω". Exactly 1000 stays at scale 0, and
                                ' a scale above 3 leaves txt4 unset, so no unit is appended.
                                While value_ref > 1000
                                    value_ref = value_ref / 1000
                                    scale_measurements += 1
                                End While
                                Select Case scale_measurements
                                    Case 0
                                        txt4 = "mΩ"
                                    Case 1
                                        txt4 = "Ω"
                                    Case 2
                                        txt4 = "kΩ"
                                    Case 3
                                        txt4 = "MΩ"
                                    Case Else

                                End Select
                            Else
                                ' When the secondary is not the real part, inductors show the
                                ' quality factor and capacitors the dissipation factor. Both are
                                ' unitless because txt4 stays unset on this path.
                                If unit = "nH" Then
                                    txt1 = "Q= "
                                    value_ref = q
                                Else
                                    txt1 = "D= "
                                    value_ref = d
                                End If
                            End If

                        End If

                        ' txt1 is still unset for ESR, so nothing is drawn here in that case.
                        If txt1 <> Nothing Then
                            g.DrawString(txt1 & ValToString(value_ref) & txt4, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                        End If

                    ElseIf lcr_if.ReadParamPrimaryType = LCR_PARAM_TYPE.PT_RESISTOR Or lcr_if.ReadParamPrimaryType = LCR_PARAM_TYPE.PT_Z Then
                        ' Readings in other units show the phase angle theta instead, when the
                        ' measured primary is resistance or impedance.
                        g.DrawString(ComponentValueToString(theta, 0, 4, True), New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                    End If
                    If (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR) Then
                        g.DrawString(ComponentValueToString(theta, 0, 4, True), New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                    End If

                ElseIf (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_SORTING) Then

                    ' Sorting repaints with the verdict colour from m_passed, overriding the
                    ' background cleared above; any other verdict text gives the idle colour.
                    If m_passed = "PASS" Then
                        g.Clear(GUI_ScrBg_PASS)
                        g.DrawString("PASS", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                    ElseIf m_passed = "FAIL" Then
                        g.Clear(GUI_ScrBg_FAIL)
                        g.DrawString("FAIL", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                    Else
                        g.Clear(GUI_ScrBg_IDLE)
                    End If
                    ' The primary combo box index is passed as the range argument when formatting
                    ' the reference.
                    txt1 = "Ref. " & ComponentValueToString(m_ref_value, 0, cbPrimary.SelectedIndex, True)
                    g.DrawString(txt1, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 66))
                    txt1 = "Threshold= " & ValToString(100 * getTolerance()) & " %"
                    g.DrawString(txt1, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 88))
                    ' dif holds the percent deviation from the reference as text, and the
                    ' comparisons convert it back to a number to clamp it to plus or minus one
                    ' million. Example: m_value 150 and m_ref_value 100 give (1.5 - 1) * 100 = 50,
                    ' drawn as "Diff.= 50 %".
                    Dim dif As String = (((m_value / m_ref_value) - 1) * 100)
                    If dif > 1000000 Then dif = 1000000
                    If dif < -1000000 Then dif = -1000000
                    txt1 = "Diff.= " & dif & " %"
                    g.DrawString(txt1, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 110))

                ElseIf lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_RECORD Then
                    ' A reading outside the window for the current Range ends the call before it
                    ' is counted, leaving this frame showing only the cleared background. A Range
                    ' with no case here, such as 0 or 4, accepts every value.
                    Select Case Range
                        Case 1
                            If value < 200 Or value > 10000000000.0! Then Return
                        Case 2
                            If value < 3 Or value > 1000000000 Then Return
                        Case 3
                            If value < 200 Or value > 1000000000 Then Return
                    End Select
                    ' The statistics persist across calls. GUI_Rec_Aver holds the running sum, not
                    ' the mean, and is divided by the count only when drawn. Example: readings 200
                    ' and 400 leave a sum of 600 and a count of 2, shown as an average of 300.
                    If GUI_Rec_Max < value Then GUI_Rec_Max = value
                    If GUI_Rec_Min > value Then GUI_Rec_Min = value
                    GUI_Rec_Aver += value
                    GUI_Rec_Count += 1


                    g.DrawString("AVR.=" & ComponentValueToString(GUI_Rec_Aver / GUI_Rec_Count, 0, Range, False) & _
                                 "     Counter= " & GUI_Rec_Count, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))

                    g.DrawString("MIN.= " & ComponentValueToString(GUI_Rec_Min, 0, Range, False) & _
                                 "      MAX.= " & ComponentValueToString(GUI_Rec_Max, 0, Range, False), New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 92))
                    ' The range is saved so the status 1 screen can format the same statistics
                    ' without a fresh reading.
                    GUI_Rec_Type = Range


                ElseIf lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CONTINUITY Then
                    ' The verdict colour and stamp are painted only on the first frame after a new
                    ' result, because the flag is cleared here. Later frames keep the ordinary
                    ' background.
                    If isNewSortResult Then
                        isNewSortResult = False
                        If (m_passed = "PASS") Then
                            g.Clear(GUI_ScrBg_PASS)
                            g.DrawString("PASS", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                        ElseIf m_passed = "FAIL" Then
                            g.Clear(GUI_ScrBg_FAIL)
                            g.DrawString("FAIL", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                        End If
                    End If
                    g.DrawString("Continuity threshold < " & cbContinuityThreshold.Text, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))

                End If

                If Not lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_DIODE Then
                    Select Case lcr_if.ReadSetupTestFrequency
                        ' Only Auto is labelled AF, and every frequency set by hand MF.
                        Case LCR_TEST_FREQ.TF_AUTO
                            txt1 = "AF= "
                        Case LCR_TEST_FREQ.TF_100HZ
                            txt1 = "MF= "
                        Case LCR_TEST_FREQ.TF_120HZ
                            txt1 = "MF= "
                        Case LCR_TEST_FREQ.TF_1KHZ
                            txt1 = "MF= "
                        Case LCR_TEST_FREQ.TF_10KHZ
                            txt1 = "MF= "
                        Case LCR_TEST_FREQ.TF_100KHZ
                            txt1 = "MF= "
                    End Select
                    ' The prefix is drawn at x = 10, and the frequency text from GetLogValues at x
                    ' = 54, just after it.
                    g.DrawString(txt1, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                    g.DrawString(LCR_Frequency_str, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(54, 10))
                End If

                If lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_Z Or lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_RESISTOR Or lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CAPACITOR Then

                    ' The letter in front of the value follows the same unit tests as Range, with
                    ' impedance again taking priority.
                    If unit = "mΩ" Then
                        txt1 = "R"
                    ElseIf unit = "nH" Then
                        txt1 = "L"
                    ElseIf unit = "pF" Then
                        txt1 = "C"
                    Else
                        txt1 = "?"
                    End If

                    If lcr_if.ReadParamPrimaryType = LCR_PARAM_TYPE.PT_Z Then
                        txt1 = "Z"

                    End If
                ElseIf (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR) Then
                    txt1 = "ESR"
                ElseIf (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_DCR) Then
                    txt1 = "DCR"
                    ' Forcing the unit to mΩ here affects only the series or parallel marker check
                    ' below, which it keeps off for DCR.
                    unit = "mΩ"

                ElseIf (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CONTINUITY) Then
                    txt1 = "R "
                Else
                    txt1 = "? "
                End If
                g.DrawString(txt1, New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 30))

                ' The main value is formatted with the Range chosen earlier and drawn to the right
                ' of the letter.
                str = ComponentValueToString(value, 0, Range, False)

                g.DrawString(str, New Font("Calibri", 28, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(94, 30))

                ' A pass or fail status from mcidTestStatus is latched once: the value with its
                ' verdict is stored in GUI_PassValue, the background is coloured and the countdown
                ' is set to 4. While GUI_PassValue is non-empty no new verdict is taken, and the
                ' status 1 screen shows that stored text.
                If GUI_PassValue = "" Then
                    Select Case mcidTestStatus
                        Case 1
                            str = str & "   PASS"
                            GUI_PassValue = str
                            GUI_ScreenBackground = GUI_ScrBg_PASS
                            GUI_ScreenBackgroundTout = 4

                        Case 2
                            str = str & "   FAIL"
                            GUI_PassValue = str
                            GUI_ScreenBackground = GUI_ScrBg_FAIL
                            GUI_ScreenBackgroundTout = 4

                    End Select
                Else
                    str = GUI_PassValue
                End If

                If GUI_ScreenBackground = GUI_ScrBg_PASS Then
                    g.DrawString("PASS", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                ElseIf GUI_ScreenBackground = GUI_ScrBg_FAIL Then
                    g.DrawString("FAIL", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
                End If

                ' A small S or P under the letter shows the measured circuit type for inductive
                ' and capacitive readings.
                If (unit = "nH" Or unit = "pF") And Not (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR) Then
                    If lcr_if.ReadParamCircuitType = LCR_CIRCUIT_TYPE.CT_SERIES Then
                        g.DrawString("S", New Font("s", 12, FontStyle.Bold), Brushes.LightYellow, New PointF(34, 54))
                    Else
                        g.DrawString("P", New Font("s", 12, FontStyle.Bold), Brushes.LightYellow, New PointF(34, 54))
                    End If
                End If

            ElseIf lcr_if.GetMeasurementStatus = 1 Then
                ' Status 1 builds its own frequency text with the AF or MF prefix, replacing the
                ' one from GetLogValues. It also shows the configured primary letter rather than
                ' one derived from a reading.
                g.Clear(GUI_ScreenBackground)

                If Not (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_DIODE) Then
                    Select Case lcr_if.ReadSetupTestFrequency
                        Case LCR_TEST_FREQ.TF_AUTO
                            LCR_Frequency_str = "AF= 1kHz"
                        Case LCR_TEST_FREQ.TF_100HZ
                            LCR_Frequency_str = "MF= 100Hz"
                        Case LCR_TEST_FREQ.TF_120HZ
                            LCR_Frequency_str = "MF= 120Hz"
                        Case LCR_TEST_FREQ.TF_1KHZ
                            LCR_Frequency_str = "MF= 1kHz"
                        Case LCR_TEST_FREQ.TF_10KHZ
                            LCR_Frequency_str = "MF= 10kHz"
                        Case LCR_TEST_FREQ.TF_100KHZ
                            LCR_Frequency_str = "MF= 100kHz"
                    End Select
                    g.DrawString(LCR_Frequency_str, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                End If

                If lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_Z Or lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_RESISTOR Or lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CAPACITOR Or lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CONTINUITY Then
                    Select Case lcr_if.ReadSetupPrimaryType
                        Case 0  ' DISPLAY_ID.DISPLAY_AUTO
                            txt1 = "A"
                        Case 1  ' DISPLAY_ID.DISPLAY_R
                            txt1 = "R"
                        Case 2 ' DISPLAY_ID.DISPLAY_L
                            txt1 = "L"
                        Case 3 ' DISPLAY_ID.DISPLAY_C
                            txt1 = "C"
                        Case 4 ' DISPLAY_ID.DISPLAY_IMP
                            txt1 = "Z"
                        Case Else
                    End Select

                ElseIf (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_ESR) Then
                    txt1 = "ESR"
                ElseIf (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_DCR) Then
                    txt1 = "DCR"
                End If

                g.DrawString(txt1, New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 30))
                ' The latched value text, with its PASS or FAIL suffix, is drawn next to the
                ' letter when one is held.
                If GUI_PassValue <> "" Then
                    str = GUI_PassValue
                    g.DrawString(str, New Font("Calibri", 28, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(74, 30))
                End If

                If lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_SORTING Then
                    g.DrawString("SORTING MODE", New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                ElseIf lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_RECORD Then
                    ' Once anything has been recorded, the statistics are redrawn with the range
                    ' saved from the last counted reading. With a count of zero the mode name is
                    ' shown instead, which also avoids dividing by zero.
                    If GUI_Rec_Count > 0 Then

                        g.DrawString("AVR.=" & ComponentValueToString(GUI_Rec_Aver / GUI_Rec_Count, 0, GUI_Rec_Type, False) & _
                                     " Counter= " & GUI_Rec_Count, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))

                        g.DrawString("MIN.= " & ComponentValueToString(GUI_Rec_Min, 0, GUI_Rec_Type, False) & _
                                     " MAX.= " & ComponentValueToString(GUI_Rec_Max, 0, GUI_Rec_Type, False), New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 92))

                    Else
                        g.DrawString("RECORDING MODE", New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                    End If
                ElseIf lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_CONTINUITY Then
                    g.DrawString("CONTINUITY MODE", New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                End If

            ElseIf lcr_if.GetMeasurementStatus = 4 Then
                g.Clear(GUI_ScreenBackground)

                Dim val As Integer
                val = lcr_if.ReadSecondaryValue
                ' A nonzero display mode swaps codes 1 and 2, which reverses which lead is
                ' labelled anode and which cathode. Example: code 1 becomes 2, so ANODE is drawn
                ' at the top and CATHODE at the bottom.
                If (lcr_if.ReadInfoDispMode <> 0) Then
                    Select Case val
                        Case 1 ' DP_DIODE_RIGHT_CAT_ANODE
                            val = 2
                        Case 2 ' DP_DIODE_RIGHT_ANODE_CAT:
                            val = 1
                    End Select
                End If
                Select Case val
                    Case 0        'SHORT
                        txt1 = "SHORT"

                    Case 2 ' DISPLAY_ID.DISPLAY_DP_DIODE_RIGHT_CAT_ANODE
                        g.DrawString("ANODE", New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                        g.DrawString("CATHODE", New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                        ' Both diode orientations show the same voltage text; only the order of
                        ' the lead labels differs.
                        txt1 = "DIODE Vd=" & lcr_if.ReadPrimaryValue.ToString & " mV @ 1mA : "
                    Case 1 ' DISPLAY_ID.DISPLAY_DP_DIODE_ANODE_CAT
                        g.DrawString("CATHODE", New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                        g.DrawString("ANODE", New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                        txt1 = "DIODE Vd=" & lcr_if.ReadPrimaryValue.ToString & " mV @ 1mA : "
                    Case 3        'OPEN
                        txt1 = "OPEN"
                End Select

                g.DrawString(txt1, New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 40))
            Else
                ' Any other status means no device is connected. The early return skips the sound,
                ' voltage and stamp lines below.
                g.Clear(GUI_ScreenBackground)
                g.DrawString("DEVICE DISCONNECTED", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 10))
                g.DrawString("WAITING FOR CONNECTION", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.LightYellow, New PointF(10, 40))
                Return
            End If
            ' Every screen except the diode one adds the sound state and the test level to the
            ' header row.
            If lcr_if.GetMeasurementStatus <> 4 Then ' Not ShortCircuit
                If lcr_if.ReadInfoSound = 0 Then
                    txt1 = "SOUND OFF"
                Else
                    txt1 = "SOUND ON"
                End If
                g.DrawString(txt1, New Font("Calibri", 14, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(300, 10))

                ' The diode measurement type always shows a fixed DC level; other types show the
                ' configured RMS test amplitude.
                If Not (lcr_if.ReadSetupMeasurementType = LCR_PARAM_TYPE.PT_DIODE) Then
                    Select Case lcr_if.ReadSetupTestVoltage
                        Case LCR_TEST_AMPLITUDE.DP_TEST_VOLTAGE_1V_RMS
                            txt1 = "1.0 Vrms"
                        Case LCR_TEST_AMPLITUDE.DP_TEST_VOLTAGE_500MV_RMS
                            txt1 = "0.5 Vrms"
                        Case LCR_TEST_AMPLITUDE.DP_TEST_VOLTAGE_200MV_RMS
                            txt1 = "0.2 Vrms"
                    End Select
                Else
                    txt1 = "1.0 VDC"
                End If
                g.DrawString(txt1, New Font("Calibri", 18, System.Drawing.FontStyle.Regular), Brushes.LightYellow, New PointF(160, 10))
            End If
            ' The stamp is repeated at the end so every screen that reaches here, including status
            ' 1, shows the verdict while the coloured background lasts.
            If GUI_ScreenBackground = GUI_ScrBg_PASS Then
                g.DrawString("PASS", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
            ElseIf GUI_ScreenBackground = GUI_ScrBg_FAIL Then
                g.DrawString("FAIL", New Font("Calibri", 28, System.Drawing.FontStyle.Bold), Brushes.White, New PointF(400, 20))
            End If

        Catch ex As Exception
        Finally
            ' Every frame gets a new Graphics from the picture box; it is released here, also
            ' after the early returns.
            If g IsNot Nothing Then g.Dispose()
        End Try
    End Sub




End Class
