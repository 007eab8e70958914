' Connects the form's controls to an LCR meter through lcr_if, sending each setting the user picks
' and showing the outcome on the control. Measurement-setup combos send their selection to the
' meter only after loadSystemConfigurations has connected and set the shared STARTED flag; the
' same method then reads the meter's system settings back into their combos. Reference values
' typed by the user are scaled into a base unit, stored in m_ref_value and sent as sort values.
' Open and short calibration run as blocking, step-by-step exchanges with the meter. The component
' table m_mid_dataTable is loaded and saved as XML profiles, and exported to Excel.
Imports Newtonsoft
Imports System.IO
Imports System.Timers
Imports System.Threading
Imports System.Net.Sockets
Imports Newtonsoft.Json
Imports System.Windows.Forms.ListView


Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each measurement-setup handler that follows works the same way: it sends the combo's
    ''' SelectedIndex unchanged as the setting code, then recolours the combo by the setter's
    ''' Boolean result.
    ''' </summary>
    Private Sub cbSecondary_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSecondary.SelectedIndexChanged
        ' SelectedIndexChanged also fires when code assigns SelectedIndex, so while STARTED is
        ' False a change only moves the combo and nothing reaches the meter.
        If STARTED Then
            Try
                Dim Settings As UInt32
                MyLog("cbSecondary_SelectedIndexChanged")
                ' A cleared combo reports -1, which cannot convert to UInt32; the conversion
                ' throws and the Catch shows the combo as not set.
                Settings = cbSecondary.SelectedIndex
                MyLog("SET SECONDARY SETTING:" & Settings)
                ' MenuHighlight marks a value the meter accepted, and WindowText marks one it
                ' rejected or that could not be set.
                If lcr_if.MSMSetup_SetSecondaryType(Settings) = False Then
                    MyLog("Failed to SET SECONDARY SETTING, exit.")
                    cbSecondary.ForeColor = SystemColors.WindowText

                Else
                    MyLog("Succeed to SET SECONDARY SETTING.")
                    cbSecondary.ForeColor = SystemColors.MenuHighlight

                End If

            Catch ex As Exception
                MyLog("Exception set cbSecondary:" & ex.Message)
                cbSecondary.ForeColor = SystemColors.WindowText
            End Try
        End If

    End Sub

    Private Sub cbFreq_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFreq.SelectedIndexChanged
        If STARTED Then
            Try
                Dim Settings As UInt32
                MyLog("cbFreq_SelectedIndexChanged")
                Settings = cbFreq.SelectedIndex
                MyLog("SET TEST FREQ SETTING:" & Settings)
                If lcr_if.MSMSetup_SetTestFrequency(Settings) = False Then
                    MyLog("Failed to SET FREQ SETTING, exit.")
                    cbFreq.ForeColor = SystemColors.WindowText
                Else
                    MyLog("Succeed to SET FREQ SETTING.")
                    cbFreq.ForeColor = SystemColors.MenuHighlight
                End If

            Catch ex As Exception
                MyLog("Exception set  cbFreq:" & ex.Message)
                cbFreq.ForeColor = SystemColors.WindowText
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Unlike most setup handlers here, this one logs neither success nor failure of the setter,
    ''' only an exception.
    ''' </summary>
    Private Sub cbVoltage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbVoltage.SelectedIndexChanged
        If STARTED Then
            Try
                Dim Settings As UInt32
                Settings = cbVoltage.SelectedIndex
                MyLog("SET TEST VOLTAGE SETTING:" & Settings)
                If lcr_if.MSMSetup_SetTestVoltage(Settings) = False Then
                    cbVoltage.ForeColor = SystemColors.WindowText
                Else
                    cbVoltage.ForeColor = SystemColors.MenuHighlight
                End If

            Catch ex As Exception
                MyLog("Exception set cbVoltage:" & ex.Message)
                cbVoltage.ForeColor = SystemColors.WindowText
            End Try
        End If

    End Sub

    Private Sub cbPhaseAngle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPhaseAngle.SelectedIndexChanged
        If STARTED Then
            Try
                Dim Settings As UInt32
                MyLog("cbPhaseAngle_SelectedIndexChanged")
                Settings = cbPhaseAngle.SelectedIndex
                MyLog("SET TEST PHASE ANGLE SETTING:" & Settings)
                If lcr_if.MSMSetup_SetPhaseAngle(Settings) = False Then
                    cbPhaseAngle.ForeColor = SystemColors.WindowText
                    MyLog("Failed to SET PRIMARY SETTING, exit.")
                Else
                    MyLog("Succeed to SET PRIMARY SETTING.")
                    cbPhaseAngle.ForeColor = SystemColors.MenuHighlight

                End If

            Catch ex As Exception
                MyLog("Exception set cbPhaseAngle:" & ex.Message)
                cbPhaseAngle.ForeColor = SystemColors.WindowText
            End Try
        End If

    End Sub

    Private Sub cbContinuityThreshold_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbContinuityThreshold.SelectedIndexChanged
        If STARTED Then
            Try
                Dim Settings As UInt32
                MyLog("cbContinuityThreshold_SelectedIndexChanged")
                Settings = cbContinuityThreshold.SelectedIndex
                MyLog("SET Continuity Threshold SETTING:" & Settings)
                If lcr_if.MSMSetup_SetContinuity(Settings) = False Then
                    cbContinuityThreshold.ForeColor = SystemColors.WindowText
                    MyLog("Failed to SET CONTINUITY THRESHOLD SETTING, exit.")
                Else
                    MyLog("Succeed to SET CONTINUITY THRESHOLD SETTING.")
                    cbContinuityThreshold.ForeColor = SystemColors.MenuHighlight
                End If

            Catch ex As Exception
                MyLog("Exception set cbContinuityThreshold:" & ex.Message)
                cbContinuityThreshold.ForeColor = SystemColors.WindowText
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Like cbVoltage, only an exception is logged here; a False result just recolours the combo.
    ''' </summary>
    Private Sub cbCircuit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCircuit.SelectedIndexChanged
        If STARTED Then
            Try
                Dim Settings As UInt32
                MyLog("cbCircuit_SelectedIndexChanged")
                Settings = cbCircuit.SelectedIndex
                MyLog("SET Circuit Mode SETTING:" & Settings)
                If lcr_if.MSMSetup_SetCircuitType(Settings) = False Then
                    cbCircuit.ForeColor = SystemColors.WindowText
                Else
                    cbCircuit.ForeColor = SystemColors.MenuHighlight
                End If

            Catch ex As Exception
                MyLog("Exception set cbCircuit:" & ex.Message)
                cbCircuit.ForeColor = SystemColors.WindowText
            End Try
        End If

    End Sub

    Private Sub cbTolerance_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTolerance.SelectedIndexChanged
        If STARTED Then
            Try
                Dim Settings As UInt32
                MyLog("cbTolerance_SelectedIndexChanged")
                Settings = cbTolerance.SelectedIndex
                MyLog("SET Tolerance SETTING:" & Settings)
                If lcr_if.MSMSetup_SetTolerance(Settings) = False Then
                    cbTolerance.ForeColor = SystemColors.WindowText
                    MyLog("Failed to SET TOLERANCE SETTING, exit.")
                Else
                    MyLog("Succeed to SET TOLERANCE SETTING.")
                    cbTolerance.ForeColor = SystemColors.MenuHighlight
                End If

            Catch ex As Exception
                MyLog("Exception set cbTolerance:" & ex.Message)
                cbTolerance.ForeColor = SystemColors.WindowText
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Re-sends the reference value for the primary type chosen in cbPrimary, using the same
    ''' scaling and sort-value kinds as the three Save buttons. Any exception, such as non-numeric
    ''' text, is swallowed, and then the label is not refreshed.
    ''' </summary>
    Private Sub Sorting_SetRefValue()
        Try
            ' Index 1 is resistance, 2 is inductance and 3 is capacitance; any other index changes
            ' no value but still refreshes the label from the current m_ref_value.
            If cbPrimary.SelectedIndex = 1 Then
                ' Each unit-combo step multiplies by 1000 into the base unit; for example "4.7"
                ' with unit index 2 gives 4.7 × 1000² = 4,700,000 mΩ.
                m_ref_value = Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex)
                m_ref_unit = "mΩ"
                ' Only the resistance branch also keeps its value in m_ref_value_R.
                m_ref_value_R = m_ref_value
                lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_RS, m_ref_value)

            ElseIf cbPrimary.SelectedIndex = 2 Then
                m_ref_value = Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex)
                m_ref_unit = "nH"
                lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_LS, m_ref_value)

            ElseIf cbPrimary.SelectedIndex = 3 Then
                m_ref_value = Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex)
                m_ref_unit = "pF"
                lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_CS, m_ref_value)

            End If
            lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, cbPrimary.SelectedIndex, False)


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Empty text is rejected before conversion. Otherwise the scaled value is stored, sent as the
    ''' resistance sort value and shown in lbCurrentValue.
    ''' </summary>
    Private Sub btSaveInputR_Click(sender As Object, e As EventArgs) Handles btSaveInputR.Click
        If txbInputR.Text = "" Then
            MsgBox("Please input valid number")
        Else
            ' The outer Try catches a bad number and exits before the label changes. The inner Try
            ' reports a meter failure, after which the label still shows the new value.
            Try
                ' For example "220" with unit index 1 gives 220 × 1000 = 220,000 mΩ.
                m_ref_value = Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex)
                m_ref_unit = "mΩ"
                MyLog("m_ref_value =" & (Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex)))
                Try
                    If lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_RS, m_ref_value) = False Then MsgBox("Cannot set sort value.")

                Catch ex As Exception
                    MsgBox("Cannot set sort value.")
                End Try
            Catch ex As Exception
                MsgBox("Please input valid number")
                Exit Sub
            End Try
            ' The primary index is fixed at 1, matching the resistance branch of
            ' Sorting_SetRefValue.
            lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 1, False)

        End If

    End Sub

    Private Sub btSaveInputL_Click(sender As Object, e As EventArgs) Handles btSaveInputL.Click
        MyLog("btSaveInputL_Click")
        If txbInputL.Text = "" Then
            MsgBox("Please input valid number")
        Else
            Try
                ' The base unit is nH; for example "2.2" with unit index 1 gives 2,200 nH.
                m_ref_value = Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex)
                m_ref_unit = "nH"
                MyLog("m_ref_value =" & (Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex)))
                Try
                    If lcr_if.SetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_LS, m_ref_value) = False Then MsgBox("Cannot set sort value.")

                Catch ex As Exception
                    MsgBox("Cannot set sort value.")
                End Try


            Catch ex As Exception
                MsgBox("Please input valid number")
                Exit Sub
            End Try
            ' Index 2 matches the inductance branch of Sorting_SetRefValue.
            lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 2, False)
        End If

    End Sub

    Private Sub btSaveInputC_Click(sender As Object, e As EventArgs) Handles btSaveInputC.Click
        MyLog("btSaveInputC_Click")
        If txbInputC.Text = "" Then
            MsgBox("Please input valid number")
        Else
            Try
                ' The base unit is pF; for example "100" with unit index 2 gives 100 × 1000² =
                ' 100,000,000 pF.
                m_ref_value = Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex)
                m_ref_unit = "pF"
                MyLog("m_reference =" & (Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex)))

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

    End Sub

    Private Sub btSaveNewValue_Click(sender As Object, e As EventArgs) Handles btSaveNewValue.Click
        MyLog("TODO:btSaveNewValue_Click() Handles btSaveNewValue.Click")

    End Sub
    ''' <summary>
    ''' Returns a boxed Boolean that is True only when the first sync succeeds, UpdateDisplayLCR
    ''' returns anything but 1, and the second sync also succeeds. A failure at any step skips the
    ''' later steps.
    ''' </summary>
    Private Function UpdateSystemSettingLCR() As Object
        UpdateSystemSettingLCR = False
        If lcr_if.GUI_SyncWith_LCR() Then
            If lcr_if.UpdateDisplayLCR() <> 1 Then
                If lcr_if.GUI_SyncWith_LCR Then
                    UpdateSystemSettingLCR = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' The system-setting handlers have no STARTED check and ignore the setter's result, so
    ''' LCR_UPDATE is set whether or not the meter accepted the value.
    ''' </summary>
    Private Sub cbDisplayMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDisplayMode.SelectedIndexChanged
        Dim Settings As UInt32
        Settings = cbDisplayMode.SelectedIndex
        lcr_if.SYSInfo_SetDisplayMode(Settings)
        LCR_UPDATE = True

    End Sub

    Private Sub cbContrast_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbContrast.SelectedIndexChanged
        Dim Settings As UInt32
        ' The combo starts at meter value 2, so index 0 sends 2 and index 3 sends 5;
        ' loadSystemConfigurations subtracts the same 2.
        Settings = cbContrast.SelectedIndex + 2
        lcr_if.SYSInfo_SetDisplayContrast(Settings)
        LCR_UPDATE = True

    End Sub

    Private Sub cbSound_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSound.SelectedIndexChanged
        Dim Settings As UInt32
        Settings = cbSound.SelectedIndex
        lcr_if.SYSInfo_SetSound(Settings)
        LCR_UPDATE = True

    End Sub

    Private Sub cbTimeout_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTimeout.SelectedIndexChanged
        Dim Settings As UInt32
        Settings = cbTimeout.SelectedIndex
        lcr_if.SYSInfo_SetTimeout(Settings)
        LCR_UPDATE = True
    End Sub

    Private Sub cbSpeed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSpeed.SelectedIndexChanged
        Dim Settings As UInt32
        Settings = cbSpeed.SelectedIndex
        ' The meter's speed codes start at 1, so index 0 sends 1; loadSystemConfigurations
        ' subtracts the 1 again.
        lcr_if.MSMSetup_SetTestSpeed(Settings + 1)
        LCR_UPDATE = True
    End Sub
    ''' <summary>
    ''' Does nothing unless ConnectToLCR succeeds. Each setting is read in turn, and the combo is
    ''' coloured and selected from the value read.
    ''' </summary>
    Private Sub loadSystemConfigurations()
        MyLog("Loading System Configurations")
        If lcr_if.ConnectToLCR Then
            ' STARTED is set before the reads, so setup handlers fired from here on send to the
            ' meter.
            STARTED = True
            Dim Settings As UInt32 = 0
            Try
                ' The one Settings variable is reused for every read, so each branch uses the
                ' value of the read just before it.
                If lcr_if.SYSInfo_GetDisplayMode(Settings) = False Then
                    MyLog("COM.ERROR in Get Display Mode")
                    cbDisplayMode.ForeColor = SystemColors.WindowText
                Else
                    cbDisplayMode.ForeColor = SystemColors.MenuHighlight
                    ' When the index actually changes, this assignment fires
                    ' cbDisplayMode_SelectedIndexChanged, which sends the same value back to the
                    ' meter and sets LCR_UPDATE.
                    cbDisplayMode.SelectedIndex = Settings
                End If

                If lcr_if.SYSInfo_GetDisplayContrast(Settings) = False Then
                    MyLog("COM.ERROR in Get Display Contrast")
                    cbContrast.ForeColor = SystemColors.WindowText
                Else
                    cbContrast.ForeColor = SystemColors.MenuHighlight
                    ' Inverse of the +2 in cbContrast_SelectedIndexChanged; for example, a meter
                    ' value of 4 selects index 2.
                    cbContrast.SelectedIndex = (Settings - 2)
                End If


                If lcr_if.SYSInfo_GetSound(Settings) = False Then
                    MyLog("COM.ERROR in Get Sound")
                    cbSound.ForeColor = SystemColors.WindowText
                Else
                    cbSound.ForeColor = SystemColors.MenuHighlight
                    cbSound.SelectedIndex = Settings
                End If

                If lcr_if.SYSInfo_GetTimeout(Settings) = False Then
                    MyLog("COM.ERROR in Get Timeout")
                    cbTimeout.ForeColor = SystemColors.WindowText
                Else
                    cbTimeout.ForeColor = SystemColors.MenuHighlight
                    cbTimeout.SelectedIndex = Settings
                End If


                If lcr_if.MSMSetup_GetTestSpeed(Settings) = False Then
                    MyLog("COM.ERROR in Get Test Speed")
                    cbSpeed.ForeColor = SystemColors.WindowText
                Else
                    cbSpeed.ForeColor = SystemColors.MenuHighlight
                    ' Inverse of the +1 in cbSpeed_SelectedIndexChanged; for example, a meter
                    ' value of 2 selects index 1.
                    cbSpeed.SelectedIndex = (Settings - 1)
                End If
            Catch ex As Exception
                MyLog("Exception when loading system configurations:" & ex.Message)
            End Try
            STARTED = True
        End If
    End Sub

    Private Sub btSystemAutoset_Click(sender As Object, e As EventArgs) Handles btSystemAutoset.Click
        MyLog("btSystemAutoset_Click")
        autosetSystem()
    End Sub

    ''' <summary>
    ''' Assigning each SelectedIndex fires its handler when the index changes, and the handler sends
    ''' the value. For example, contrast index 2 sends 4 and speed index 1 sends 2.
    ''' </summary>
    Private Sub autosetSystem()
        cbDisplayMode.SelectedIndex = 0
        cbContrast.SelectedIndex = 2
        cbSound.SelectedIndex = 1
        cbTimeout.SelectedIndex = 1
        cbSpeed.SelectedIndex = 1
        ' The interval is in milliseconds, so the timer ticks once a second.
        measureTimer.Interval = 1000
        lcr_if.MSMSetup_SetDisplayOnOff(0)
        LCR_UPDATE = True
    End Sub

    ''' <summary>
    ''' Writes a first and then a second step value to calibration entry 15, each confirmed through
    ''' GUI_UpdateCal, with a message box between them. After LCR_UpdateCal, the value read back
    ''' from entry 15 decides PASS or FAIL.
    ''' </summary>
    Private Sub btOpenCalibration_Click(sender As Object, e As EventArgs) Handles btOpenCalibration.Click
        lcr_if.SetCalConfig(15, 1)
        If lcr_if.GUI_UpdateCal Then
            MsgBox("Open LCR-Pro1 probes and press OK")
            lcr_if.SetCalConfig(15, 2)
            If lcr_if.GUI_UpdateCal Then
                GUI_Message = "Calibrating..."
                GUI_Message_timer = 1
                DrawScreen(picConfig)
                ' Both sleeps block the UI thread for five seconds each; DrawScreen runs first so
                ' the message is already drawn.
                Thread.Sleep(5000)
                lcr_if.LCR_UpdateCal()
                If lcr_if.GetCalConfig(15) = 3 Then
                    GUI_Message = "Open calibration - PASS"
                    GUI_Message_timer = 4
                Else
                    GUI_Message = "Open calibration - FAIL"
                    GUI_Message_timer = 4
                End If
                DrawScreen(picConfig)
                Thread.Sleep(5000)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Follows the same sequence as open calibration, with its own step values on entry 15 and its
    ''' own PASS value.
    ''' </summary>
    Private Sub btShortCalibration_Click(sender As Object, e As EventArgs) Handles btShortCalibration.Click
        lcr_if.SetCalConfig(15, 6)
        If lcr_if.GUI_UpdateCal Then
            MsgBox("Shorten LCR-Pro1 probes and press OK")
            lcr_if.SetCalConfig(15, 7)
            If lcr_if.GUI_UpdateCal Then
                GUI_Message = "Calibrating..."
                GUI_Message_timer = 1
                DrawScreen(picConfig)
                Thread.Sleep(5000)
                lcr_if.LCR_UpdateCal()
                If lcr_if.GetCalConfig(15) = 8 Then
                    GUI_Message = "Short calibration - PASS"
                    GUI_Message_timer = 4
                Else
                    GUI_Message = "Short calibration - FAIL"
                    GUI_Message_timer = 4
                End If
                DrawScreen(picConfig)
                Thread.Sleep(5000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the message to the application log, prefixed by a year/month/day 24-hour timestamp.
    ''' If the log write throws, the text goes to the debugger output instead.
    ''' </summary>
    Private Sub MyLog(ByVal msg As String)
        Try
            My.Application.Log.WriteEntry(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & msg)
        Catch ex As Exception
            ' The full namespace is needed because the Debug method in this class hides
            ' System.Diagnostics.Debug.
            System.Diagnostics.Debug.WriteLine("Exception in MyLog:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same timestamped entry as MyLog, with a DEBUG tag after the time.
    ''' </summary>
    Private Sub Debug(ByVal msg As String)
        Try
            My.Application.Log.WriteEntry(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " DEBUG " & msg)
        Catch ex As Exception
            ' A failed write falls back to MyLog, which falls back to debugger output.
            MyLog("Exception in Debug:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Here the MI combo uses index 0 for resistance, 1 for inductance and 2 for capacitance, one
    ''' lower than cbPrimary. An input box prompts for a value only when the matching text box is
    ''' empty.
    ''' </summary>
    Private Sub btSaveItem_Click(sender As Object, e As EventArgs)
        Try
            If cbMIPrimary.SelectedIndex = 0 And txbMIInputR.Text = "" Then
                txbMIInputR.Text = InputBox("Enter resistor value in Ω", "Multiply Component Identification Config")
                ' The converted result is discarded; the call only throws on non-numeric text.
                ' That includes the empty string a cancelled InputBox returns, which the Catch
                ' reports.
                Convert.ToSingle(txbMIInputR.Text)
                cbMIRUnit.SelectedIndex = 1
            End If

            If cbMIPrimary.SelectedIndex = 1 And txbMIInputL.Text = "" Then
                txbMIInputL.Text = InputBox("Enter inductance value in uH", "Multiply Component Identification Config")
                cbMILUnit.SelectedIndex = 1
                Convert.ToSingle(txbMIInputL.Text)
            End If

            If cbMIPrimary.SelectedIndex = 2 And txbMIInputC.Text = "" Then
                txbMIInputC.Text = InputBox("Enter capacitance value in nF", "Multiply Component Identification Config")
                cbMICUnit.SelectedIndex = 1
                Convert.ToSingle(txbMIInputC.Text)
            End If


            ' Rebinding points the grid at the current m_mid_dataTable.
            dgvLCRZ.DataSource = m_mid_dataTable
        Catch ex As Exception
            MsgBox("Exception:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exports m_mid_dataTable through excel_conn into a file chosen under the fixed data folder,
    ''' which is created if it does not exist.
    ''' </summary>
    Private Sub btExportTestResults_Click(sender As Object, e As EventArgs) Handles btExportTestResults.Click
        GUI_Message_timer = 0
        GUI_ScreenBackgroundTout = 0
        Try
            ' An empty table stops here, before any folder or dialog.
            If m_mid_dataTable.Rows.Count < 1 Then
                MsgBox("No data to export.")
                MyLog("btExport_Click. No data to export. Exit.")
                Exit Sub
            End If
            Dim homePath As String = "C:\LCR_DATA"
            If Not Directory.Exists(homePath) Then
                Directory.CreateDirectory(homePath)
            End If

            Dim fd As New SaveFileDialog With {
                    .InitialDirectory = homePath,
                    .Title = "Save to excel files",
                    .Filter = "Excel Files|*.xlsx|All Files (*.*)|*.*",
                    .FilterIndex = 1
                }
            If fd.ShowDialog = DialogResult.OK Then
                ' SaveFileDialog asks before overwriting by default, so a file deleted here is one
                ' the user has already confirmed replacing.
                If My.Computer.FileSystem.FileExists(fd.FileName) Then
                    MyLog("btExport_Click. Delete existing file.")
                    My.Computer.FileSystem.DeleteFile(fd.FileName)
                End If
                excel_conn.exportToNewExcel(m_mid_dataTable, fd.FileName, "TEST")
            End If


        Catch ex As Exception
            MsgBox("Exception When save data:" & ex.Message)
        End Try

    End Sub
    Private Sub loadMIConfigs(ByRef path As String)
        MyLog("Loading MI Configs")
        MsgBox("???")
    End Sub

    Private Sub cboxMIConfigs_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Resets the meter and the component table, then loads a profile file into m_mid_dataTable and
    ''' rebinds the grid.
    ''' </summary>
    Private Sub ButtonImportMIConfigs_Click(sender As Object, e As EventArgs) Handles ButtonImportMIConfigs.Click
        GUI_PassValue = ""
        EnableTimers(False)
        lcr_if.MSMSetup_SetMeasurementType(0)
        lcr_if.GUI_SyncWith_LCR()
        lcr_if.UpdateDisplayLCR()
        lcr_if.GUI_SyncWith_LCR()
        EnableTimers(True)
        GUI_PassValue = ""
        ' The table is cleared and the index reset before the dialog opens, so cancelling still
        ' leaves an empty table.
        m_mid_dataTable.Clear()
        doUpdateDataView = False
        GUI_PassValue = ""
        mIcomponentIndex = 0
        MIDataviewToSetup()
        Try
            'Import from saved profile


            Dim fd As New OpenFileDialog With {
                .Title = "Open Profile",
                .Filter = "Test Profile Files|*.prf",
                .FilterIndex = 1,
                .Multiselect = False
            }

            If fd.ShowDialog = DialogResult.None Then
                Exit Sub

            End If
            ' A cancelled dialog leaves FileName empty, and File.Exists then returns False, so
            ' nothing is loaded.
            If File.Exists(fd.FileName) Then
                currentProfileFileName = fd.FileName
                Using iStream As Stream = File.OpenRead(fd.FileName)
                    Dim loadedTable As New DataTable
                    ' Reading into a new empty DataTable works because btSaveProfile_Click writes
                    ' the schema inline; the loaded table then replaces the old one.
                    loadedTable.ReadXml(iStream)
                    m_mid_dataTable = loadedTable
                End Using
                dgvLCRZ.DataSource = m_mid_dataTable
                ' On a non-empty profile the first row is selected and every listed control is
                ' enabled except btStopTest.
                If dgvLCRZ.Rows.Count > 0 Then
                    mIcomponentIndex = 0
                    dgvLCRZ.Rows(mIcomponentIndex).Selected = True
                    btSaveProfile.Enabled = True
                    cbMIPrimary.Enabled = True
                    txbMIComponent.Enabled = True
                    txbMIInputR.Enabled = True
                    cbMIRUnit.Enabled = True
                    cbMIFreq.Enabled = True
                    cbMITestVoltage.Enabled = True
                    cbMITolerance.Enabled = True
                    btAddComponent.Enabled = True
                    btMIPrevComp.Enabled = True
                    btDeleteItem.Enabled = True
                    btTestAllComps.Enabled = True
                    btTestSelectedComp.Enabled = True
                    btStopTest.Enabled = False
                    btExportTestResults.Enabled = True
                    btClearTestResults.Enabled = True
                    MIDataviewToSetup()
                End If
            End If
        Catch ex As Exception
            MyLog("Exception when open profile:" & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Writes m_mid_dataTable, with its schema, to a .prf file chosen under the fixed data folder
    ''' and records that name in currentProfileFileName.
    ''' </summary>
    Private Sub btSaveProfile_Click(sender As Object, e As EventArgs) Handles btSaveProfile.Click
        Try
            Dim homePath As String = "C:\LCR_DATA"
            If Not Directory.Exists(homePath) Then
                Directory.CreateDirectory(homePath)
            End If


            Dim fd As New SaveFileDialog With {
                    .InitialDirectory = homePath,
                    .Title = "Save Profile",
                    .Filter = "Test Profile Files|*.prf",
                    .FilterIndex = 1
                }

            ' Any result other than OK, including Cancel, leaves the profile unsaved and
            ' currentProfileFileName unchanged.
            If fd.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
            currentProfileFileName = fd.FileName
            Dim sStream As Stream = File.Create(fd.FileName)
            ' DataTable.WriteXml throws on a table with an empty TableName, so a default name is
            ' set first.
            If m_mid_dataTable.TableName = "" Then
                m_mid_dataTable.TableName = "Profile"
            End If
            m_mid_dataTable.WriteXml(sStream, XmlWriteMode.WriteSchema)
            sStream.Close()

        Catch ex As Exception
            MsgBox("Exception When saving profile:" & ex.Message)
        End Try
    End Sub
    Private Sub SaveCurrentProfile()
        Try
            ' The counterpart of LoadCurrentProfile: the profile as it is before a test, which
            ' btClearTestResults_Click reads back.
            currentProfileFileName = "CurrentProfile.prf"
            ' The relative name puts the file in the process's current directory, and File.Create
            ' truncates any file already there.
            Dim sStream As Stream = File.Create(currentProfileFileName)
            If m_mid_dataTable.TableName = "" Then
                m_mid_dataTable.TableName = "Profile"
            End If
            ' The same XML with schema as btSaveProfile, which LoadCurrentProfile and
            ' btClearTestResults_Click read back with ReadXml.
            m_mid_dataTable.WriteXml(sStream, XmlWriteMode.WriteSchema)
            sStream.Close()
        Catch ex As Exception
            MyLog("Exception when saving current profile:" & ex.Message)
        End Try
    End Sub
End Class
