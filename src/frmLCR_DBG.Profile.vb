Imports System.Runtime.InteropServices
Imports System.IO
Imports System.IO.Ports
Imports Microsoft
Imports Newtonsoft
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data.DataTable
Imports System.Windows
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps a profile of components to measure in the DataTable m_mid_dataTable, shown through the
    ''' grid dgvLCRZ, and lets the user load, create, edit, step through, delete and test its rows.
    ''' The row being edited is the one at mIcomponentIndex. MISetupToDataview copies the input
    ''' controls into that row, and MIDataviewToSetup copies the row back into the controls. The
    ''' flag doUpdateDataView decides which way data flows: it is cleared before code fills the
    ''' controls, so their change handlers do not write back, and it is set again at the end of
    ''' MIDataviewToSetup or when the user clicks an input. MID writes an instrument reading into
    ''' the result column that matches a row's mode.
    ''' </summary>
    Private Sub LoadCurrentProfile()
        Try
            ' The path is relative, so it is resolved against the process's current directory. If
            ' the file is absent, nothing changes: the grid, the table and the buttons keep their
            ' state.
            If System.IO.File.Exists("CurrentProfile.prf") Then
                currentProfileFileName = "CurrentProfile.prf"
                ' FileShare.Read still lets other readers open the file while it is being parsed.
                Using _FileStream As New System.IO.FileStream("CurrentProfile.prf",
                      System.IO.FileMode.Open, System.IO.FileAccess.Read,
                      System.IO.FileShare.Read)

                    ' The XML that SaveCurrentProfile writes, schema included.
                    Dim loadedTable As New DataTable
                    loadedTable.ReadXml(_FileStream)
                    ' The table is only replaced after ReadXml succeeds, so a malformed file
                    ' leaves the previous m_mid_dataTable in place.
                    m_mid_dataTable = loadedTable
                End Using

                ' The grid must be rebound because it still points at the old table object.
                dgvLCRZ.DataSource = m_mid_dataTable

                ' Editing is enabled only for a non-empty profile, which starts with the first row
                ' selected.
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

                    ' Stop stays disabled because no test is running after a load.
                    btStopTest.Enabled = False
                    btExportTestResults.Enabled = True
                    btClearTestResults.Enabled = True
                End If
            End If
        Catch ex As Exception
            ' A load failure is only logged, and the form stays as it was.
            MyLog("Exception when open profile:" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row at mIcomponentIndex, then moves the selection to the row before it and saves
    ''' the profile.
    ''' </summary>
    Private Sub btDeleteItem_Click(sender As Object, e As EventArgs) Handles btDeleteItem.Click
        GUI_PassValue = ""

        ' This pulls a stale index back to the last row; an empty grid gives -1.
        If mIcomponentIndex > dgvLCRZ.Rows.Count - 1 Then
            mIcomponentIndex = dgvLCRZ.Rows.Count - 1
        ElseIf mIcomponentIndex > dgvLCRZ.Rows.Count - 1 And mIcomponentIndex > 0 Then
            mIcomponentIndex -= 1
        End If

        ' An index of -1 means there is no row to delete.
        If mIcomponentIndex <> -1 Then


            ' Deletes the bound row itself, as removing a bound grid row does on .NET; Mono's
            ' DataGridView would only drop the grid row and leave it in m_mid_dataTable.
            CType(dgvLCRZ.Rows(mIcomponentIndex).DataBoundItem, DataRowView).Delete()


            ' Steps back to the previous row. Deleting row 0 keeps the index at 0, which is now
            ' the former second row. For example, with 3 rows and index 2, the index becomes 1.
            If mIcomponentIndex > 0 Then
                mIcomponentIndex -= 1
            End If

            ' When the profile becomes empty, the inputs are locked and SaveCurrentProfile is not
            ' called, so the profile file is not rewritten by this branch.
            If dgvLCRZ.Rows.Count = 0 Then
                mIcomponentIndex = -1
                btSaveProfile.Enabled = False
                cbMIPrimary.Enabled = False
                txbMIComponent.Enabled = False
                txbMIInputR.Enabled = False
                cbMIRUnit.Enabled = False
                cbMIFreq.Enabled = False
                cbMITestVoltage.Enabled = False
                cbMITolerance.Enabled = False
                ' Add stays enabled so that a new first row can be created.
                btAddComponent.Enabled = True
                btMIPrevComp.Enabled = False
                btDeleteItem.Enabled = False
                btTestAllComps.Enabled = False
                btTestSelectedComp.Enabled = False

                btStopTest.Enabled = True
                btExportTestResults.Enabled = False
                btClearTestResults.Enabled = False

                btStopTest.Enabled = False

                ' These resets fire the controls' change handlers, but MISetupToDataview returns
                ' at once because the grid has no rows.
                txbMIComponent.Text = ""
                txbMIInputR.Text = ""
                txbMIInputL.Text = ""
                txbMIInputC.Text = ""
                cbMIRUnit.SelectedIndex = 0
                cbMILUnit.SelectedIndex = 0
                cbMICUnit.SelectedIndex = 0
                cbMIFreq.SelectedIndex = 0
                cbMITestVoltage.SelectedIndex = 0
                cbMITolerance.SelectedIndex = 0
            Else
                ' Loads the newly selected row into the controls and persists the shortened table.
                dgvLCRZ.Rows(mIcomponentIndex).Selected = True
                MIDataviewToSetup()
                SaveCurrentProfile()
            End If
        End If
    End Sub
    Private Sub reloadMIConfigs()
        MsgBox("???")

    End Sub
    ''' <summary>
    ''' Mode 0, 1 and 2 show only the R, L or C value box and unit list. The inputs, frequency and
    ''' voltage are reset first, and tolerance is left unchanged.
    ''' </summary>
    Private Sub cbMIPrimary_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMIPrimary.SelectedIndexChanged
        Try
            txbMIComponent.Text = ""
            txbMIInputR.Text = ""
            cbMIRUnit.SelectedIndex = 0
            txbMIInputL.Text = ""
            txbMIInputC.Text = ""
            cbMIFreq.SelectedIndex = 0
            cbMITestVoltage.SelectedIndex = 0

            ' The cleared text boxes do not overwrite the reference columns, because
            ' MISetupToDataview writes a value only when its text is non-empty. Only the mode and
            ' the reset combo values reach the row, and only when doUpdateDataView is True.
            MISetupToDataview()

            If cbMIPrimary.SelectedIndex = 0 Then
                txbMIInputL.Text = ""
                txbMIInputC.Text = ""
                txbMIInputR.Visible = True
                txbMIInputL.Visible = False
                txbMIInputC.Visible = False
                cbMIRUnit.Visible = True
                cbMILUnit.Visible = False
                cbMICUnit.Visible = False
            ElseIf cbMIPrimary.SelectedIndex = 1 Then
                txbMIInputR.Text = ""
                txbMIInputC.Text = ""

                txbMIInputR.Visible = False
                txbMIInputL.Visible = True
                txbMIInputC.Visible = False
                cbMIRUnit.Visible = False
                cbMILUnit.Visible = True
                cbMICUnit.Visible = False
            ElseIf cbMIPrimary.SelectedIndex = 2 Then
                txbMIInputR.Text = ""
                txbMIInputL.Text = ""


                txbMIInputR.Visible = False
                txbMIInputL.Visible = False
                txbMIInputC.Visible = True
                cbMIRUnit.Visible = False
                cbMILUnit.Visible = False
                cbMICUnit.Visible = True
            End If
            MISetupToDataview()
        Catch ex As Exception
            ' Any exception here shows only a generic message box.
            MsgBox("ERR2")
        End Try
    End Sub

    Private Sub cbMIFreq_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMIFreq.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    Private Sub cbMITolerance_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMITolerance.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    Private Sub txbStatus_TextChanged(sender As Object, e As EventArgs)


    End Sub

    Private Sub tlySystemSetup_Paint(sender As Object, e As PaintEventArgs) Handles tlySystemSetup.Paint

    End Sub

    ''' <summary>
    ''' The button caption holds the display state. The caption and measureTimer change only when
    ''' the instrument call returns True, so periodic measuring runs only while the caption reads
    ''' "Turn Display Off".
    ''' </summary>
    Private Sub btDisplayOnOff_Click(sender As Object, e As EventArgs) Handles btDisplayOnOff.Click
        If btDisplayOnOff.Text = "Turn Display On" Then
            If (lcr_if.MSMSetup_SetDisplayOnOff(0) = True) Then
                lcr_if.UpdateDisplayLCR()
                btDisplayOnOff.Text = "Turn Display Off"
                measureTimer.Enabled = True
            End If
        Else
            If (lcr_if.MSMSetup_SetDisplayOnOff(1) = True) Then
                lcr_if.UpdateDisplayLCR()
                btDisplayOnOff.Text = "Turn Display On"
                measureTimer.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click on the form itself takes a reading and redraws picConfig.
    ''' </summary>
    Private Sub frmLCR_DBG_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        lcr_if.GetPrimaryAndSecondaryValue2()
        DrawScreen(picConfig)
    End Sub

    Private Sub TabControlSettings_Validated(sender As Object, e As EventArgs) Handles TabControlSettings.Validated
    End Sub

    Private Sub TabControlSettings_KeyDown(sender As Object, e As KeyEventArgs) Handles TabControlSettings.KeyDown
    End Sub
    Private Sub MID_Update(inx As Integer)

    End Sub
    ''' <summary>
    ''' Adds 14 columns whose order is relied on everywhere else by position. Index 1 is the
    ''' designator, 2 to 4 are the reference R, L and C, 5 is the mode, 6 the frequency, 7 the
    ''' voltage, 8 the tolerance, 9 to 11 the measured R, L and C, 12 the difference and 13
    ''' pass/fail.
    ''' </summary>
    Private Sub initDataViewMI()
        m_mid_dataTable.Columns.Add("Time", GetType(String))
        m_mid_dataTable.Columns.Add("Design.", GetType(String))
        m_mid_dataTable.Columns.Add("Ref.R(Ω)", GetType(Single))
        m_mid_dataTable.Columns.Add("Ref.L(uH)", GetType(Single))
        m_mid_dataTable.Columns.Add("Ref.C(nF)", GetType(Single))
        m_mid_dataTable.Columns.Add("Ref.Mode", GetType(String))
        m_mid_dataTable.Columns.Add("Ref.Freq", GetType(String))
        m_mid_dataTable.Columns.Add("Ref.Volt.", GetType(String))
        m_mid_dataTable.Columns.Add("Toler.(%)", GetType(String))

        m_mid_dataTable.Columns.Add("R(Ω)", GetType(Single))
        m_mid_dataTable.Columns.Add("L(uH)", GetType(Single))
        m_mid_dataTable.Columns.Add("C(nF)", GetType(Single))
        m_mid_dataTable.Columns.Add("Diff(%)", GetType(String))
        m_mid_dataTable.Columns.Add("Pass/Fail", GetType(String))

    End Sub

    ''' <summary>
    ''' Reads the row at inx, takes one sorted reading from the instrument, and stores the measured
    ''' value in column 9, 10 or 11 according to the row's mode.
    ''' </summary>
    Private Sub MID(inx As Integer)
        MyLog("MI() called.")
        Try


            ' The outputs are cleared before each reading so that they start out empty for this
            ' component.
            m_r = Nothing
            m_l = Nothing
            m_c = Nothing

            ' The columns are read by position, as laid out in initDataViewMI.
            m_ref_designator = m_mid_dataTable.Rows(inx).Field(Of String)(1)
            m_ref_freq = m_mid_dataTable.Rows(inx).Field(Of String)(6)
            m_ref_mode = m_mid_dataTable.Rows(inx).Field(Of String)(5)
            m_ref_voltage = m_mid_dataTable.Rows(inx).Field(Of String)(7)


            m_unit = Nothing
            m_passed = Nothing

            ' The two-sample history m_filter_value1 and m_filter_value2 is shifted on both the
            ' failure path and the success path, so it advances on every call.
            If lcr_if.GetSortValues(cbMeasurementType.SelectedIndex, m_ref_value, m_ref_unit, getTolerance(), getConTh(), m_freq, m_cm, m_r, m_l, m_c, m_rs, m_rp, m_d, m_q, m_theta, m_value, m_unit, m_passed) = False Then
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                MyLog("Failed in GetLogValues(), Exit.")
                Return
            End If

            m_filter_value1 = m_filter_value2
            m_filter_value2 = m_value
            ' A result is written only when filter accepts the new value. A mode other than R, L
            ' or C writes nothing.
            If (filter(m_value)) Then

                If m_ref_mode = "R" Then
                    m_mid_dataTable.Rows(inx).SetField(9, m_r)
                ElseIf m_ref_mode = "L" Then
                    m_mid_dataTable.Rows(inx).SetField(10, m_l)
                ElseIf m_ref_mode = "C" Then
                    m_mid_dataTable.Rows(inx).SetField(11, m_c)
                End If
            End If
        Catch ex As Exception
            MsgBox("XXX Exception when Mci" + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Appends a new row whose reference values are zero and whose result cells are empty. The test
    ''' voltage is taken from cbMITestVoltage rather than from a parameter.
    ''' </summary>
    Private Sub MID_ADD(ref_des As String, ref_mode As String, ref_fq As String, ref_tol As String, ref_val As Single)
        MyLog("MI() called.")
        Try


            m_r = Nothing
            m_l = Nothing
            m_c = Nothing
            m_ref_designator = ref_des
            m_ref_freq = ref_fq
            m_ref_voltage = cbMITestVoltage.Text
            m_ref_mode = ref_mode
            m_ref_value_R = 0.0
            m_ref_value_L = 0.0
            m_ref_value_C = 0.0
            m_ref_tol = ref_tol
            m_unit = Nothing
            m_passed = Nothing
            m_ref_value_diff = Nothing

            ' The arguments must follow the column order from initDataViewMI, from Time through
            ' Pass/Fail.
            m_mid_dataTable.Rows.Add(DateTime.Now, ref_des, m_ref_value_R, m_ref_value_L, m_ref_value_C, m_ref_mode, m_ref_freq, m_ref_voltage, m_ref_tol, m_r, m_l, m_c, m_ref_value_diff, m_passed)
            ' This scrolls the grid to its last row so that the new row is visible. If the grid is
            ' not bound yet, the count can be 0 and the scroll is skipped.
            Dim row As Integer = dgvLCRZ.Rows.Count - 1
            If row >= 0 Then
                dgvLCRZ.FirstDisplayedScrollingRowIndex = row
            End If
        Catch ex As Exception
            MsgBox("XXX Exception when Mci" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the next row and appends a blank one only when stepping past the last row, so
    ''' inside the table this acts as "next component". Each success ends with the controls loaded
    ''' and the profile saved.
    ''' </summary>
    Private Sub btAddComponent_Click(sender As Object, e As EventArgs) Handles btAddComponent.Click
        Dim done As Boolean = True
        Do
            Try
                ' Clearing the flag stops the control resets in AddBlankComponent from being
                ' written into the row that is being left.
                doUpdateDataView = False
                GUI_PassValue = ""

                mIcomponentIndex += 1
                If mIcomponentIndex > dgvLCRZ.Rows.Count - 1 Then
                    AddBlankComponent()
                End If

                ' Deselects the previous row so that only the current row is highlighted.
                If mIcomponentIndex > 0 Then
                    dgvLCRZ.Rows(mIcomponentIndex - 1).Selected = False
                End If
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

                btStopTest.Enabled = False

                'Setup
                MIDataviewToSetup()

                SaveCurrentProfile()


                ' Success ends the loop. If any step throws, another blank row is appended and the
                ' whole body runs again, including the increment.
                done = False
            Catch ex As Exception
                AddBlankComponent()
            End Try
        Loop While done = True
    End Sub

    Private Sub dgvLCRZ_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLCRZ.RowEnter
    End Sub

    ''' <summary>
    ''' Resets the inputs to defaults and appends a row built from them: an empty designator, the
    ''' first mode and frequency, and the current tolerance.
    ''' </summary>
    Private Sub AddBlankComponent()
        'Prepare input controls.
        txbMIComponent.Text = ""
        ' SelectedIndexChanged fires only if the mode actually changes, so the mode handler's
        ' resets may not run here.
        cbMIPrimary.SelectedIndex = 0
        cbMIFreq.SelectedIndex = 0
        cbMITestVoltage.SelectedIndex = 0
        txbMIInputR.Text = ""
        txbMIInputR.Enabled = True
        txbMIInputL.Text = ""
        txbMIInputL.Enabled = True
        txbMIInputC.Text = ""
        txbMIInputC.Enabled = True
        MID_ADD(txbMIComponent.Text, CStr(cbMIPrimary.SelectedItem), CStr(cbMIFreq.SelectedItem), CStr(cbMITolerance.SelectedItem), 0)

        ' Binding here covers the first row of a new profile, when the grid may not yet show
        ' m_mid_dataTable.
        dgvLCRZ.DataSource = m_mid_dataTable
    End Sub

    ''' <summary>
    ''' Steps back one row and loads it into the controls. At index 0 it does nothing, and
    ''' doUpdateDataView is left False.
    ''' </summary>
    Private Sub btMIPrevComp_Click(sender As Object, e As EventArgs) Handles btMIPrevComp.Click
        doUpdateDataView = False

        GUI_PassValue = ""
        If mIcomponentIndex > 0 Then
            mIcomponentIndex -= 1
            ' For example, with 3 rows and index 2 becoming 1, row 2 is deselected and row 1 is
            ' selected.
            If dgvLCRZ.Rows.Count - 1 > mIcomponentIndex Then
                dgvLCRZ.Rows(mIcomponentIndex + 1).Selected = False
                dgvLCRZ.Rows(mIcomponentIndex).Selected = True
            End If
            MIDataviewToSetup()
        End If
    End Sub
    ''' <summary>
    ''' Writes the input controls into the row at mIcomponentIndex. It runs on every input change
    ''' but returns early while doUpdateDataView is False, when the grid is empty or when the index
    ''' is negative.
    ''' </summary>
    Private Sub MISetupToDataview()
        Try


            ' This is zeroed on every call, even before the guard. It is the zero written into the
            ' two reference columns that do not match the mode, so a row holds only one non-zero
            ' reference.
            m_ref_value = 0.0
            If doUpdateDataView = False Then Return

            If dgvLCRZ.Rows.Count < 1 Then
                Return
            End If
            If mIcomponentIndex < 0 Then Return

            m_mid_dataTable.Rows(mIcomponentIndex).SetField(1, txbMIComponent.Text)
            ' A combo with no selection throws here and goes to the catch, leaving designator
            ' already written.
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(5, cbMIPrimary.SelectedItem.ToString)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(6, cbMIFreq.SelectedItem.ToString)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(7, cbMITestVoltage.SelectedItem.ToString)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(8, cbMITolerance.SelectedItem.ToString)
            If cbMIPrimary.SelectedItem.ToString = "R" And txbMIInputR.Text <> "" Then
                ' The stored value is text × 0.001 × 1000^unit index. For example, 4.7 with unit
                ' index 2 gives 4.7 × 0.001 × 1,000,000 = 4700, and with index 0 it gives 0.0047.
                ' Convert.ToSingle follows the current culture, and non-numeric text throws.
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(2, Convert.ToSingle(txbMIInputR.Text) * 0.001 * Math.Pow(1000, (cbMIRUnit.SelectedIndex)))
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(3, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(4, m_ref_value)
            End If
            If cbMIPrimary.SelectedItem.ToString = "L" And txbMIInputL.Text <> "" Then
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(3, Convert.ToSingle(txbMIInputL.Text) * 0.001 * Math.Pow(1000, (cbMILUnit.SelectedIndex)))
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(2, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(4, m_ref_value)
            End If
            If cbMIPrimary.SelectedItem.ToString = "C" And txbMIInputC.Text <> "" Then
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(4, Convert.ToSingle(txbMIInputC.Text) * 0.001 * Math.Pow(1000, (cbMICUnit.SelectedIndex)))
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(3, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(2, m_ref_value)

            End If
            dgvLCRZ.DataSource = m_mid_dataTable
        Catch ex As Exception
            ' On any failure, such as a bad number mid-typing, the GUI is resynced with the
            ' instrument instead of showing an error, and the row keeps whatever fields were
            ' already written.
            lcr_if.GUI_SyncWith_LCR()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the row at mIcomponentIndex into the controls. doUpdateDataView stays False while it
    ''' does so and is set to True when it finishes, even after an error.
    ''' </summary>
    Private Sub MIDataviewToSetup()
        Dim val As Single
        Dim mult As Integer
        Dim mc As String
        Try

            If dgvLCRZ.Rows.Count < 1 Then
                Return
            End If
            If mIcomponentIndex < 0 Then Return
            doUpdateDataView = False


            ' The mode is set first because its change handler clears the inputs and resets
            ' frequency and voltage, which the following lines then restore.
            mc = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(5)
            If mc = "R" Then
                cbMIPrimary.SelectedIndex = 0
            ElseIf mc = "L" Then
                cbMIPrimary.SelectedIndex = 1
            ElseIf mc = "C" Then
                cbMIPrimary.SelectedIndex = 2
            End If

            mc = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(6)
            ' In VB a null cell compares equal to "", so empty or null text leaves the combo
            ' unchanged.
            If mc <> "" Then
                cbMIFreq.Text = mc
            End If
            mc = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(7)
            If mc <> "" Then
                cbMITestVoltage.Text = mc
            End If
            mc = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(8)

            If mc <> "" Then
                cbMITolerance.Text = mc
            End If

            ' This reverses the scaling in MISetupToDataview. It multiplies by 1000 and then
            ' divides by 1000 while the value is 1000 or more, counting the steps as the unit
            ' index. For example, 4700 becomes 4,700,000, then 4700 with index 1, then 4.7 with
            ' index 2. A null cell throws and ends in the "Ex.1" catch.
            val = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(2)
            ' Zero counts as "no value" and leaves the text box as it is. A unit index beyond the
            ' list's items throws when it is assigned.
            If val <> 0 Then
                mult = 0
                val *= 1000
                While val >= 1000
                    val /= 1000
                    mult += 1

                End While
                txbMIInputR.Text = val
                cbMIRUnit.SelectedIndex = mult
            End If

            val = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(3)
            If val <> 0 Then
                mult = 0
                val *= 1000.0
                While val >= 1000.0
                    val /= 1000.0
                    mult += 1

                End While
                txbMIInputL.Text = val
                cbMILUnit.SelectedIndex = mult
            End If

            val = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(4)
            If val <> 0 Then
                mult = 0
                val *= 1000.0
                While val >= 1000.0
                    val /= 1000.0
                    mult += 1

                End While
                txbMIInputC.Text = val
                cbMICUnit.SelectedIndex = mult
            End If

            ' The designator is filled last, just before writes are re-enabled.
            txbMIComponent.Text = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(1)
            doUpdateDataView = True
        Catch ex As Exception
            MsgBox("Ex.1")
            doUpdateDataView = True
        End Try

    End Sub

    ''' <summary>
    ''' This handler and the unit and value handlers below write to the row only while
    ''' doUpdateDataView is True.
    ''' </summary>
    Private Sub cbMITestVoltage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMITestVoltage.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    Private Sub txbMIInputR_TextChanged(sender As Object, e As EventArgs) Handles txbMIInputR.TextChanged
        MISetupToDataview()
    End Sub

    Private Sub txbMIInputL_TextChanged(sender As Object, e As EventArgs) Handles txbMIInputL.TextChanged
        MISetupToDataview()
    End Sub

    Private Sub txbMIInputC_TextChanged(sender As Object, e As EventArgs) Handles txbMIInputC.TextChanged
        MISetupToDataview()
    End Sub

    Private Sub cbMIRUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMIRUnit.SelectedIndexChanged
        MISetupToDataview()
    End Sub
    Private Sub cbMILUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMILUnit.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    Private Sub cbMICUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMICUnit.SelectedIndexChanged
        MISetupToDataview()
    End Sub
    ''' <summary>
    ''' Resets the instrument to measurement type 0 with the timers paused, then replaces the
    ''' profile with one blank, selected component and enables editing.
    ''' </summary>
    Private Sub btNewProfile_Click(sender As Object, e As EventArgs) Handles btNewProfile.Click
        Try


            EnableTimers(False)
            lcr_if.MSMSetup_SetMeasurementType(0)
            lcr_if.GUI_SyncWith_LCR()
            lcr_if.UpdateDisplayLCR()
            lcr_if.GUI_SyncWith_LCR()
            EnableTimers(True)

            GUI_PassValue = ""

            ' Clear removes the rows but keeps the columns, so the positional column indexes still
            ' hold.
            m_mid_dataTable.Clear()
            doUpdateDataView = False

            GUI_PassValue = ""
            mIcomponentIndex = 0
            ' Index 0 is set before the row is added, so the new row is also the current one.
            AddBlankComponent()
            dgvLCRZ.Rows(mIcomponentIndex).Selected = True
            MIDataviewToSetup()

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

            btStopTest.Enabled = False


        Catch ex As Exception
            MsgBox("Exception when creating profile:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each input's MouseClick handler turns writes back on, so edits the user starts are copied
    ''' into the row, while changes made by code stay suppressed.
    ''' </summary>
    Private Sub cbMIPrimary_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMIPrimary.MouseClick
        doUpdateDataView = True


    End Sub

    Private Sub txbMIComponent_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIComponent.MouseClick
        doUpdateDataView = True


    End Sub

    Private Sub cbMIFreq_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMIFreq.MouseClick
        doUpdateDataView = True

    End Sub

    Private Sub cbMITestVoltage_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMITestVoltage.MouseClick
        doUpdateDataView = True


    End Sub

    Private Sub txbMIInputR_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIInputR.MouseClick
        doUpdateDataView = True


    End Sub

    Private Sub txbMIInputC_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIInputC.MouseClick
        doUpdateDataView = True

    End Sub

    Private Sub txbMIInputL_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIInputL.MouseClick
        doUpdateDataView = True

    End Sub

    Private Sub cbMITolerance_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMITolerance.MouseClick
        doUpdateDataView = True


    End Sub

    Private Sub cbMIRUnit_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMIRUnit.MouseClick
        doUpdateDataView = True


    End Sub

    Private Sub cbMICUnit_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMICUnit.MouseClick
        doUpdateDataView = True

    End Sub

    Private Sub cbMILUnit_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMILUnit.MouseClick
        doUpdateDataView = True


    End Sub

    Private Sub lbMIMeasureSetup_Click(sender As Object, e As EventArgs) Handles lbMIMeasureSetup.Click

    End Sub

    ''' <summary>
    ''' Resets the instrument, saves the profile, locks the UI, and runs MI_TestComponents from row
    ''' 0 with the measure and read timers stopped.
    ''' </summary>
    Private Sub btTestAllComps_Click(sender As Object, e As EventArgs) Handles btTestAllComps.Click
        EnableTimers(False)
        lcr_if.MSMSetup_SetMeasurementType(0)
        lcr_if.GUI_SyncWith_LCR()
        lcr_if.UpdateDisplayLCR()
        lcr_if.GUI_SyncWith_LCR()
        EnableTimers(True)


        ' This check comes after the instrument reset, so the reset happens even when the profile
        ' is empty.
        If dgvLCRZ.Rows.Count = 0 Then
            MsgBox("Profile should have at least one component")
            Return
        End If

        SaveCurrentProfile()

        ' This assumes at least three tab pages.
        TabControlSettings.TabPages(0).Enabled = False
        TabControlSettings.TabPages(1).Enabled = False
        TabControlSettings.TabPages(2).Enabled = False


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

        btStopTest.Enabled = True
        btExportTestResults.Enabled = False
        btClearTestResults.Enabled = False

        GUI_PassValue = ""

        measureTimer.Enabled = False
        readTimer.Enabled = False
        mcidTestFlag = True

        ' The call runs inline, so the lines after it run only once it returns.
        MI_TestComponents(0, True)
        autosetSystem()
        measureTimer.Enabled = True
        readTimer.Enabled = True

        ' Afterwards only Stop, Export, Clear and the tabs are restored; the component-editing
        ' controls remain disabled by this method.
        btStopTest.Enabled = False
        btExportTestResults.Enabled = True
        btClearTestResults.Enabled = True
        TabControlSettings.TabPages(0).Enabled = True
        TabControlSettings.TabPages(1).Enabled = True
        TabControlSettings.TabPages(2).Enabled = True

    End Sub

End Class
