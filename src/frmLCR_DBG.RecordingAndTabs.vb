Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scales the value down by 1000 until it is below 1000, counting steps from c_val_order, then
    ''' appends the unit for c_type (1 to 4) and the order. Example: 4700 with order 0 and type 3
    ''' becomes 4.7 at order 1, giving "4.7000 nF". An order past a type's table leaves the unit
    ''' empty. Any exception is swallowed, and whatever text was built so far is returned.
    ''' </summary>
    Public Function ComponentValueToString(ByVal c_val As Single,
                                           ByVal c_val_order As Integer,
                                           ByVal c_type As Integer,
                                           ByVal c_prefix As Boolean) As String
        Dim ValStr = ""
        Dim UnitStr = ""

        Try
            While (c_val >= 1000)
                c_val /= 1000
                c_val_order += 1
            End While

            ' Any type outside 1 to 4 gets no prefix and no unit, but the number is still appended
            ' below.
            Select Case c_type
                Case 1
                    If (c_prefix = True) Then
                        ValStr = "R= "
                    End If
                    Select Case c_val_order
                        Case 0
                            UnitStr = "mΩ"
                        Case 1
                            UnitStr = "Ω"
                        Case 2
                            UnitStr = "kΩ"
                        Case 3
                            UnitStr = "MΩ"
                    End Select
                Case 2
                    If (c_prefix = True) Then
                        ValStr = "L= "
                    End If
                    Select Case c_val_order
                        Case 0
                            UnitStr = "nH"
                        Case 1
                            UnitStr = "uH"
                        Case 2
                            UnitStr = "mH"
                        Case 3
                            UnitStr = "H"
                    End Select
                Case 3
                    If (c_prefix = True) Then
                        ValStr = "C= "
                    End If
                    Select Case c_val_order
                        Case 0
                            UnitStr = "pF"
                        Case 1
                            UnitStr = "nF"
                        Case 2
                            UnitStr = "uF"
                        Case 3
                            UnitStr = "mF"
                        Case 4
                            UnitStr = "F"

                    End Select
                Case 4
                    If (c_prefix = True) Then
                        ValStr = "Ɵ= "
                    End If
                    UnitStr = " °"
                Case Else
                    ValStr = ""
            End Select
            ' Fewer decimals for larger mantissas. A value below 1, including any negative value,
            ' gets five decimals.
            If (c_val >= 100) Then
                ValStr &= c_val.ToString("F2") & " " & UnitStr
            ElseIf (c_val >= 10) Then
                ValStr &= c_val.ToString("F3") & " " & UnitStr
            ElseIf (c_val >= 1) Then
                ValStr &= c_val.ToString("F4") & " " & UnitStr
            Else
                ValStr &= c_val.ToString("F5") & " " & UnitStr
            End If
        Catch ex As Exception

        End Try


        Return (ValStr)
    End Function

    ''' <summary>
    ''' The button text is the only record of whether a recording is running, so both branches
    ''' depend on the exact strings "Start Recording" and "Stop Recording".
    ''' </summary>
    Private Sub btStartStopRecording_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btStartStopRecording.Click

        If (btStartStopRecording.Text = "Start Recording") Then
            ' Primary indices 0 and 4 are refused before any state changes.
            If (cbPrimary.SelectedIndex = 0 Or cbPrimary.SelectedIndex = 4) Then
                MsgBox("Please select R or L or C")
                Exit Sub
            End If

            btStartStopRecording.Text = "Stop Recording"
            ' The extremes make DrawScreen replace both Max and Min with the first accepted
            ' reading. The sum and count restart at zero, so the idle screen shows "RECORDING
            ' MODE" until a reading is accepted.
            GUI_Rec_Max = -999999999999
            GUI_Rec_Min = 999999999999
            GUI_Rec_Aver = 0
            GUI_Rec_Count = 0

            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbFreq.Enabled = False
            cbVoltage.Enabled = False
            cbCircuit.Enabled = False
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbPhaseAngle.Enabled = False

            ' The instrument setup is changed before readTimer starts, so the first tick already
            ' reads in the new mode.
            lcr_if.MSMSetup_SetMeasurementType(5)
            lcr_if.UpdateDisplayLCR()

            readTimer.Enabled = True
        Else
            'stop record
            readTimer.Enabled = False
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = True
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = True
            btStartStopRecording.Text = "Start Recording"

            SystemParametersAutoset()
            cbMeasurementType.Enabled = True
            btStartLogging.Enabled = True
            TabControlSettings.TabPages(3).Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Saves the profile, then runs a test of the component at mIcomponentIndex with both timers
    ''' stopped. This means no timer tick runs during the call.
    ''' </summary>
    Private Sub btTestSelectedComp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btTestSelectedComp.Click


        If (dgvLCRZ.Rows.Count = 0) Then
            MsgBox("Profile should have at least one component")
            Exit Sub
        End If

        ' btClearTestResults later reloads the table from this saved file.
        SaveCurrentProfile()


        TabControlSettings.TabPages(0).Enabled = False
        TabControlSettings.TabPages(1).Enabled = False
        TabControlSettings.TabPages(2).Enabled = False
        ' Emptying the latched result lets DrawScreen latch the outcome of this test.
        GUI_PassValue = ""
        measureTimer.Enabled = False
        readTimer.Enabled = False

        mcidTestFlag = True
        MI_TestComponents(mIcomponentIndex, False)
        autosetSystem()
        measureTimer.Enabled = True
        readTimer.Enabled = True

        btStopTest.Enabled = False
        btExportTestResults.Enabled = True
        btClearTestResults.Enabled = True
        TabControlSettings.TabPages(0).Enabled = True
        TabControlSettings.TabPages(1).Enabled = True
        TabControlSettings.TabPages(2).Enabled = True

    End Sub

    ''' <summary>
    ''' Disabling stores the current timer states in mT and rT. Enabling restores those stored
    ''' states rather than forcing both timers on, so a disable call must come first. A second
    ''' disable before an enable overwrites the stored states with False.
    ''' </summary>
    Private Sub EnableTimers(ByVal enable As Boolean)
        If (enable = False) Then
            mT = measureTimer.Enabled
            rT = readTimer.Enabled
            measureTimer.Enabled = enable
            readTimer.Enabled = enable
        Else
            measureTimer.Enabled = mT
            readTimer.Enabled = rT

        End If
    End Sub

    ''' <summary>
    ''' With a count of 1, DrawScreen shows this message for exactly one frame and drops it on the
    ''' next frame.
    ''' </summary>
    Private Sub DisconnectMessage()
        GUI_Message = "DEVICE DISCONNECTED"
        GUI_Message_p = "WAITING FOR CONNECTION"
        GUI_Message_t = ""
        GUI_Message_timer = 1
    End Sub
    ''' <summary>
    ''' Zeroing both counters makes the next DrawScreen drop any message and return to the idle
    ''' background. Reloading the saved profile then replaces the grid table.
    ''' </summary>
    Private Sub btClearTestResults_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btClearTestResults.Click

        GUI_Message_timer = 0
        GUI_ScreenBackgroundTout = 0
        GUI_PassValue = ""
        Try

            ' A missing file leaves the current table and controls as they are.
            If (IO.File.Exists(currentProfileFileName) = True) Then

                ' Get a stream to read the object.
                Using myStream As IO.Stream = IO.File.OpenRead(currentProfileFileName)

                    ' The XML with schema that SaveCurrentProfile and btSaveProfile write.
                    Dim loadedTable As New DataTable

                    loadedTable.ReadXml(myStream)
                    m_mid_dataTable = loadedTable
                End Using

                dgvLCRZ.DataSource = m_mid_dataTable

                ' Selects the first component and enables the editing and test controls.
                If (dgvLCRZ.Rows.Count > 0) Then
                    'enable button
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
                    ' This later assignment wins, so export ends disabled.
                    btExportTestResults.Enabled = False
                End If
            End If
        Catch ex As Exception
            ' A failed read is only logged, and the grid keeps its previous table.
            MyLog("Exception when open profile:" & ex.Message)
        End Try
    End Sub

    Private Sub lbHardwareV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbHardwareV.Click

    End Sub

    Private Sub cbMeasurementType_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cbMeasurementType.KeyDown
    End Sub

    ''' <summary>
    ''' Leaving for page 0 or 1 while the MultipleID table has rows asks for confirmation, then
    ''' clears that table and resets the instrument setup. For page 1 it also loads the sort
    ''' reference values, and for an enabled page 3 it resets the setup to default.
    ''' </summary>
    Private Sub TabControlSettings_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TabControlSettings.MouseUp

        GUI_Message_timer = 0
        GUI_ScreenBackgroundTout = 0

        ' Pages 0 and 1 are disabled before the prompt, and Cancel exits before anything is
        ' cleared.
        If ((TabControlSettings.SelectedIndex = 0 Or TabControlSettings.SelectedIndex = 1) AndAlso (m_mid_dataTable.Rows.Count <> 0)) Then
            TabControlSettings.TabPages(0).Enabled = False
            TabControlSettings.TabPages(1).Enabled = False
            If (MsgBox("Exit MultipleID and clear table?", vbOKCancel) = vbCancel) Then
                Exit Sub
            End If

            m_mid_dataTable.Clear()
            lcr_if.MSMSetup_SetToDefault()
            lcr_if.UpdateDisplayLCR()
            autosetMeasureConfigs()
            cbMeasurementType.Enabled = True
            TabControlSettings.TabPages(3).Enabled = True
            doUpdateDataView = False
            GUI_PassValue = ""
            ' -1 marks no selected component.
            mIcomponentIndex = -1

            btSaveProfile.Enabled = False
            cbMIPrimary.Enabled = False
            txbMIComponent.Enabled = False
            txbMIInputR.Enabled = False
            cbMIRUnit.Enabled = False
            cbMIFreq.Enabled = False
            cbMITestVoltage.Enabled = False
            cbMITolerance.Enabled = False
            btAddComponent.Enabled = False
            btMIPrevComp.Enabled = False
            btDeleteItem.Enabled = False
            btTestAllComps.Enabled = False
            btTestSelectedComp.Enabled = False
            btStopTest.Enabled = False
            btExportTestResults.Enabled = False
            btClearTestResults.Enabled = False
            TabControlSettings.TabPages(0).Enabled = True
            TabControlSettings.TabPages(1).Enabled = True

            ' The grid returns to the log table.
            dgvLCRZ.DataSource = m_log_dataTable

        End If

        ' c_t counts the divisions by 1000 and becomes the unit box index, so each unit list is
        ' taken to step by 1000 from index 0. Example: an Rs reference of 4700 becomes 4.7 with
        ' c_t 1. An index past the list throws, and the empty Catch then skips the remaining
        ' fields.
        Dim c_t As Integer = 0

        If (TabControlSettings.SelectedIndex = 1) Then
            Try
                c_t = 0
                ' When GetSortValue returns False, that field and its unit box are left unchanged.
                ' m_ref_value is overwritten by each successful read and is left holding the
                ' scaled value.
                If (lcr_if.GetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_RS, m_ref_value)) Then
                    While (m_ref_value >= 1000)
                        m_ref_value /= 1000
                        c_t += 1
                    End While
                    cbRUnit.SelectedIndex = c_t
                    txbInputR.Text = Convert.ToString(m_ref_value)
                End If
                c_t = 0
                If (lcr_if.GetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_LS, m_ref_value)) Then
                    While (m_ref_value >= 1000)
                        m_ref_value /= 1000
                        c_t += 1
                    End While
                    cbLUnit.SelectedIndex = c_t
                    txbInputL.Text = Convert.ToString(m_ref_value)
                End If
                c_t = 0
                If (lcr_if.GetSortValue(LCR_API.LCR_Sort_Value_t.SORT_VALUE_CS, m_ref_value)) Then
                    While (m_ref_value >= 1000)
                        m_ref_value /= 1000
                        c_t += 1
                    End While
                    cbCUnit.SelectedIndex = c_t
                    txbInputC.Text = Convert.ToString(m_ref_value)
                End If
            Catch ex As Exception

            End Try

        End If

        ' A disabled MultipleID page, as while logging, is shown only: resetting the setup would
        ' stop the readings of a logging run.
        If (TabControlSettings.SelectedIndex = 3) AndAlso TabControlSettings.TabPages(3).Enabled Then

            ' The display and configs are refreshed only if the reset to default succeeds.
            If (lcr_if.MSMSetup_SetToDefault()) Then

                lcr_if.UpdateDisplayLCR()
                autosetMeasureConfigs()

            End If
        End If

    End Sub

End Class
