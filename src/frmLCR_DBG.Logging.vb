' Takes periodic readings from an LCR instrument interface into two in-memory tables, a log table
' and a sort table, and exports them to Excel workbooks. Each readTimer tick calls READ, which
' uses isLog to pick LOG or SORT. Both fetch values into the shared m_ fields and shift the newest
' primary value into the two-value filter pair. In continuous or counted logging modes they then
' append a row only if filter accepts the reading. startLog toggles the start/stop state, which
' gates readTimer and locks the settings panels. In the key-press mode, Form_KeyDown records the
' values left by the last timer read. measureTimer separately polls the device connection and
' reloads configuration after a dongle check or a recovery.
Imports System.IO
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts value only if it lies strictly inside a band of ±k% around both stored readings,
    ''' where k is cbDataFilter.SelectedIndex. Example: k=5 with stored values 100 and 102 gives
    ''' upper bounds 105 and 107.1 and lower bounds 95 and 96.9. Value must therefore be in (96.9,
    ''' 105), so 100.5 passes and 95.5 fails. The ByRef argument is only read.
    ''' </summary>
    Private Function filter(ByRef value As Single) As Boolean

        MyLog("filter() called.")

        ' Index 0 turns filtering off, so every reading is accepted.
        If cbDataFilter.SelectedIndex = 0 Then
            MyLog("filter():OFF, return true")
            Return True
        End If

        ' Without both stored readings there is nothing to compare against, so the reading is
        ' rejected.
        If IsNothing(m_filter_value1) Or IsNothing(m_filter_value2) Then
            MyLog("filter():two filter values has one or two Nothing. return false")
            Return False
        End If

        MyLog("filter():[" & (m_filter_value1 * (1 + 0.01 * cbDataFilter.SelectedIndex)) & "," & (m_filter_value2 * (1 + 0.01 * cbDataFilter.SelectedIndex)) & "]")
        ' LOG and SORT shift the current value into m_filter_value2 before calling this, so the
        ' test is against the previous reading and the reading itself. With previous 100, current
        ' 103 and k=5, the bounds are (97.85, 105) and 103 passes.
        If value < (m_filter_value1 * (1 + 0.01 * cbDataFilter.SelectedIndex)) And value < (m_filter_value2 * (1 + 0.01 * cbDataFilter.SelectedIndex)) And value > (m_filter_value1 * (1 - 0.01 * cbDataFilter.SelectedIndex)) And value > (m_filter_value2 * (1 - 0.01 * cbDataFilter.SelectedIndex)) Then
            MyLog("filter():[" & m_filter_value1 & "," & m_filter_value2 & "," & value & "]=>return true")
            Return True

        Else
            MyLog("filter():[" & m_filter_value1 & "," & m_filter_value2 & "," & value & "]=>return false")
            Return False
        End If

    End Function

    ''' <summary>
    ''' In MI mode the designator comes from the MI component box. Otherwise it comes from txbDUT,
    ''' which txbCompDesignator_TextChanged keeps in step.
    ''' </summary>
    Private Function getDUT() As String

        If Not isMIMode() Then
            MyLog("getDUT():txbDUT.Text:" & txbDUT.Text)
            Return txbDUT.Text
        Else
            MyLog("getDUT():txbMIComponent.Text:" & txbMIComponent.Text)
            Return txbMIComponent.Text
        End If

    End Function

    ''' <summary>
    ''' Measurement type index 0 reports the selected primary parameter's label; any other type
    ''' reports its own label. This text fills the mode column of both tables.
    ''' </summary>
    Private Function getMode() As String

        If cbMeasurementType.SelectedIndex = 0 Then
            Return cbPrimary.Text
        Else
            Return cbMeasurementType.Text
        End If

    End Function

    ''' <summary>
    ''' The fraction is looked up from the selected tolerance index, using the MI list in MI mode.
    ''' SORT sends it to the device and also shows it multiplied by 100 as a percent.
    ''' </summary>
    Private Function getTolerance() As Single

        If Not isMIMode() Then
            MyLog("getTolerance():MI OFF:" & GET_Tolerance(cbTolerance.SelectedIndex))
            Return GET_Tolerance(cbTolerance.SelectedIndex)
        Else
            MyLog("getTolerance():MI ON:" & GET_Tolerance(cbMITolerance.SelectedIndex))
            Return GET_Tolerance(cbMITolerance.SelectedIndex)
        End If

    End Function

    ''' <summary>
    ''' The continuity threshold is looked up from the selected index the same way whatever the MI
    ''' mode.
    ''' </summary>
    Private Function getConTh() As Single

        MyLog("getConTh():MI OFF:" & GET_CON_TH(cbContinuityThreshold.SelectedIndex))
        Return GET_CON_TH(cbContinuityThreshold.SelectedIndex)

    End Function

    Private Function getConfig() As String

        Return "DUT: [" & getDUT() & "],"

    End Function

    ''' <summary>
    ''' Receives the value-and-unit text after each successful read, or an empty string after a
    ''' failed one.
    ''' </summary>
    Private Sub showResult(ByVal result As String)

    End Sub

    ''' <summary>
    ''' Builds a one-line snapshot of the measurement fields and filter pair for diagnostics.
    ''' </summary>
    Private Function logMemberVariables() As String

        Dim str As String

        str = "[ " & "m_r:" & m_r & ",m_l:" & m_l & ",m_c:" & m_c & ",m_z:" & m_z & ",m_rs:" & m_rs & ",m_rp:" & m_rp & ",m_theta:" & m_theta & ",m_d:" & m_d & ",m_q:" & m_q & ",m_esr:" & m_esr & ",m_dcr:" & m_dcr & ",m_filter_value1:" & m_filter_value1 & ",m_filter_value2:" & m_filter_value2 & ",m_value:" & m_value & ",m_unit:" & m_unit & "]"

        Return "Log innner variables:" & str

    End Function

    Private Sub LOG()

        MyLog("LOG() called.")

        Try

            ' Limits are checked before reading. A full table makes startLog stop the run, and the
            ' current reading is not taken. Mode 0 stops at 65534 rows; mode 1 stops at
            ' nudLoggingCount rows, so a count of 10 stops on the tick after the tenth row.
            Dim Rowcount As Integer = m_log_dataTable.Rows.Count
            If cbLoggingMode.SelectedIndex = 0 And Rowcount >= 65534 Then
                MyLog("Number of measurements exceeds 65535! Exit. Call startLog(). Exit.")
                startLog()
                Return
            End If

            If cbLoggingMode.SelectedIndex = 1 And Rowcount >= nudLoggingCount.Value Then
                MyLog("Number of measurements exceeds Logging Count! Exit. Call startLog(). Exit.")
                startLog()
                Return
            End If

            ' Every field is cleared so a value left from an earlier read cannot reach this row if
            ' the device call leaves it untouched.
            m_cm = Nothing
            m_freq = Nothing
            m_r = Nothing
            m_l = Nothing
            m_c = Nothing
            m_z = Nothing
            m_rs = Nothing
            m_rp = Nothing
            m_d = Nothing
            m_q = Nothing
            m_theta = Nothing
            m_esr = Nothing
            m_dcr = Nothing
            m_value = 0
            m_unit = Nothing

            ' The row built below uses exactly the fields passed here, in this order.
            If Not lcr_if.GetLogValues(cbMeasurementType.SelectedIndex, m_freq, m_cm, m_r, m_l, m_c, m_z _
                                        , m_rs, m_rp, m_d, m_q, m_theta, m_esr, m_dcr, m_value, m_unit) Then

                showResult("")
                ' The filter pair shifts even on failure, so whatever m_value now holds becomes a
                ' reference for the next reading.
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                MyLog("Failed in GetLogValues(), Exit.")
                Return
            End If

            showResult(m_value & " " & m_unit)

            m_filter_value1 = m_filter_value2
            m_filter_value2 = m_value

            ' Modes 2 and up add rows only from Form_KeyDown, which records the fields just read
            ' here.
            If cbLoggingMode.SelectedIndex >= 2 Then
                MyLog("Logging mode is Press R or Click OK. Exit. cbLoggingMode.SelectedIndex:" & cbLoggingMode.SelectedIndex)
                Return
            End If

            If Not filter(m_value) Then
                Return
            End If

            MyLog("filtered. Log. m_log_dataTable.Rows.Add")


            ' Columns are blanked according to the device's setup and parameter codes, re-read
            ' from lcr_if each time, so only the quantities relevant to that setup appear in the
            ' row.
            If lcr_if.GetMeasurementSetup(7) = 2 Then
                m_cm = Nothing
                m_freq = Nothing
                m_r = Nothing
                m_l = Nothing
                m_c = Nothing
                m_z = Nothing
                m_rs = Nothing
                m_rp = Nothing
                m_d = Nothing
                m_q = Nothing
                m_theta = Nothing
                m_esr = Nothing
            End If

            If lcr_if.GetMeasurementSetup(7) = 0 Then

                If lcr_if.GetMeasurementParam(56) = 8 Then
                    m_cm = Nothing
                    m_rs = Nothing
                    m_rp = Nothing
                    m_d = Nothing
                    m_q = Nothing
                    m_esr = Nothing

                ElseIf lcr_if.GetMeasurementParam(56) = 16 Then

                    m_d = Nothing
                    m_theta = Nothing

                ElseIf lcr_if.GetMeasurementParam(56) = 24 Then

                    m_theta = Nothing
                    m_q = Nothing

                ElseIf lcr_if.GetMeasurementParam(56) = 32 Then

                    m_rp = Nothing
                    m_rs = Nothing
                    m_d = Nothing
                    m_r = Nothing
                    m_l = Nothing
                    m_c = Nothing

                End If
            End If

            If lcr_if.GetMeasurementSetup(7) = 1 Then
                m_cm = Nothing
                m_rs = Nothing
                m_rp = Nothing
                m_d = Nothing
                m_q = Nothing
            End If

            ' Argument order must match the log table's columns: time, DUT, mode, frequency, then
            ' the measured quantities including Z, ESR and DCR.
            m_log_dataTable.Rows.Add(DateTime.Now, getDUT(), getMode(), m_freq, m_cm, m_r, m_l, m_c, m_z, m_rs, m_rp, m_d, m_q, m_theta, m_esr, m_dcr)

        Catch ex As Exception
            ' The exception is shown and swallowed, so readTimer keeps ticking.
            MsgBox("Exception when logging:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Always reports ready; switch calls it while readTimer is off.
    ''' </summary>
    Private Function miReady()
        MyLog("miReady() called. TODO: should check mi ready or not. should be while-loop.")
        Return True
    End Function

    ''' <summary>
    ''' readTimer is paused around miReady so no read runs during the switch. It is re-enabled
    ''' afterwards in every case.
    ''' </summary>
    Private Sub switch()
        MyLog("switch() called.")

        MyLog("Disabled readTimer.")
        readTimer.Enabled = False

        miReady()

        MyLog("Enabled readTimer.")
        readTimer.Enabled = True
    End Sub

    Private Sub SORT()

        MyLog("SORT() called.")

        Try

            ' Same row limits as LOG, checked against the sort table.
            Dim Rowcount As Integer = m_sort_dataTable.Rows.Count
            If cbLoggingMode.SelectedIndex = 0 And Rowcount >= 65534 Then
                MyLog("Number of measurements exceeds 65535! Exit. Call startLog(). Exit.")
                startLog()
                Return
            End If

            If cbLoggingMode.SelectedIndex = 1 And Rowcount >= nudLoggingCount.Value Then
                MyLog("Number of measurements exceeds Logging Count! Exit. Call startLog(). Exit.")
                startLog()
                Return
            End If

            m_cm = Nothing
            m_freq = Nothing
            m_r = Nothing
            m_l = Nothing
            m_c = Nothing
            m_z = Nothing
            m_rs = Nothing
            m_rp = Nothing
            m_d = Nothing
            m_q = Nothing
            m_theta = Nothing
            m_esr = Nothing
            m_dcr = Nothing

            m_value = 0
            m_unit = Nothing
            m_passed = Nothing

            ' The reference value and unit, tolerance and continuity threshold go to the device
            ' with the fields. m_passed, cleared above, is the pass/fail column of the row.
            If Not lcr_if.GetSortValues(cbMeasurementType.SelectedIndex, _
                            m_ref_value, m_ref_unit, getTolerance(), getConTh(), m_freq, m_cm, m_r, m_l, m_c, m_rs, m_rp, m_d, m_q, m_theta _
                            , m_value, m_unit, m_passed) Then
                MyLog("SORT() called. 3")

                showResult("")
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                MyLog("Failed in GetLogValues(), Exit.")
                Return
            End If

            showResult(m_value & " " & m_unit)


            m_filter_value1 = m_filter_value2
            m_filter_value2 = m_value

            If cbLoggingMode.SelectedIndex >= 2 Then
                MyLog("Logging mode is Press R or Click OK. Exit. cbLoggingMode.SelectedIndex:" & cbLoggingMode.SelectedIndex)
                Return
            End If

            If Not filter(m_value) Then
                Return
            End If

            ' This is set for every accepted reading, even when the table is not being updated.
            isNewSortResult = True

            ' startLog sets isUpdateSortTable when a run starts and clears it when the run stops.
            If isUpdateSortTable Then

                Dim p_primary_value_n_unit_str As String
                p_primary_value_n_unit_str = ComponentValueToString(m_ref_value, 0, cbPrimary.SelectedIndex _
                        , False)

                MyLog("filtered. Sort. m_sort_dataTable.Rows.Add")

                ' Example: a tolerance of 0.01 becomes "1.0000 % ", since the format keeps four
                ' decimals.
                Dim p_tol As String = String.Format("{0:n4}", 100.0 * getTolerance()) & " % "

                ' Columns are blanked by primary parameter selection so only that group's
                ' quantities are stored.
                If cbPrimary.SelectedIndex = 1 Then '' R/L/C
                    m_rs = Nothing
                    m_rp = Nothing
                    m_d = Nothing
                    m_q = Nothing
                    m_cm = Nothing
                ElseIf cbPrimary.SelectedIndex = 2 Then '' Rs/Rp
                    m_theta = Nothing
                ElseIf cbPrimary.SelectedIndex = 3 Then ' ZDQ
                    m_theta = Nothing
                End If

                ' Measurement type 6 stores the threshold label as the reference and leaves
                ' tolerance empty. m_ref_value keeps the 20 written here for later GetSortValues
                ' calls.
                If cbMeasurementType.SelectedIndex = 6 Then
                    m_rs = Nothing
                    m_rp = Nothing
                    m_d = Nothing
                    m_q = Nothing
                    m_cm = Nothing
                    m_freq = Nothing
                    m_ref_tol = Nothing
                    m_ref_value = 20

                    p_tol = Nothing
                    p_primary_value_n_unit_str = cbContinuityThreshold.Text

                End If

                m_sort_dataTable.Rows.Add(DateTime.Now, getDUT(), getMode(), m_freq, m_cm, m_r, m_l, m_c, m_rs, m_rp, m_d, m_q, m_theta, p_primary_value_n_unit_str, p_tol, m_passed)
            End If


            ' The config picture is redrawn only when an accepted reading has reached this point.
            DrawScreen(picConfig)

        Catch ex As Exception
            MsgBox("XXX Exception when logging:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The log path applies only outside MI mode with measurement type index 0–2. Every other
    ''' combination sorts.
    ''' </summary>
    Private Function isLog() As Boolean
        MyLog("isLog() called.")
        If Not isMIMode() And cbMeasurementType.SelectedIndex < 3 Then
            MyLog("Should I log: cbMIDmode.SelectedIndex:" & cbMIDmode.SelectedIndex & ", cbMeasurementType.SelectedIndex:" & cbMeasurementType.SelectedIndex & ":YES")
            Return True
        Else
            MyLog("Should I log: cbMIDmode.SelectedIndex:" & cbMIDmode.SelectedIndex & ", cbMeasurementType.SelectedIndex:" & cbMeasurementType.SelectedIndex & ":NO")
            Return False
        End If
    End Function

    Private Sub READ()

        MyLog("READ() called by readTimer.")

        Try

            If isLog() Then
                LOG()
            Else
                SORT()
            End If

        Catch ex As Exception
            ' Exceptions escaping LOG or SORT are reported here rather than stopping the timer
            ' handler.
            MsgBox("Exception when read data from device:" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Always allows logging to start.
    ''' </summary>
    Private Function checkBeforeLogging() As Boolean
        MyLog("checkBeforeLogging() called.")

        MyLog("Should I log? Yes.")
        Return True
    End Function

    ''' <summary>
    ''' The button caption holds the run state. Stopping sets "Finish Logging" and disables the
    ''' button, so a new run needs btClear to restore "Start Logging".
    ''' </summary>
    Private Sub startLog()

        MyLog("startLog() called. Start Logging => Stop Logging. Stop Logging => Start Logging")

        If btStartLogging.Text = "Start Logging" Then

            MyLog("startLog() called. Button : Start Logging => Stop Logging")

            If Not checkBeforeLogging() Then
                MyLog("startLog() called. Start Logging => Cannot start logging.")
                MsgBox("Check before logging failed.")
                Return
            End If


            btStartLogging.Text = "Stop Logging"
            ' Turning on sort-table updates and the timer together means the first tick can
            ' already add rows.
            isUpdateSortTable = True
            tlyLoggingSetup.Enabled = False
            tlyConfigs.Enabled = False
            tlyMIConfig.Enabled = False
            tlySystem.Enabled = False

            btExport.Enabled = False
            btClear.Enabled = False

            readTimer.Enabled = True

            txbDUT.Enabled = False
            txbResult.Enabled = False


            btHold.Enabled = True

            ' Tab pages 1–3 stay locked until btClear unlocks them.
            TabControlSettings.TabPages(1).Enabled = False
            TabControlSettings.TabPages(2).Enabled = False
            TabControlSettings.TabPages(3).Enabled = False

        Else

            ' Hold is released so a later run is not silently paused; readTimer_Tick skips reads
            ' while the flag is set.
            If holdLoggingFlag Then
                holdLoggingFlag = False
                btHold.Text = "Hold"
            End If

            MyLog("startLog() called. Button : Stop Logging => Start Logging")

            btStartLogging.Text = "Finish Logging"
            isUpdateSortTable = False
            readTimer.Enabled = False

            btExport.Enabled = True
            btClear.Enabled = True

            btStartLogging.Enabled = False
            btHold.Enabled = False


            btClear.Enabled = True

            btExport.Enabled = True

        End If


        MyLog("startLog()::Reset values for filter.")
        ' The pair is zeroed on both start and stop. The first reading after a start is then
        ' compared against 0 and fails, because no value is both below and above 0. A row
        ' therefore needs at least a second reading.
        m_filter_value1 = 0
        m_filter_value2 = 0

    End Sub


    Private Sub btStartLogging_Click(sender As Object, e As EventArgs) Handles btStartLogging.Click

        MyLog("Start Logging Button Clicked. Call startLog().")
        startLog()

    End Sub


    ''' <summary>
    ''' Acts only in mode 2 with a run active. R records the fields from the last timer read without
    ''' fetching new ones, checked by the same filter.
    ''' </summary>
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        MyLog("Form_KeyDown")

        If cbLoggingMode.SelectedIndex = 2 And btStartLogging.Text = "Stop Logging" And e.KeyCode.ToString = "R" Then

            If isLog() Then
                MyLog("R Pressed => LOG() ")

                If filter(m_value) Then

                    ' Same setup-dependent blanking as LOG.
                    If lcr_if.GetMeasurementSetup(7) = 0 Then

                        If lcr_if.GetMeasurementParam(56) = 8 Then
                            m_cm = Nothing
                            m_rs = Nothing
                            m_rp = Nothing
                            m_d = Nothing
                            m_q = Nothing
                            m_esr = Nothing
                        ElseIf lcr_if.GetMeasurementParam(56) = 16 Then

                            m_d = Nothing
                            m_theta = Nothing

                        ElseIf lcr_if.GetMeasurementParam(56) = 24 Then

                            m_theta = Nothing
                            m_q = Nothing

                        ElseIf lcr_if.GetMeasurementParam(56) = 32 Then

                            m_rp = Nothing
                            m_rs = Nothing
                            m_d = Nothing
                            m_r = Nothing
                            m_l = Nothing
                            m_c = Nothing

                        End If
                    End If


                    If lcr_if.GetMeasurementSetup(7) = 1 Then

                        m_cm = Nothing
                        m_rs = Nothing
                        m_rp = Nothing
                        m_d = Nothing
                        m_q = Nothing
                    End If


                    ' The mode column gets getMode(), as in LOG(); the setup 7 = 2 blanking in
                    ' LOG() is not repeated here.
                    m_log_dataTable.Rows.Add(DateTime.Now, getDUT(), getMode(), m_freq, m_cm, m_r, m_l, m_c, m_z, m_rs, m_rp, m_d, m_q, m_theta, m_esr, m_dcr)
                Else
                    MsgBox("Data Is out Of range And cannot be recorded.")

                End If

            Else
                MyLog("R Pressed => SORT() ")

                If filter(m_value) Then

                    ' In this path the reference column joins the raw value and unit, tolerance is
                    ' empty, and no columns are blanked.
                    m_sort_dataTable.Rows.Add(DateTime.Now, getDUT(), getMode(), m_freq, m_cm, m_r, m_l, m_c, m_rs, m_rp, m_d, m_q, m_theta, m_ref_value & m_ref_unit, "", m_passed)
                Else
                    MsgBox("Data Is out Of range And cannot be recorded.")
                End If

            End If

        End If


        ' N in key-press modes with cbMIDmode index 0 pauses and resumes reading through switch.
        If cbMIDmode.SelectedIndex = 0 And cbLoggingMode.SelectedIndex > 1 And btStartLogging.Text = "Stop Logging" And e.KeyCode.ToString = "N" Then
            MyLog(" Switch ")

            switch()
        End If

    End Sub

    Private Sub btAutoSetLogging_Click(sender As Object, e As EventArgs) Handles btAutoSetLogging.Click

        autosetLogging()

    End Sub

    ''' <summary>
    ''' Restores the logging tab defaults: continuous mode, 1 s interval, filter off. The interval
    ''' is written to readTimer directly as well as through the spin box.
    ''' </summary>
    Private Sub autosetLogging()
        Try
            MyLog("autosetLogging(), Set logging tab page To Default.")

            cbLoggingMode.SelectedIndex = 0
            nudLoggingInterval.Value = 1
            nudLoggingCount.Value = 1
            nudLoggingCount.Enabled = False

            cbDataFilter.SelectedIndex = 0

            cbMIDmode.SelectedIndex = 1
            readTimer.Interval = 1000

            tlyConfigs.Enabled = True

            tlyMIConfig.Enabled = False

        Catch ex As Exception
            MyLog("Exception When setting logging tab page:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Before STARTED is set, selection changes are ignored. Afterwards the count box is enabled
    ''' only for counted mode, index 1.
    ''' </summary>
    Private Sub cbLoggingMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLoggingMode.SelectedIndexChanged
        If STARTED Then
            MyLog("cbLoggingMode_SelectedIndexChanged：" & cbLoggingMode.SelectedIndex)
            If cbLoggingMode.SelectedIndex = 1 Then
                nudLoggingCount.Enabled = True
            Else
                nudLoggingCount.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hold skips reads without stopping the timer, so reading resumes at the next tick once the
    ''' flag clears.
    ''' </summary>
    Private Sub readTimer_Tick(sender As Object, e As EventArgs) Handles readTimer.Tick

        If holdLoggingFlag Then
            Return
        End If


        MyLog("readTimer_Tick. Call READ().")
        READ()

    End Sub


    ''' <summary>
    ''' A tick either pushes settings (LCR_UPDATE) or polls values. A failed poll with the dongle
    ''' present reloads configuration and sets LCR_UPDATE so the next tick pushes it. Without the
    ''' dongle it sets COM_ERR, and the first good poll after that does the same reload.
    ''' </summary>
    Private Sub measureTimer_Tick(sender As Object, e As EventArgs) Handles measureTimer.Tick

        If LCR_UPDATE Then

            UpdateSystemSettingLCR()

            LCR_UPDATE = False
        Else
            If Not lcr_if.GetPrimaryAndSecondaryValue2 Then

                If lcr_if.CheckForDongle Then

                    loadSortConfigurations()

                    getVersion()

                    LCR_UPDATE = True

                Else

                    DisconnectMessage()
                    COM_ERR = True

                End If
            Else

                If COM_ERR Then

                    COM_ERR = False

                    loadSortConfigurations()

                    getVersion()

                    LCR_UPDATE = True

                End If

            End If

        End If

        DrawScreen(picConfig)

        ' This runs on every tick, so it re-enables the MI panel even while startLog or
        ' autosetLogging has it disabled.
        tlyMIConfig.Enabled = True

    End Sub

    Private Sub nudLoggingInterval_ValueChanged(sender As Object, e As EventArgs) Handles nudLoggingInterval.ValueChanged
        MyLog("nudLoggingInterval_ValueChanged, 1, readTimer.Interval=" & readTimer.Interval)
        ' Seconds become milliseconds: 2.5 gives 2500.
        readTimer.Interval = Convert.ToInt32(nudLoggingInterval.Value * 1000)
        MyLog("nudLoggingInterval_ValueChanged, 2, readTimer.Interval=" & readTimer.Interval)
    End Sub

    ''' <summary>
    ''' Empties both tables and returns the controls to their pre-start state. The caption reset
    ''' lets the next startLog begin a run, and the panels enabled depend on MI mode.
    ''' </summary>
    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        MyLog(" btClear_Click, clear both data tables.")
        m_log_dataTable.Clear()
        m_sort_dataTable.Clear()

        tlyLoggingSetup.Enabled = True
        tlySystem.Enabled = True
        txbDUT.Enabled = True
        txbResult.Enabled = True

        btStartLogging.Enabled = True
        btStartLogging.Text = "Start Logging"

        If Not isMIMode() Then
            tlyMIConfig.Enabled = False
            tlyConfigs.Enabled = True
        Else
            tlyMIConfig.Enabled = True
            tlyConfigs.Enabled = False
        End If


        btClear.Enabled = False
        btExport.Enabled = False

        TabControlSettings.TabPages(1).Enabled = True
        TabControlSettings.TabPages(2).Enabled = True
        TabControlSettings.TabPages(3).Enabled = True

    End Sub

    Private Sub txbCompDesignator_TextChanged(sender As Object, e As EventArgs) Handles txbCompDesignator.TextChanged

        MyLog("txbCompDesignator_TextChanged")

        ' Outside MI mode the designator also feeds txbDUT, which getDUT reads.
        If Not isMIMode() Then
            MyLog("MI Mode Off, DUT: " & txbCompDesignator.Text)
            txbDUT.Text = txbCompDesignator.Text
        End If

    End Sub

    Private Sub txbMIComponent_TextChanged(sender As Object, e As EventArgs) Handles txbMIComponent.TextChanged

        MISetupToDataview()

    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        MyLog("btExport_Click")
        Try

            ' A table counts as having data only from two rows up. Export stops when neither table
            ' reaches that.
            If m_log_dataTable.Rows.Count < 2 And m_sort_dataTable.Rows.Count < 2 Then
                MsgBox("No data to export.")
                MyLog("btExport_Click. No data to export. Exit.")
                Return
            End If


            ' A fixed folder is created if missing and used as the dialog's start folder.
            Dim p_excel_folder As String = "C:\LCR_DATA"

            If Not Directory.Exists(p_excel_folder) Then
                Directory.CreateDirectory(p_excel_folder)
            End If

            Dim linkSFD As New SaveFileDialog()
            linkSFD.InitialDirectory = p_excel_folder
            linkSFD.Title = "Save to excel files"
            linkSFD.Filter = "Excel Files|*.xlsx|All Files (*.*)|*.*"
            linkSFD.FilterIndex = 1


            If linkSFD.ShowDialog() = DialogResult.OK Then
                ' The chosen file is deleted first so the export starts with no file at that path.
                If My.Computer.FileSystem.FileExists(linkSFD.FileName) Then
                    MyLog("btExport_Click. Delete existing file.")
                    My.Computer.FileSystem.DeleteFile(linkSFD.FileName)
                End If

                ' Exactly one table with two or more rows gives a single sheet. When both have
                ' data, the LOG sheet creates the file and the SORT sheet is added to it.
                If m_log_dataTable.Rows.Count > 1 And m_sort_dataTable.Rows.Count < 2 Then
                    excel_conn.exportToNewExcel(m_log_dataTable, linkSFD.FileName, "LOG")
                ElseIf m_log_dataTable.Rows.Count < 2 And m_sort_dataTable.Rows.Count > 1 Then
                    excel_conn.exportToNewExcel(m_sort_dataTable, linkSFD.FileName, "SORT")
                Else
                    excel_conn.exportToNewExcel(m_log_dataTable, linkSFD.FileName, "LOG")
                    excel_conn.exportToExistingExcel(m_sort_dataTable, linkSFD.FileName, "SORT")
                End If

            End If


        Catch ex As Exception
            ' Export errors are shown and swallowed.
            MsgBox("Exception When save data:" & ex.Message)

        End Try

    End Sub

End Class
