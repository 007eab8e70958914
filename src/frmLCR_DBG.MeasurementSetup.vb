' Loads the LCR meter's measurement and sort settings into the Measurement Setup controls, resets
' them to defaults, and keeps which controls are enabled in step with the selected measurement
' type and primary parameter. Values flow from lcr_if getters into combo indices and text boxes
' when loading, and from combo and text-box changes back to lcr_if setters. The STARTED flag is
' the shared gate: the autoset routines clear it around their own SelectedIndex changes, and
' loadMeasureConfigurations sets it once loading ends, so cbMeasurementType_SelectedIndexChanged
' and cbPrimary_SelectedIndexChanged do not echo programmatic changes back to the meter.
' dropdown_menus_control_measure_setup runs on every change regardless of STARTED. A combo's
' ForeColor records whether its value came from the meter (MenuHighlight) or the read failed
' (WindowText).
Imports System.Threading

Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Rs, Ls and Cs sort reference values and the tolerance from the meter into the
    ''' Sorting controls, but only after both sync calls report success.
    ''' </summary>
    Private Sub loadSortConfigurations()
        ' timeout is shared by both sync loops and never reset between them, so together they
        ' allow only two failed sync calls, with a 10 ms sleep after each; if the first loop uses
        ' both, any failure of GUI_SyncWith_LCR exits at once.
        Dim timeout As Integer = 2

        ' Block the loading until the LCR and GUI completely synchronize
        While Not lcr_if.LCR_SyncWith_GUI()
            Thread.Sleep(10)
            If (timeout = 0) Then
                ' Exiting here leaves every sort control unchanged and writes nothing to the log.
                Exit Sub
            Else
                timeout -= 1
            End If
        End While

        While Not lcr_if.GUI_SyncWith_LCR()
            Thread.Sleep(10)
            If (timeout = 0) Then
                Exit Sub
            Else
                timeout -= 1
            End If
        End While

        Try
            Dim I As Integer = 0

            ' GetSortValue fills m_ref_value, then the loop divides by 1000 and counts the steps,
            ' and the count becomes the unit combo index; e.g. 4700 becomes 4.7 with index 1,
            ' while 0.5 stays 0.5 with index 0. m_ref_value is shared form state and is left
            ' holding this scaled display number, not the raw reading.
            If (lcr_if.GetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_RS, m_ref_value) = True) Then
                While (m_ref_value >= 1000)
                    m_ref_value /= 1000
                    I += 1
                End While
                ' If the value needs more steps than the unit combo has items, SelectedIndex
                ' throws ArgumentOutOfRangeException; the Catch below logs it and the remaining
                ' reads are skipped.
                cbRUnit.SelectedIndex = I
                txbInputR.Text = Convert.ToString(m_ref_value)
            End If

            ' Auto-update the Ls value in GUI (Measurement Setup page)
            I = 0
            If (lcr_if.GetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_LS, m_ref_value)) Then
                While (m_ref_value >= 1000)
                    m_ref_value /= 1000
                    I += 1
                End While
                cbLUnit.SelectedIndex = I
                txbInputL.Text = Convert.ToString(m_ref_value)
            End If

            ' Auto-update the Cs value in GUI (Measurement Setup page)
            I = 0
            If (lcr_if.GetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_CS, m_ref_value)) Then
                While (m_ref_value >= 1000)
                    m_ref_value /= 1000
                    I += 1
                End While
                cbCUnit.SelectedIndex = I
                txbInputC.Text = Convert.ToString(m_ref_value)
            End If

            Dim tr As UInteger = 0
            ' Auto-update the Tolerance value in GUI (Measurement Setup page)

            ' Call API
            If (lcr_if.MSMSetup_GetTolerance(tr) = False) Then
                ' On a failed read the combo keeps its previous index and is drawn in WindowText,
                ' while success uses MenuHighlight, the colour convention every loader in this
                ' file follows.
                MyLog("COM.ERROR in Get Tolerance [lcr_if.MSMSetup_GetTolerance(arg0)]")
                cbTolerance.ForeColor = SystemColors.WindowText
            Else
                cbTolerance.ForeColor = SystemColors.MenuHighlight
                ' The tolerance value from the meter is used directly as the combo index.
                cbTolerance.SelectedIndex = CInt(tr)
            End If

        Catch ex As Exception
            ' Any exception, from the API or from an out-of-range index, ends the whole load after
            ' logging; controls already filled keep their new values.
            MyLog("Exception when loading sort configurations:" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the eight measurement settings from the meter in a fixed order and selects the
    ''' matching combo index for each. A getter that returns False affects only its own combo, but
    ''' an exception stops all remaining reads.
    ''' </summary>
    Private Sub loadMeasureConfigurations()
        ' mValue is reused for every getter, so each successful call overwrites the previous
        ' value.
        Dim mValue As UInteger

        Try

            ' Call API
            If (lcr_if.MSMSetup_GetMeasurementType(mValue) = False) Then
                MyLog("COM.ERROR in Get Measurement Type")
                cbMeasurementType.ForeColor = SystemColors.WindowText
            Else
                cbMeasurementType.ForeColor = SystemColors.MenuHighlight
                ' dropdown_menus_control_measure_setup does not check STARTED, so this assignment
                ' already runs its enabling logic; for sorting (index 4) that includes writing the
                ' current text-box reference value to the meter.
                cbMeasurementType.SelectedIndex = CInt(mValue)
            End If

            If (lcr_if.MSMSetup_GetPrimaryType(mValue) = False) Then
                MyLog("COM.ERROR in Get Primary Type")
                cbPrimary.ForeColor = SystemColors.WindowText
            Else
                ' SetSortingDefault runs before cbPrimary.SelectedIndex is updated below, so it
                ' branches on the index the combo held before this read.
                If mValue = 4 Then
                    SetSortingDefault()
                End If

                cbPrimary.ForeColor = SystemColors.MenuHighlight
                cbPrimary.SelectedIndex = CInt(mValue)
            End If

            If (lcr_if.MSMSetup_GetSecondaryType(mValue) = False) Then
                MyLog("COM.ERROR in Get SecondaryType")
                cbSecondary.ForeColor = SystemColors.WindowText
            Else
                cbSecondary.ForeColor = SystemColors.MenuHighlight
                cbSecondary.SelectedIndex = CInt(mValue)
            End If

            If (lcr_if.MSMSetup_GetTestFrequency(mValue) = False) Then
                MyLog("COM.ERROR in Get Test Frequency")
                cbFreq.ForeColor = SystemColors.WindowText
            Else
                cbFreq.ForeColor = SystemColors.MenuHighlight
                cbFreq.SelectedIndex = CInt(mValue)
            End If

            If (lcr_if.MSMSetup_GetTestVoltage(mValue) = False) Then
                MyLog("COM.ERROR in Get Test Voltage")
                cbVoltage.ForeColor = SystemColors.WindowText
            Else
                cbVoltage.ForeColor = SystemColors.MenuHighlight
                cbVoltage.SelectedIndex = CInt(mValue)
            End If

            If (lcr_if.MSMSetup_GetContinuity(mValue) = False) Then
                MyLog("COM.ERROR in Get Continuity")
                cbContinuityThreshold.ForeColor = SystemColors.WindowText
            Else
                cbContinuityThreshold.ForeColor = SystemColors.MenuHighlight
                cbContinuityThreshold.SelectedIndex = CInt(mValue)
            End If

            If (lcr_if.MSMSetup_GetPhaseAngle(mValue) = False) Then
                MyLog("COM.ERROR in Get Phase Angle")
                cbPhaseAngle.ForeColor = SystemColors.WindowText
            Else
                cbPhaseAngle.ForeColor = SystemColors.MenuHighlight
                cbPhaseAngle.SelectedIndex = CInt(mValue)
            End If

            If (lcr_if.MSMSetup_GetCircuitType(mValue) = False) Then
                MyLog("COM.ERROR in Get Circuit Mode")
                cbCircuit.ForeColor = SystemColors.WindowText
            Else
                cbCircuit.ForeColor = SystemColors.MenuHighlight
                ' The circuit type value is used directly as the combo index, like every other
                ' setting read here.
                cbCircuit.SelectedIndex = CInt(mValue)
            End If

        Catch ex As Exception
            MyLog("Exception when loading measurement configurations:" + ex.Message)
        End Try

        ' This is set after the Try block, so it also runs after an exception; from here on the
        ' cbMeasurementType and cbPrimary handlers send user changes to the meter.
        STARTED = True
    End Sub

    ''' <summary>
    ''' Resets the meter's measurement settings to defaults and mirrors them in the GUI without
    ''' checking the result of MSMSetup_SetToDefault, unlike btAutoSet_Click.
    ''' </summary>
    Private Sub SystemParametersAutoset()

        lcr_if.MSMSetup_SetToDefault()
        lcr_if.UpdateDisplayLCR()
        autosetMeasureConfigs()

        DrawScreen(picConfig)

    End Sub

    ''' <summary>
    ''' Performs the same reset from the button, but updates the display, resets the combos and
    ''' re-enables controls only when the meter accepts it.
    ''' </summary>
    Private Sub btAutoSet_Click(sender As Object, e As EventArgs) Handles btAutoSet.Click
        Dim ret As Boolean

        ret = lcr_if.MSMSetup_SetToDefault()

        If (ret = True) Then
            lcr_if.UpdateDisplayLCR()
            autosetMeasureConfigs()

            cbMeasurementType.Enabled = True
            ' Tab 3 is disabled by ESR, DCR, Diode and Continuity. In this file only this
            ' handler enables it again.
            TabControlSettings.TabPages(3).Enabled = True
        End If

        ' The configuration picture is redrawn even when the reset failed.
        DrawScreen(picConfig)

    End Sub

    ''' <summary>
    ''' Sets the measurement combos to fixed default indices and marks them as confirmed by the
    ''' meter. Both callers run it after MSMSetup_SetToDefault.
    ''' </summary>
    Private Sub autosetMeasureConfigs()
        MyLog("autosetMeasureConfigs() called. Set selection index(es).")

        ' Clearing STARTED makes cbMeasurementType_SelectedIndexChanged and
        ' cbPrimary_SelectedIndexChanged skip their meter writes while these indices change; the
        ' enabling handler still runs for each change.
        STARTED = False

        ' Measure Setup Tab
        cbMeasurementType.SelectedIndex = 0
        cbPrimary.SelectedIndex = 0
        cbSecondary.SelectedIndex = 0
        cbFreq.SelectedIndex = 0
        cbVoltage.SelectedIndex = 0
        cbPhaseAngle.SelectedIndex = 2
        cbContinuityThreshold.SelectedIndex = 3
        cbCircuit.SelectedIndex = 0

        ' This must stay after the last assignment, or that combo's change would be sent to the
        ' meter.
        STARTED = True

        ' Color correctness
        cbMeasurementType.ForeColor = SystemColors.MenuHighlight
        cbPrimary.ForeColor = SystemColors.MenuHighlight
        cbSecondary.ForeColor = SystemColors.MenuHighlight
        cbFreq.ForeColor = SystemColors.MenuHighlight
        cbVoltage.ForeColor = SystemColors.MenuHighlight
        cbPhaseAngle.ForeColor = SystemColors.MenuHighlight
        cbContinuityThreshold.ForeColor = SystemColors.MenuHighlight
        cbCircuit.ForeColor = SystemColors.MenuHighlight
    End Sub

    ''' <summary>
    ''' Applies the same pattern to the system-page combos, logging each assignment before making
    ''' it.
    ''' </summary>
    Private Sub autosetSystem2()

        MyLog("Autoset System Page")

        ' Handlers gated by STARTED ignore the index changes below until it is set again.
        STARTED = False

        ' System, Page 2
        MyLog("cbDisplayMode.SelectedIndex = 0")
        cbDisplayMode.SelectedIndex = 0
        MyLog("cbContrast.SelectedIndex = 2")
        cbContrast.SelectedIndex = 2
        MyLog("cbSound.SelectedIndex = 0")
        cbSound.SelectedIndex = 0
        MyLog("cbTimeout.SelectedIndex = 1")
        cbTimeout.SelectedIndex = 1
        MyLog("cbSpeed.SelectedIndex = 3")
        cbSpeed.SelectedIndex = 3

        STARTED = True

        ' Color correctness
        cbDisplayMode.ForeColor = SystemColors.MenuHighlight
        cbContrast.ForeColor = SystemColors.MenuHighlight
        cbSound.ForeColor = SystemColors.MenuHighlight
        cbTimeout.ForeColor = SystemColors.MenuHighlight
        cbSpeed.ForeColor = SystemColors.MenuHighlight

    End Sub

    ''' <summary>
    ''' Sets which setup controls are usable for sorting, based on cbPrimary. Indices 1 to 3 enable
    ''' the matching reference input, unit combo and save button, then call Sorting_SetRefValue;
    ''' indices 0 and 4 only show a prompt and change nothing.
    ''' </summary>
    Public Sub SetSortingDefault()

        If cbPrimary.SelectedIndex = 0 Then

            MsgBox("Please select R or L or C")

        ElseIf cbPrimary.SelectedIndex = 1 Then 'R

            cbPrimary.Enabled = True
            ' In R sorting the secondary combo is disabled, while L and C keep it enabled.
            cbSecondary.Enabled = False
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = False

            txbInputR.Enabled = True
            txbInputL.Enabled = False
            txbInputC.Enabled = False
            cbRUnit.Enabled = True
            cbLUnit.Enabled = False
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = True
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = False

            Sorting_SetRefValue()

        ElseIf cbPrimary.SelectedIndex = 2 Then 'L

            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = False

            txbInputR.Enabled = False
            txbInputL.Enabled = True
            txbInputC.Enabled = False
            cbRUnit.Enabled = False
            cbLUnit.Enabled = True
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = True
            btSaveInputC.Enabled = False

            Sorting_SetRefValue()

        ElseIf cbPrimary.SelectedIndex = 3 Then 'C

            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = False

            txbInputR.Enabled = False
            txbInputL.Enabled = False
            txbInputC.Enabled = True
            cbRUnit.Enabled = False
            cbLUnit.Enabled = False
            cbCUnit.Enabled = True
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = True
            Sorting_SetRefValue()

        ElseIf cbPrimary.SelectedIndex = (4) Then 'Impedance

            MsgBox("During Sorting, please select R or L or C")

        Else 'Invalid

            ' This branch covers index -1 and anything above 4.
            MsgBox("During Sorting, please select R or L or C")

            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = True
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = True

            ' The assignment raises cbPrimary.SelectedIndexChanged synchronously, running
            ' dropdown_menus_control_measure_setup (and cbPrimary_SelectedIndexChanged when
            ' STARTED) before the next line, so the input disabling below overrides anything they
            ' enabled.
            cbPrimary.SelectedIndex = 1

            txbInputR.Enabled = False
            txbInputL.Enabled = False
            txbInputC.Enabled = False
            cbRUnit.Enabled = False
            cbLUnit.Enabled = False
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Holds the central enabling logic for the setup page and handles the SelectedIndexChanged
    ''' event of all eight setup combos, so any change re-evaluates both cbMeasurementType and
    ''' cbPrimary. It has no STARTED gate, and its own assignments to these combos re-enter it.
    ''' </summary>
    Private Sub dropdown_menus_control_measure_setup(sender As Object, e As EventArgs) _
        Handles cbMeasurementType.SelectedIndexChanged, cbPhaseAngle.SelectedIndexChanged, cbContinuityThreshold.SelectedIndexChanged, cbVoltage.SelectedIndexChanged, cbFreq.SelectedIndexChanged, cbPrimary.SelectedIndexChanged, cbSecondary.SelectedIndexChanged, cbCircuit.SelectedIndexChanged

        ' Each call starts with all sort inputs disabled and readTimer stopped; only the sorting
        ' and continuity branches turn the timer back on.
        txbInputR.Enabled = False
        txbInputL.Enabled = False
        txbInputC.Enabled = False
        cbRUnit.Enabled = False
        cbLUnit.Enabled = False
        cbCUnit.Enabled = False
        btSaveInputR.Enabled = False
        btSaveInputL.Enabled = False
        btSaveInputC.Enabled = False
        readTimer.Enabled = False

        ' The recording button is shown only by the recording branch, so every other type hides it
        ' here.
        If cbMeasurementType.SelectedIndex <> 5 Then
            btStartStopRecording.Visible = False
        End If

        'Log Mode
        If cbMeasurementType.SelectedIndex = 0 Then
            btStartLogging.Enabled = True
            ' In log mode the primary index decides which parameter combos stay usable; only index
            ' 0 enables the sort setup and the continuity and phase controls.
            If cbPrimary.SelectedIndex = 0 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = True
                tlySortSetup.Enabled = True
                cbPhaseAngle.Enabled = True


            ElseIf cbPrimary.SelectedIndex = 1 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = False
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = False
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

            ElseIf cbPrimary.SelectedIndex = 2 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

            ElseIf cbPrimary.SelectedIndex = 3 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

            ElseIf cbPrimary.SelectedIndex = 4 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = False
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = False
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

            Else

                ' Invalid
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

            End If

        ElseIf cbMeasurementType.SelectedIndex = 1 Then

            'ESR
            btStartLogging.Enabled = True
            ' ESR keeps frequency and voltage selectable but locks the primary, secondary and
            ' circuit combos.
            TabControlSettings.TabPages(3).Enabled = False

            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbPhaseAngle.Enabled = False
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbCircuit.Enabled = False

        ElseIf cbMeasurementType.SelectedIndex = 2 Then

            'DCR
            btStartLogging.Enabled = True
            TabControlSettings.TabPages(3).Enabled = False

            ' DCR locks every parameter combo, including frequency and voltage.
            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbPhaseAngle.Enabled = False
            cbFreq.Enabled = False
            cbVoltage.Enabled = False
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbCircuit.Enabled = False

        ElseIf cbMeasurementType.SelectedIndex = 3 Then

            '"Diode"
            btStartLogging.Enabled = False
            ' Diode is the only branch that disables logging.
            TabControlSettings.TabPages(3).Enabled = False

            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbPhaseAngle.Enabled = False
            cbFreq.Enabled = False
            cbVoltage.Enabled = False
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbCircuit.Enabled = False

        ElseIf cbMeasurementType.SelectedIndex = 6 Then

            '"Continuity"
            btStartLogging.Enabled = True
            TabControlSettings.TabPages(3).Enabled = False
            ' Call API
            If (lcr_if.SYSInfo_SetSound(LCR_API.LCR_Sound_Setting_t.SOUND_PASS) = False) Then
                cbSound.ForeColor = SystemColors.WindowText
            Else
                lcr_if.UpdateDisplayLCR()
                cbSound.ForeColor = SystemColors.MenuHighlight
            End If
            ' LCR_UPDATE is set even when the sound call failed.
            LCR_UPDATE = True


            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            ' Changing cbFreq or cbVoltage re-enters this handler, which repeats the whole
            ' continuity branch, including SYSInfo_SetSound, before this call continues; assigning
            ' an index the combo already holds raises no event.
            cbFreq.SelectedIndex = 3
            cbFreq.Enabled = False
            cbVoltage.SelectedIndex = 0
            cbVoltage.Enabled = False
            cbPhaseAngle.Enabled = False
            cbContinuityThreshold.Enabled = True
            cbCircuit.Enabled = False
            tlySortSetup.Enabled = False

            'continuity readings
            readTimer.Enabled = True

        ElseIf cbMeasurementType.SelectedIndex = 4 Then

            '"Sorting"
            ' Init status
            If cbPrimary.SelectedIndex = 0 Or cbPrimary.SelectedIndex = 4 Then
                ' Forcing index 1 re-enters this handler, which runs the R path below, including
                ' SetSortValue, before this outer call runs it again, so the value can be sent
                ' twice.
                cbPrimary.SelectedIndex = 1
            End If

            'Primary (R Or L Or C )During Sorting
            If cbPrimary.SelectedIndex = 1 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = False
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True

                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = True
                cbPhaseAngle.Enabled = False

                txbInputR.Enabled = True
                txbInputL.Enabled = False
                txbInputC.Enabled = False
                cbRUnit.Enabled = True
                cbLUnit.Enabled = False
                cbCUnit.Enabled = False
                btSaveInputR.Enabled = True
                btSaveInputL.Enabled = False
                btSaveInputC.Enabled = False

                ' Returning early here leaves readTimer stopped and btStartLogging as it was.
                If txbInputR.Text = "" Then
                    MsgBox("Please input valid number")
                    Exit Sub
                Else
                    Try
                        ' The reference is the typed number times 1000 raised to the unit index,
                        ' the inverse of the scaling in loadSortConfigurations: "4.7" with index 1
                        ' gives 4700. Non-numeric text makes ToSingle throw, which the outer Catch
                        ' reports as an invalid number; with no unit selected (index -1) the
                        ' factor is 0.001.
                        m_ref_value = Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex)
                        m_ref_unit = "mΩ"
                        MyLog("m_ref_value =" + CType(Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex), String))

                        ' A send the meter refuses and an exception are both reported here; the
                        ' label and readTimer are still updated after a failed send.
                        Try
                            If lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_RS, m_ref_value) = False Then MsgBox("Cannot set sort value.")
                        Catch ex As Exception
                            MsgBox("Cannot set sort value.")
                        End Try

                    Catch ex As Exception
                        MsgBox("Please input valid number")
                        Exit Sub
                    End Try
                    ' The third argument of ComponentValueToString is 1 here, 2 in the L branch
                    ' and 3 in the C branch.
                    lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 1, False)
                End If

            ElseIf cbPrimary.SelectedIndex = 2 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True

                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = True
                cbPhaseAngle.Enabled = False

                txbInputR.Enabled = False
                txbInputL.Enabled = True
                txbInputC.Enabled = False
                cbRUnit.Enabled = False
                cbLUnit.Enabled = True
                cbCUnit.Enabled = False

                btSaveInputR.Enabled = False
                btSaveInputL.Enabled = True
                btSaveInputC.Enabled = False


                If txbInputL.Text = "" Then
                    MsgBox("Please input valid number")
                    Exit Sub

                Else
                    Try
                        ' The L reference uses the same scaling: "10" with unit index 2 gives 10 ×
                        ' 1000² = 10,000,000 in the nH base unit.
                        m_ref_value = Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex)
                        m_ref_unit = "nH"
                        MyLog("m_ref_value =" + CType(Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex), String))

                        Try
                            If lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_LS, m_ref_value) = False Then MsgBox("Cannot set sort value.")
                        Catch ex As Exception
                            MsgBox("Cannot set sort value.")
                        End Try
                    Catch ex As Exception
                        MsgBox("Please input valid number")
                        Exit Sub
                    End Try
                    lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 2, False)
                End If

            ElseIf cbPrimary.SelectedIndex = 3 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True

                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = True
                cbPhaseAngle.Enabled = False

                txbInputR.Enabled = False
                txbInputL.Enabled = False
                txbInputC.Enabled = True
                cbRUnit.Enabled = False
                cbLUnit.Enabled = False
                cbCUnit.Enabled = True
                btSaveInputR.Enabled = False
                btSaveInputL.Enabled = False
                btSaveInputC.Enabled = True


                If txbInputC.Text = "" Then
                    MsgBox("Please input valid number")
                    Exit Sub

                Else
                    Try
                        ' The C reference uses the same scaling, with pF as the base unit.
                        m_ref_value = Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex)
                        m_ref_unit = "pF"
                        MyLog("m_reference =" + CType(Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex), String))

                        Try
                            If lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_CS, m_ref_value) = False Then MsgBox("Cannot set sort value.")
                        Catch ex As Exception
                            MsgBox("Cannot set sort value.")
                        End Try
                    Catch ex As Exception
                        MsgBox("Please input valid number")
                        Exit Sub
                    End Try

                    lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 3, False)
                End If
            Else
                ' After the forcing above, only index -1 or an index above 4 reaches here; setting
                ' type 0 re-enters this handler in log mode, and Return skips enabling logging and
                ' the timer.
                MsgBox("Please select R Or L Or C")
                cbMeasurementType.SelectedIndex = 0
                Return
            End If

            ' This is reached only after the reference value parsed; a failed send still enables
            ' logging and the timer.
            btStartLogging.Enabled = True
            readTimer.Enabled = True

        ElseIf cbMeasurementType.SelectedIndex = 5 Then

            '"Recording"
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True

            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbPhaseAngle.Enabled = True
            ' Recording never polls with readTimer, unlike sorting and continuity.
            readTimer.Enabled = False

            ' This uses the same forcing to index 1 as sorting, with the same re-entry into this
            ' handler.
            If cbPrimary.SelectedIndex = 0 Or cbPrimary.SelectedIndex = 4 Then
                cbPrimary.SelectedIndex = 1
            End If

            If cbPrimary.SelectedIndex = 1 Then

                ' R recording also locks the primary and secondary selectors.
                cbPrimary.Enabled = False
                cbSecondary.Enabled = False
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True

                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

                btStartStopRecording.Visible = True

            ElseIf cbPrimary.SelectedIndex = 2 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True

                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

                btStartStopRecording.Visible = True

            ElseIf cbPrimary.SelectedIndex = 3 Then

                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True

                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

                btStartStopRecording.Visible = True

            Else
                MsgBox("Please select R Or L Or C")
                cbMeasurementType.SelectedIndex = 0
                Return
            End If

            btStartLogging.Enabled = False
            ' Setting cbSecondary re-enters this handler with type 5 when the index changes,
            ' repeating this branch.
            cbSecondary.SelectedIndex = 0
        Else
            ' Index -1 or an index beyond 6 enables every setup control.
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbPhaseAngle.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbContinuityThreshold.Enabled = True
            cbCircuit.Enabled = True

            tlySortSetup.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Switches the grid's data source, then, once STARTED is set, sends the new measurement type
    ''' to the meter.
    ''' </summary>
    Private Sub cbMeasurementType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMeasurementType.SelectedIndexChanged
        Dim Value As UInteger

        Try

            ' Indices 0–2 (LCRZ, ESR, DCR) show the log table and the rest show the sort
            ' table. This runs before the STARTED check, so the grid also follows the selection
            ' during loading and autoset.
            If cbMeasurementType.SelectedIndex < 3 Then
                dgvLCRZ.DataSource = m_log_dataTable
            Else
                dgvLCRZ.DataSource = m_sort_dataTable
            End If

            If Not STARTED Then
                Exit Sub
            End If


            Value = CUInt(cbMeasurementType.SelectedIndex)

            ' Recording (5) makes no set call, so the meter keeps the measurement type it was last
            ' given.
            If Value = 5 Then

            Else
                ' Call API
                lcr_if.MSMSetup_SetMeasurementType(Value)
                LCR_UPDATE = True
                btStartStopRecording.Visible = False

            End If

        Catch ex As Exception
            ' CUInt of a SelectedIndex of -1 throws OverflowException, which ends up here as ERR3.
            MsgBox("ERR3")
        End Try

    End Sub

    ''' <summary>
    ''' Sends the primary index to the meter once STARTED is set; it raises isUpdateLCR, not the
    ''' LCR_UPDATE flag used elsewhere in this file.
    ''' </summary>
    Private Sub cbPrimary_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPrimary.SelectedIndexChanged
        Dim Value As UInteger

        If STARTED = False Then
            Exit Sub
        End If

        ' CUInt throws OverflowException for a SelectedIndex of -1, and there is no Try in this
        ' handler.
        Value = CUInt(cbPrimary.SelectedIndex)
        lcr_if.MSMSetup_SetPrimaryType(Value)

        isUpdateLCR = True

    End Sub

End Class
