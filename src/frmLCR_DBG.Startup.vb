' Sets up and tears down the form's link to the LCR device and its result tables. The Load handler
' creates the DataTables, gives the log and sort tables their columns, binds the log table to the
' grid, disables the component-list, test-run and reference-value controls, picks default combo
' entries and starts measureTimer with readTimer stopped. connect opens the link, retries the
' two-way sync handshake, reads the version, then loads measure, sort and system configurations.
' The Closed handler disconnects and logs the outcome. Load, Closed and getVersion catch
' exceptions and log them through MyLog; connect has no catch of its own.
Imports System.Threading
Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    Private Sub frmLCR_DBG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The tables must exist before initDataView adds columns to them and before the grid
            ' is bound; m_mid_dataTable gets no columns in this file.
            m_log_dataTable = New DataTable()
            m_sort_dataTable = New DataTable()
            m_mid_dataTable = New DataTable()

            Me.KeyPreview = True


            autosetLogging()
            STARTED = True

            ' Runs before the grid binding below, so the grid binds to a table that already has
            ' its columns.
            initDataView()
            initDataViewMI()

            dgvLCRZ.DataSource = m_log_dataTable
            ' The profile, component-list, test-run and reference-value controls start disabled;
            ' nothing in this file enables them again.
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
            txbInputR.Enabled = False
            txbInputL.Enabled = False
            txbInputC.Enabled = False
            cbRUnit.Enabled = False
            cbLUnit.Enabled = False
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = False

            autosetSystem()
            Me.DoubleBuffered = True
            tlyMIConfig.Enabled = True

            tableRowIndex = 0

            isUpdateLCR = False
            btStartStopRecording.Visible = False

            btHold.Enabled = False
            btClear.Enabled = False
            btExport.Enabled = False

            DrawScreen(picConfig)
            ' measureTimer runs from load onward, before connect has been called; readTimer starts
            ' off.
            measureTimer.Enabled = True
            readTimer.Enabled = False

            ' Each index must exist in its combo's item list, or SelectedIndex throws
            ' ArgumentOutOfRangeException. The catch then skips every default after it.
            ' cbTolerance and cbMITolerance need at least two items, cbContrast three.
            cbLoggingMode.SelectedIndex = 0
            cbDataFilter.SelectedIndex = 0
            cbMeasurementType.SelectedIndex = 0
            cbPrimary.SelectedIndex = 0
            cbSecondary.SelectedIndex = 0
            cbFreq.SelectedIndex = 0
            cbVoltage.SelectedIndex = 0
            cbPhaseAngle.SelectedIndex = 0
            cbContinuityThreshold.SelectedIndex = 0
            cbCircuit.SelectedIndex = 0
            cbTolerance.SelectedIndex = 1
            cbRUnit.SelectedIndex = 0
            cbLUnit.SelectedIndex = 0
            cbCUnit.SelectedIndex = 0
            cbDisplayMode.SelectedIndex = 0
            cbContrast.SelectedIndex = 2
            cbSound.SelectedIndex = 0
            cbSpeed.SelectedIndex = 1
            cbTimeout.SelectedIndex = 0

            cbMIPrimary.SelectedIndex = 0
            cbMIRUnit.SelectedIndex = 0
            cbMIFreq.SelectedIndex = 0
            cbMITestVoltage.SelectedIndex = 0
            cbMITolerance.SelectedIndex = 1
            cbMIRUnit.SelectedIndex = 0
            cbMILUnit.SelectedIndex = 0
            cbMICUnit.SelectedIndex = 0

        Catch ex As Exception
            ' Any failing step skips the rest of the setup, yet the form still opens.
            MyLog("Exception when showing main form:" & ex.Message)
        End Try
    End Sub


    Private Sub frmLCR_DBG_Close(sender As Object, e As EventArgs) Handles Me.Closed
        Try
            ' Both a False result and an exception are only logged, so closing goes ahead either
            ' way.
            If lcr_if.DisconnectFromLCR() Then
                MyLog("Disconnect from device sucessfully.")
            Else
                MyLog("Failed to disconnect from device.")
            End If
        Catch ex As Exception
            MyLog("Exception when disconnecting from device:" & ex.Message)
        End Try

        MyLog("###### Main form is closed ######")
    End Sub

    Private Sub getVersion()
        Try
            Dim ret As String = ""
            If lcr_if.SYSInfo_GetRevisionInfo(ret) Then
                ' The reply needs at least three space-separated words, with words 0 and 2 at least
                ' three characters long. A shorter reply throws here and only the catch below logs
                ' it.
                Dim words As String() = Split(ret, " ")
                ' Remove(0, 3) drops the first three characters of words 0 and 2, and word 1 is
                ' ignored; a reply "HW:1.0 x SW:2.3" gives "Hardware version:1.0" and "Software
                ' version:2.3". The model label below is fixed text, not taken from the reply.
                lbHardwareV.Text = "Hardware version:" & words(0).Remove(0, 3)
                lbSoftwareV.Text = "Software version:" & words(2).Remove(0, 3)
                lbDeviceModel.Text = "Device Model: LCR-Pro1"
                MyLog("getVersion() called:" & ret)
            Else
                MyLog("Failed to get version info.")
            End If
        Catch ex As Exception
            MyLog("Exception when getting version:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when ConnectToLCR succeeds and both sync calls succeed within the retry
    ''' budget; otherwise returns False and nothing is loaded.
    ''' </summary>
    Private Function connect() As Boolean
        Dim ret As Boolean = False
        MyLog("connect() called.")

        If lcr_if.ConnectToLCR() Then
            ' Both sync loops share this one counter, so the first loop can use up the second
            ' loop's retries. With count = 2, a sync that keeps failing is tried three times. If
            ' LCR_SyncWith_GUI succeeds on its second try, count is 1 and GUI_SyncWith_LCR gets at
            ' most two attempts.
            Dim count As Integer = 2
            While (Not lcr_if.LCR_SyncWith_GUI())
                Thread.Sleep(10)
                If count = 0 Then
                    Return ret
                Else
                    count -= 1
                End If
            End While
            While (Not lcr_if.GUI_SyncWith_LCR())
                Thread.Sleep(10)
                If count = 0 Then
                    Return ret
                Else
                    count -= 1
                End If
            End While

            ' The version read and the configuration loads run only after both directions have
            ' synced.
            getVersion()

            count = 2
            loadMeasureConfigurations()
            loadSortConfigurations()
            loadSystemConfigurations()
            measureTimer.Enabled = True
            Return True

        End If

        Return ret
    End Function

    Private Sub btHold_Click(sender As Object, e As EventArgs) Handles btHold.Click
        ' The button text names what the next click will do: "Resume" while logging is held.
        If holdLoggingFlag = False Then
            holdLoggingFlag = True
            btHold.Text = "Resume"
        Else
            holdLoggingFlag = False
            btHold.Text = "Hold"
        End If
    End Sub

    Private Function isMIMode() As Boolean
        Return False

    End Function

    ''' <summary>
    ''' Column names must be unique in each table, so a second call on the same tables throws
    ''' DuplicateNameException; it is meant to run once, on freshly created tables.
    ''' </summary>
    Private Sub initDataView()
        MyLog("initDataView()")

        ' Numeric columns are typed Single, so a row added here needs values convertible to Single
        ' or DBNull. Here Time is a String, and the table has Z, ESR and DCR columns.
        m_log_dataTable.Columns.Add("Time", GetType([String]))
        m_log_dataTable.Columns.Add("Designator", GetType([String]))
        m_log_dataTable.Columns.Add("Mode", GetType([String]))
        m_log_dataTable.Columns.Add("Freq", GetType([String]))
        m_log_dataTable.Columns.Add("Circuit Mode", GetType([String]))
        m_log_dataTable.Columns.Add("R(Ω)", GetType([Single]))
        m_log_dataTable.Columns.Add("L(uH)", GetType([Single]))
        m_log_dataTable.Columns.Add("C(nF)", GetType([Single]))
        m_log_dataTable.Columns.Add("Z(Ω)", GetType([Single]))
        m_log_dataTable.Columns.Add("Rs(Ω)", GetType([Single]))
        m_log_dataTable.Columns.Add("Rp(Ω)", GetType([Single]))
        m_log_dataTable.Columns.Add("D", GetType([Single]))
        m_log_dataTable.Columns.Add("Q", GetType([Single]))
        m_log_dataTable.Columns.Add("θ(deg)", GetType([Single]))
        m_log_dataTable.Columns.Add("ESR(Ω)", GetType([Single]))
        m_log_dataTable.Columns.Add("DCR(Ω)", GetType([Single]))

        ' In the sort table Time is a DateTime. It has no Z, ESR or DCR columns, but adds
        ' reference value, tolerance and pass/fail columns, which hold text.
        m_sort_dataTable.Columns.Add("Time", GetType([DateTime]))
        m_sort_dataTable.Columns.Add("Designator", GetType([String]))
        m_sort_dataTable.Columns.Add("Mode", GetType([String]))
        m_sort_dataTable.Columns.Add("Freq", GetType([String]))
        m_sort_dataTable.Columns.Add("Circuit Mode", GetType([String]))
        m_sort_dataTable.Columns.Add("R(Ω)", GetType([Single]))
        m_sort_dataTable.Columns.Add("L(uH)", GetType([Single]))
        m_sort_dataTable.Columns.Add("C(nF)", GetType([Single]))
        m_sort_dataTable.Columns.Add("Rs(Ω)", GetType([Single]))
        m_sort_dataTable.Columns.Add("Rp(Ω)", GetType([Single]))
        m_sort_dataTable.Columns.Add("D", GetType([Single]))
        m_sort_dataTable.Columns.Add("Q", GetType([Single]))
        m_sort_dataTable.Columns.Add("θ(deg)", GetType([Single]))
        m_sort_dataTable.Columns.Add("Reference Value", GetType([String]))
        m_sort_dataTable.Columns.Add("Tolerance", GetType([String]))
        m_sort_dataTable.Columns.Add("Pass/Fail", GetType([String]))

    End Sub

End Class
