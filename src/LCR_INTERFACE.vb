' Drives an LCR meter through an FTDI USB serial port. ConnectToLCR or CheckForDongle opens the
' first attached device at 115200 baud, 8N1, and every later exchange goes through SendMessage,
' which sends one checksummed frame and reads 16 bytes back. Local setters edit bit fields in the
' setup and system-info words, and HandleTimerEvent (called from an outside timer) or
' GUI_SyncWith_LCR writes them with retries, while LCR_SyncWith_GUI reads the words and the two
' measured values back. A measurement sets the display-mode field to 1, pushes the setup word,
' polls the status field of the param word, and reads the values once that field holds &H800000.
' GetPrimaryAndSecondaryValue2 caches the result, and GetLogValues and GetSortValues turn it into
' R, L, C, Z, Q, D, theta and pass or fail outputs.
Imports System.Threading

''' <summary>
''' Keeps local copies of the meter's bit-packed words (measurement setup, measurement param, system
''' info, calibration) and exchanges them in 8-byte frames. The setters store the previous word in
''' the matching _pr field when they change it.
''' </summary>
Public Class LCR_INTERFACE

    'Flags
    Public isOpen As Boolean = False
    ''' <summary>
    ''' isConnected is only ever written with False, by the retry helpers when every attempt fails.
    ''' isOpen is set by ConnectToLCR and cleared by DisconnectFromLCR, CheckForDongle and a failed
    ''' GetParameters.
    ''' </summary>
    Public isConnected As Boolean = False
    Public readLcrSystem As Boolean = False
    ''' <summary>
    ''' Receives the command byte of the last reply with a valid checksum; the retry helpers compare
    ''' it with LCR_ACK.
    ''' </summary>
    Private cmdIn As Byte
    ''' <summary>
    ''' primaryValue and secondaryValue are filled only by LCR_SyncWith_GUI, from GET_PRI_VALUE and
    ''' GET_SEC_VALUE; the measurement functions copy them out once the status field reports a
    ''' result.
    ''' </summary>
    Private primaryValue As Single
    Private secondaryValue As Single
    Private primaryValue_pr As Single
    Private secondaryValue_pr As Single

    'Values
    Public txrxBuff(64) As Byte
    ''' <summary>
    ''' Holds the four BitConverter bytes between a SetArgument call and their copy into frame bytes
    ''' 2 to 5.
    ''' </summary>
    Private buffer() As Byte
    ''' <summary>
    ''' DeviceIndex is not assigned in this class, so it stays 0 and both open routines look only at
    ''' the first listed device.
    ''' </summary>
    Private i, DeviceCount, DeviceIndex As Integer
    Private TempDevString As String
    Private BytesWritten As Integer
    Private TempStringData As String
    Private BytesRead As Integer
    ''' <summary>
    ''' Starts at 1, so GetMeasurementStatus reports 1 until GetPrimaryAndSecondaryValue2 has run
    ''' once.
    ''' </summary>
    Private measurementStatus As Byte = 1
    'Commands
    Public Const GET_MSM_SETUP As Byte = 1
    ''' <summary>
    ''' Command codes go in frame byte 1, and the meter's reply carries LCR_ACK or LCR_ERR in the
    ''' same byte.
    ''' </summary>
    Private Const SET_MSM_SETUP As Byte = 2
    Private Const GET_MSM_PARAM As Byte = 3
    Private Const GET_PRI_VALUE As Byte = 4
    Private Const GET_SEC_VALUE As Byte = 5
    Private Const GET_SORT_R As Byte = 6
    Private Const SET_SORT_R As Byte = 7
    Private Const GET_SORT_L As Byte = 8
    Private Const SET_SORT_L As Byte = 9
    Private Const GET_SORT_C As Byte = 10
    Private Const SET_SORT_C As Byte = 11
    Private Const GET_SYS_INFO As Byte = 12
    Private Const SET_SYS_INFO As Byte = 13
    Private Const GET_DEV_SN As Byte = 14
    Private Const GET_CALI As Byte = 15
    Private Const SET_CALI As Byte = 16

    Private Const GET_MIN As Byte = 18
    Private Const GET_MAX As Byte = 17
    Private Const GET_AVR As Byte = 19
    'replies
    Private Const LCR_ACK As Byte = 32
    ''' <summary>
    ''' Only LCR_ACK counts as success; LCR_ERR or any other byte makes the helpers try again while
    ''' attempts remain.
    ''' </summary>
    Private Const LCR_ERR As Byte = 33

    'control flags
    Private msm_setup_flags As UInteger
    ''' <summary>
    ''' Each _pr word holds the value before the last change. HandleTimerEvent sends the setup and
    ''' system-info words while they differ from their _pr copies and then makes them equal, so each
    ''' pair works as a pending mark. The param and calibration setters copy to _pr on every call.
    ''' </summary>
    Private msm_setup_flags_pr As UInteger
    Private msm_param_flags As UInteger
    Private msm_param_flags_pr As UInteger
    Private sys_info_flags As UInteger
    Private sys_info_flags_pr As UInteger
    Private calibration_config_flags As UInteger
    Private calibration_config_flags_pr As UInteger

    ''' <summary>
    ''' Prefixes each entry with a local timestamp. If the application log fails, the message goes
    ''' only to the debug output, so logging never throws into the measurement code.
    ''' </summary>
    Private Sub MyLog(ByVal msg As String)

        Try
            My.Application.Log.WriteEntry(
                DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & " XXX " & msg
                )
        Catch ex As Exception
            Debug.WriteLine("Exception in MyLog:" + ex.Message)
        End Try

    End Sub

    'timer event handling
    'Called by external timer
    Public Function HandleTimerEvent() As Boolean
        ' The setup word is sent before system info. A failed send returns False before the _pr
        ' copy is updated, so the same word is tried again on the next tick. System info waits
        ' until the setup word has gone through. Each send makes at most two attempts.
        HandleTimerEvent = False
        If msm_setup_flags <> msm_setup_flags_pr Then
            If SetParameters(SET_MSM_SETUP, msm_setup_flags, 2) = False Then
                Exit Function
            End If
            msm_setup_flags_pr = msm_setup_flags
        End If

        If sys_info_flags <> sys_info_flags_pr Then
            If SetParameters(SET_SYS_INFO, sys_info_flags, 2) = False Then
                Exit Function
            End If
            sys_info_flags_pr = sys_info_flags
        End If
        HandleTimerEvent = True

    End Function

    ''' <summary>
    ''' Declared without an As clause, so it returns an Object holding the Byte code (0 to 4) from
    ''' the last GetPrimaryAndSecondaryValue2.
    ''' </summary>
    Public Function GetMeasurementStatus()
        Return measurementStatus
    End Function

    ''' <summary>
    ''' Indexed by the three-bit test-frequency field of the measurement param word; entries 0 and 3
    ''' both read "1kHz".
    ''' </summary>
    Private TEST_FREQU() As String = New String() {"1kHz", "100Hz", "120Hz", "1kHz", "10kHz", "100kHz"}
    ''' <summary>
    ''' The m_ fields cache the last measurement for GetLogValues and GetSortValues, and
    ''' m_measure_flag tells them whether the cache holds a good result.
    ''' </summary>
    Private m_primary_value As Single = 0
    Private m_secondary_value As Single = 0
    Private m_primary_type As Integer = 0
    Private m_secondary_type As Integer = 0
    Private m_primary_test_freq As Integer = 0
    Private m_circuit_mode As Integer = 0
    Private m_measure_flag As Boolean = False
    Private err_flags As UInteger
    Private Const ERF_MSG_FAIL As UInteger = 1

    ''' <summary>
    ''' Runs one measurement and caches it. Any nonzero status, including overload 1 and status 4,
    ''' clears the cache and m_measure_flag, so GetLogValues and GetSortValues then return False.
    ''' Only status 2 and 3 make this function return False; status 1 and 4 return True with an
    ''' empty cache.
    ''' </summary>
    Public Function GetPrimaryAndSecondaryValue2() As Boolean
        Dim ret_flag As Boolean = True

        measurementStatus = GetPrimaryAndSecondaryValue(m_primary_value, m_primary_type, m_primary_test_freq, m_secondary_value, m_secondary_type, m_circuit_mode)
        If measurementStatus <> 0 Then
            m_primary_value = 0
            m_secondary_value = 0
            m_primary_type = 0
            m_secondary_type = 0
            m_primary_test_freq = 0
            m_circuit_mode = 0
            m_measure_flag = False
            MyLog("1 primary_value=" & m_primary_value & ",primary_type=" & m_primary_type)
            MyLog("1 secondary_value=" & m_secondary_value & ",secondary_type=" & m_secondary_type)
        Else
            MyLog("2 primary_value=" & m_primary_value & ",primary_type=" & m_primary_type)
            MyLog("2 secondary_value=" & m_secondary_value & ",secondary_type=" & m_secondary_type)
            m_measure_flag = True
        End If

        If (measurementStatus = 2 Or measurementStatus = 3) Then ret_flag = False


        Return ret_flag
      End Function


    ''' <summary>
    ''' Fills only the outputs that match the cached result and leaves the others as the caller
    ''' passed them. Raw values are in mΩ, nH or pF by primary type, and dividing by 1000 gives Ω,
    ''' µH or nF. For example, a cached 4700 with primary type 1 gives r = 4.7, value = 4700 and
    ''' unit "mΩ". ESR and DCR modes (measurementType 1 and 2) set only esr or dcr and leave value
    ''' and unit untouched.
    ''' </summary>
    Public Function GetLogValues(ByRef measurementType As Integer, ByRef freq As String, ByRef cm As String, ByRef r As Nullable(Of Single), ByRef l As Nullable(Of Single), ByRef c As Nullable(Of Single), ByRef z As Nullable(Of Single), ByRef rs As Nullable(Of Single), ByRef rp As Nullable(Of Single), ByRef d As Nullable(Of Single), ByRef q As Nullable(Of Single), ByRef theta As Nullable(Of Single), ByRef esr As Nullable(Of Single), ByRef dcr As Nullable(Of Single), ByRef value As Single, ByRef unit As String) As Boolean


        MyLog("GetLogValues Called.")

        If m_measure_flag = False Then Return False


        If measurementType = 1 Then
            esr = m_primary_value / 1000.0
        ElseIf measurementType = 2 Then
            dcr = m_primary_value / 1000.0
        ElseIf m_primary_type = 1 Then ' ANTBF_PRI_R
            r = m_primary_value / 1000.0
            value = m_primary_value
            unit = "mΩ"
        ElseIf m_primary_type = 2 Then ' ANTBF_PRI_L
            l = m_primary_value / 1000.0
            value = m_primary_value
            unit = "nH"
        ElseIf m_primary_type = 3 Then ' ANTBF_PRI_C
            c = m_primary_value / 1000.0
            value = m_primary_value
            unit = "pF"
        Else
            z = m_primary_value / 1000.0
            value = m_primary_value
            unit = "mΩ"
        End If

        ' For secondary type 0 the secondary value goes to theta and also, divided by 1000, to rs
        ' or rp by circuit mode. cm is set here and in the L and C branches, but not in the R or
        ' fallback branches below.
        If m_secondary_type = 0 Then '  ANTBF_SEC_THETA
            theta = m_secondary_value
            If m_circuit_mode = LCR_CIRCUIT_TYPE.CT_SERIES Then
                rs = m_secondary_value / 1000.0
                cm = "SERIES"
            Else
                rp = m_secondary_value / 1000.0
                cm = "PARALLEL"
            End If
        ElseIf m_primary_type = 1 Then ' ANTBF_PRI_R
            theta = m_secondary_value
        ElseIf m_primary_type = 2 Then ' ANTBF_PRI_L
            ' Q is the reciprocal of the secondary value: 0.05 gives q = 20, and a value of 0
            ' leaves q unset.
            If m_secondary_value <> 0.0 Then q = 1.0 / m_secondary_value
            If m_circuit_mode = LCR_CIRCUIT_TYPE.CT_SERIES Then
                cm = "SERIES"
            Else
                cm = "PARALLEL"
            End If
        ElseIf m_primary_type = 3 Then ' ANTBF_PRI_C
            d = m_secondary_value
            If m_circuit_mode = LCR_CIRCUIT_TYPE.CT_SERIES Then
                cm = "SERIES"
            Else
                cm = "PARALLEL"
            End If
        Else
            theta = m_secondary_value
        End If

        ' The index comes from the param word, so this is the frequency the meter reports it used,
        ' not the one requested in the setup word.
        freq = TEST_FREQU(m_primary_test_freq)

        Return True
      End Function

    ''' <summary>
    ''' Maps the cached result as GetLogValues does, then grades it. Returns False for ESR and DCR
    ''' modes, for a primary type other than R, L or C, and for any sort mode other than 4 and 6;
    ''' outputs already filled before that last check stay filled. ref_value and con_th are compared
    ''' with the raw value, so they must be given in mΩ, nH or pF.
    ''' </summary>
    Public Function GetSortValues(ByRef measurementType As Integer, ByRef ref_value As Single, ByRef ref_unit As String,
                                  ByRef tol As Single, ByRef con_th As Single,
                                  ByRef freq As String, ByRef cm As String, ByRef r As Nullable(Of Single), ByRef l As Nullable(Of Single), ByRef c As Nullable(Of Single), ByRef rs As Nullable(Of Single), ByRef rp As Nullable(Of Single), ByRef d As Nullable(Of Single), ByRef q As Nullable(Of Single), ByRef theta As Nullable(Of Single), ByRef value As Single, ByRef unit As String, ByRef passed As String) As Boolean

        Try
            MyLog("GetSortValues Called.")
            MyLog(measurementType & ", " & ref_value & ", " & ref_unit & ", tol=" & tol & ", value=" & value & ", unit=" & unit & ", passed=" & passed & ", ")

            If m_measure_flag = False Then Return False
            MyLog("primary_value=" & m_primary_value & ",primary_type=" & m_primary_type)
            MyLog("secondary_value=" & m_secondary_value & ",secondary_type=" & m_secondary_type)
            If measurementType = 1 Then ' CMEAS_MODE_ESR
                Return False
            ElseIf measurementType = 2 Then ' CMEAS_MODE_DCR
                Return False
            ElseIf m_primary_type = 1 Then ' ANTBF_PRI_R
                r = m_primary_value / 1000.0
                value = m_primary_value
                unit = "mΩ"
            ElseIf m_primary_type = 2 Then ' ANTBF_PRI_L
                l = m_primary_value / 1000.0
                value = m_primary_value
                unit = "nH"
            ElseIf m_primary_type = 3 Then ' ANTBF_PRI_C
                c = m_primary_value / 1000.0
                value = m_primary_value
                unit = "pF"
            Else
                Return False
            End If

            ' Unlike GetLogValues, secondary type 0 fills rs or rp here but not theta.
            If m_secondary_type = 0 Then '  ANTBF_SEC_THETA
                If m_circuit_mode = LCR_CIRCUIT_TYPE.CT_SERIES Then
                    rs = m_secondary_value / 1000.0
                    cm = "SERIES"
                Else
                    rp = m_secondary_value / 1000.0
                    cm = "PARALLEL"
                End If
            ElseIf m_primary_type = 1 Then ' ANTBF_PRI_R
                theta = m_secondary_value
            ElseIf m_primary_type = 2 Then ' ANTBF_PRI_L
                ' The meter sends 1/Q for L, as GetLogValues reads it.
                If m_secondary_value <> 0.0 Then q = 1.0 / m_secondary_value
                If m_circuit_mode = LCR_CIRCUIT_TYPE.CT_SERIES Then
                    cm = "SERIES"
                Else
                    cm = "PARALLEL"
                End If
            ElseIf m_primary_type = 3 Then ' ANTBF_PRI_C
                d = m_secondary_value
                If m_circuit_mode = LCR_CIRCUIT_TYPE.CT_SERIES Then
                    cm = "SERIES"
                Else
                    cm = "PARALLEL"
                End If
            Else
                theta = m_secondary_value
            End If

            freq = TEST_FREQU(m_primary_test_freq)
            If measurementType = 4 Then '  CMEAS_MODE_R
                ' tol is a fraction. With ref_value 1000 and tol 0.05, the part passes only when
                ' value is strictly between 950 and 1050, so a value exactly on a limit fails.
                If (value < ref_value * (1 + tol)) And value > ref_value * (1 - tol) Then
                    passed = "PASS"
                Else
                    passed = "FAIL"
                End If
            ElseIf measurementType = 6 Then '  CMEAS_MODE_CONT
                ' Continuity passes only when the raw value is strictly below con_th.
                If value < con_th Then
                    passed = "PASS"
                Else
                    passed = "FAIL"
                End If
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            MyLog("YYY Exception when sort:" + ex.Message)
            Return False
        End Try
    End Function

    'Device connection handling
    Public Function OpenLCR() As Boolean
        ' Opens the first device only when its description is "FT230X Basic UART" and configures
        ' it the same way ConnectToLCR does. It does not set isOpen, so ConnectToLCR and
        ' CheckForDongle still treat the link as closed. Between steps it runs the message loop
        ' and sleeps 1 ms, and any failing step returns False.
        OpenLCR = False

        Application.DoEvents()
        Thread.Sleep(1)
        ' With FT_LIST_NUMBER_ONLY the call only counts attached FTDI devices into DeviceCount;
        ' zero devices ends the attempt.
        FT_Status = FT_GetNumberOfDevices(DeviceCount, vbNullChar, FT_LIST_NUMBER_ONLY)
        If (FT_Status <> FT_OK) Then
            Exit Function
        ElseIf (DeviceCount = 0) Then
            Exit Function
        End If

        Application.DoEvents()
        Thread.Sleep(1)
        TempDevString = Space(64)
        FT_Status = FT_GetDeviceString(DeviceIndex, TempDevString, FT_LIST_BY_INDEX Or FT_OPEN_BY_DESCRIPTION)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If

        Application.DoEvents()
        Thread.Sleep(1)
        ' The description comes back null-terminated in a 64-character string of spaces, and Left
        ' keeps only the text before the first Chr(0).
        FT_Description = Left(TempDevString, InStr(1, TempDevString, Chr(0)) - 1)
        If (FT_Description <> "FT230X Basic UART") Then
            Exit Function
        End If

        Application.DoEvents()
        Thread.Sleep(1)
        FT_Status = FT_OpenByDescription(FT_Description, FT_OPEN_BY_DESCRIPTION, FT_Handle)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If


        Application.DoEvents()
        Thread.Sleep(1)
        FT_Status = FT_ResetDevice(FT_Handle)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If

        Application.DoEvents()
        Thread.Sleep(1)
        FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If


        Application.DoEvents()
        Thread.Sleep(1)
        ' The link runs at 115200 baud, 8 data bits, 1 stop bit, no parity and no flow control;
        ' RTS and DTR are then asserted.
        FT_Status = FT_SetBaudRate(FT_Handle, 115200)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If

        Application.DoEvents()
        Thread.Sleep(1)
        FT_Status = FT_SetDataCharacteristics(FT_Handle, FT_BITS_8, FT_STOP_BITS_1, FT_PARITY_NONE)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If


        Application.DoEvents()
        Thread.Sleep(1)
        FT_Status = FT_SetFlowControl(FT_Handle, FT_FLOW_NONE, 0, 0)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If

        Application.DoEvents()
        Thread.Sleep(1)
        FT_Status = FT_SetRts(FT_Handle)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If

        Application.DoEvents()
        Thread.Sleep(1)
        FT_Status = FT_SetDtr(FT_Handle)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If
        Return True
    End Function

    'Parameter setup handling functions
    Public Sub SetMeasurementSetup(ByVal parameter As UInteger, ByVal value As UInteger)
        ' This is a read-modify-write of one bit field: the bits in parameter are cleared, then
        ' value masked by parameter is ORed in, so value must already be shifted into position.
        ' Bits outside the mask are dropped. For example, MSMSetup_SetTestFrequency(9) gives 9 <<
        ' 9 = &H1200, And &HE00 = &H200, so the field reads back 1. When the field changes, the
        ' old word goes to msm_setup_flags_pr, so the two differ and HandleTimerEvent sends the
        ' word on its next tick; a later call that changes nothing keeps that difference.
        If (msm_setup_flags And parameter) <> (parameter And value) Then msm_setup_flags_pr = msm_setup_flags
        msm_setup_flags = msm_setup_flags And (&HFFFFFFFFUL Xor parameter)
        msm_setup_flags = msm_setup_flags Or (parameter And value)
    End Sub

    ''' <summary>
    ''' Returns the masked bits still in place; callers shift right to get the field value.
    ''' </summary>
    Public Function GetMeasurementSetup(ByVal parameter As UInteger) As UInteger
        GetMeasurementSetup = (msm_setup_flags And parameter)
    End Function

    ''' <summary>
    ''' Clamps each setup field to its highest allowed value by reading the field, capping it and
    ''' writing it back shifted. A function field of 7 becomes 6, and a test-frequency field of 6 or
    ''' 7 becomes 5. Fields already in range are written back unchanged, which leaves the _pr word
    ''' alone. The secondary-type, buzzer and display-on-off bits are not checked.
    ''' </summary>
    Public Sub VerifyMeasurementSetup()
        Dim tmp_param As UInteger

        'ANTBF_FUNCTION = &H7
        tmp_param = GetMeasurementSetup(&H7)
        If (tmp_param > 6) Then tmp_param = 6
        SetMeasurementSetup(&H7, tmp_param)

        'ANTBF_PRI_VALUE = &H38
        tmp_param = GetMeasurementSetup(&H38) >> 3
        If (tmp_param > 4) Then tmp_param = 4
        tmp_param = tmp_param << 3
        SetMeasurementSetup(&H38, tmp_param)

        'ANTBF_CIRCUIT_MODEL = &HC0
        tmp_param = GetMeasurementSetup(&HC0) >> 6
        If (tmp_param > 2) Then tmp_param = 2
        tmp_param = tmp_param << 6
        SetMeasurementSetup(&HC0, tmp_param)

        'ANTBF_TEST_FREQ = &HE00
        tmp_param = GetMeasurementSetup(&HE00) >> 9
        If (tmp_param > 5) Then tmp_param = 5
        tmp_param = tmp_param << 9
        SetMeasurementSetup(&HE00, tmp_param)

        'ANTBF_TEST_VOLT = &H3000
        tmp_param = GetMeasurementSetup(&H3000) >> 12
        If (tmp_param > 2) Then tmp_param = 2
        tmp_param = tmp_param << 12
        SetMeasurementSetup(&H3000, tmp_param)


        'ANTBF_TEST_ANGLE = &H1C000
        tmp_param = GetMeasurementSetup(&H1C000) >> 14
        If (tmp_param > 5) Then tmp_param = 5
        tmp_param = tmp_param << 14
        SetMeasurementSetup(&H1C000, tmp_param)

        'ANTBF_TEST_SPEED = &HE0000
        tmp_param = GetMeasurementSetup(&HE0000) >> 17
        If (tmp_param > 3) Then tmp_param = 3
        tmp_param = tmp_param << 17
        SetMeasurementSetup(&HE0000, tmp_param)

        'ANTBF_TOLERANCE = &H700000
        tmp_param = GetMeasurementSetup(&H700000) >> 20
        If (tmp_param > 5) Then tmp_param = 5
        tmp_param = tmp_param << 20
        SetMeasurementSetup(&H700000, tmp_param)

        'ANTBF_CONTINUITY = &H3800000
        tmp_param = GetMeasurementSetup(&H3800000) >> 23
        If (tmp_param > 5) Then tmp_param = 5
        tmp_param = tmp_param << 23
        SetMeasurementSetup(&H3800000, tmp_param)

        'ANTBF_DISP_MODE = &H18000000
        tmp_param = GetMeasurementSetup(&H18000000) >> 27
        If (tmp_param > 2) Then tmp_param = 2
        tmp_param = tmp_param << 27
        SetMeasurementSetup(&H18000000, tmp_param)

    End Sub

    ''' <summary>
    ''' Keeps the contrast field between 2 and 10 and the timeout field at no more than 3. A word
    ''' zeroed by SYSInfo_SetToDefault comes out with contrast 2, which is word &amp;H4.
    ''' </summary>
    Public Sub VerifySystemInfo()
        Dim tmp_param As UInteger
        'ANTBF_DISP_CONTRAST = &H1E
        tmp_param = GetSystemInfo(&H1E) >> 1
        If (tmp_param < 2) Then tmp_param = 2
        If (tmp_param > 10) Then tmp_param = 10
        tmp_param = tmp_param << 1
        SetSystemInfo(&H1E, tmp_param)
        'ANTBF_TIMEOUT = &H1C0
        tmp_param = GetSystemInfo(&H1C0) >> 6
        If (tmp_param > 3) Then tmp_param = 3
        tmp_param = tmp_param << 6
        SetSystemInfo(&H1C0, tmp_param)
    End Sub

    ''' <summary>
    ''' Unlike the setup and system-info setters, this copies the old word to _pr on every call,
    ''' even when nothing changes.
    ''' </summary>
    Private Sub SetMeasurementParam(ByVal parameter As UInteger, ByVal value As UInteger)
        msm_param_flags_pr = msm_param_flags
        msm_param_flags = msm_param_flags And (&HFFFFFFFFUL Xor parameter)
        msm_param_flags = msm_param_flags Or (parameter And value)
    End Sub

    Public Function GetMeasurementParam(ByVal parameter As UInteger) As UInteger
        GetMeasurementParam = (msm_param_flags And parameter)
    End Function

    ''' <summary>
    ''' Uses the same change test as SetMeasurementSetup, so a system-info change stays pending
    ''' until HandleTimerEvent sends it.
    ''' </summary>
    Private Sub SetSystemInfo(ByVal parameter As UInteger, ByVal value As UInteger)
        If (sys_info_flags And parameter) <> (parameter And value) Then sys_info_flags_pr = sys_info_flags
        sys_info_flags = sys_info_flags And (&HFFFFFFFFUL Xor parameter)
        sys_info_flags = sys_info_flags Or (parameter And value)
    End Sub

    Private Function GetSystemInfo(ByVal parameter As UInteger) As UInteger
        GetSystemInfo = (sys_info_flags And parameter)
    End Function

    ''' <summary>
    ''' Always copies the old word to _pr. The calibration word is sent only by GUI_UpdateCal, never
    ''' by HandleTimerEvent.
    ''' </summary>
    Public Sub SetCalConfig(ByVal parameter As UInteger, ByVal value As UInteger)
        calibration_config_flags_pr = calibration_config_flags
        calibration_config_flags = calibration_config_flags And (&HFFFFFFFFUL Xor parameter)
        calibration_config_flags = calibration_config_flags Or (parameter And value)
    End Sub

    Public Function GetCalConfig(ByVal parameter As UInteger) As UInteger
        GetCalConfig = (calibration_config_flags And parameter)
    End Function

    ''' <summary>
    ''' retr counts attempts, not extra retries: 2 gives two sends. The argument goes into frame
    ''' bytes 2 to 5 once, before the loop. Success needs a reply with a valid checksum whose
    ''' command byte is LCR_ACK. After the last failed attempt, isConnected is cleared.
    ''' </summary>
    Private Function SetParameters(ByVal cmd As Byte, ByVal val As UInteger, ByVal retr As Byte) As Boolean
        SetParameters = False
        SetArgumentUInt32(val)
        Dim ackStatus As Boolean
        Do
            ackStatus = True
            retr -= 1
            If SendMessage(cmd, cmdIn) = 0 Then
                If (cmdIn = LCR_ACK) Then
                    Return True
                Else
                    ackStatus = False
                End If
            Else
                ackStatus = False
            End If

        Loop While (ackStatus = False And retr > 0)
        If (ackStatus = False) Then isConnected = False
        Return False

    End Function

    ''' <summary>
    ''' Uses the same attempt loop as SetParameters, with the argument written as a Single in the
    ''' machine's byte order.
    ''' </summary>
    Private Function SetValue(ByVal cmd As Byte, ByVal val As Single, ByVal retr As Byte) As Boolean
        SetValue = False
        SetArgumentFloat(val)
        Dim ackStatus As Boolean
        Do
            ackStatus = True
            retr -= 1
            If SendMessage(cmd, cmdIn) = 0 Then
                If (cmdIn = LCR_ACK) Then
                    Return True
                Else
                    ackStatus = False
                End If
            Else
                ackStatus = False
            End If
        Loop While (ackStatus = False And retr > 0)
        If (ackStatus = False) Then isConnected = False
        Return False
    End Function

    ''' <summary>
    ''' Sends cmd with whatever bytes 2 to 5 of txrxBuff hold. On ACK it reads the UInt32 argument
    ''' from the reply, which SendMessage has moved into those same bytes. val is written only on
    ''' ACK, so a failed read leaves the caller's word unchanged. When all attempts fail it clears
    ''' isOpen as well as isConnected.
    ''' </summary>
    Private Function GetParameters(ByVal cmd As Byte, ByRef val As UInteger, ByVal retr As Byte) As Boolean
        Dim ackStatus As Boolean
        Do
            ackStatus = True
            retr -= 1

            If (SendMessage(cmd, cmdIn) = 0) Then
                If (cmdIn = LCR_ACK) Then
                    val = GetArgumentUInt32()
                    Return True
                Else
                    ackStatus = False
                End If
            Else
                ackStatus = False
            End If
        Loop While (ackStatus = False And retr > 0)
        If (ackStatus = False) Then
            isOpen = False
            isConnected = False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like GetParameters but reads a Single, and on failure clears only isConnected.
    ''' </summary>
    Private Function GetValue(ByVal cmd As Byte, ByRef val As Single, ByVal retr As Byte) As Boolean
        Dim ackStatus As Boolean
        Do
            ackStatus = True
            retr -= 1

            If SendMessage(cmd, cmdIn) = 0 Then
                If (cmdIn = LCR_ACK) Then
                    val = GetArgumentFloat()
                    Return True
                Else
                    ackStatus = False
                End If
            Else
                ackStatus = False
            End If
        Loop While (ackStatus = False And retr > 0)
        If (ackStatus = False) Then isConnected = False
        Return False
    End Function

    'Device synch functions
    Public Function GUI_UpdateCal() As Boolean
        ' Writes the local calibration word to the meter with two attempts; the _pr copy is not
        ' touched.
        GUI_UpdateCal = False
        If SetParameters(SET_CALI, calibration_config_flags, 2) Then
            Return True
        End If
    End Function

    Public Function LCR_UpdateCal() As Boolean
        ' Reads the calibration word from the meter straight into the local copy, which changes
        ' only when the meter acknowledges.
        LCR_UpdateCal = False
        If GetParameters(GET_CALI, calibration_config_flags, 2) Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clamps both words, then writes the setup word and, only after it is acknowledged, system
    ''' info, with four attempts each. The _pr words are not updated here, so a change still marked
    ''' pending is sent again by the next HandleTimerEvent.
    ''' </summary>
    Public Function GUI_SyncWith_LCR() As Boolean
        Dim retries As Byte = 4
        GUI_SyncWith_LCR = False
        'Verify flags
        VerifySystemInfo()
        VerifyMeasurementSetup()

        'Write back flags
        If SetParameters(SET_MSM_SETUP, msm_setup_flags, retries) Then
            If SetParameters(SET_SYS_INFO, sys_info_flags, retries) Then
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the setup word, measurement param, system info, then the primary and secondary values,
    ''' stopping at the first failure. Words read before a failure have already replaced the local
    ''' copies. Reading the setup word does not update msm_setup_flags_pr.
    ''' </summary>
    Public Function LCR_SyncWith_GUI() As Boolean
        Dim retries As Byte = 4
        LCR_SyncWith_GUI = False
        If GetParameters(GET_MSM_SETUP, msm_setup_flags, retries) AndAlso GetParameters(GET_MSM_PARAM, msm_param_flags, retries) AndAlso GetParameters(GET_SYS_INFO, sys_info_flags, retries) AndAlso GetValue(GET_PRI_VALUE, primaryValue, retries) AndAlso GetValue(GET_SEC_VALUE, secondaryValue, retries) Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns at once when isOpen is already set. It accepts a first device described as "LCR
    ''' Link1" or "FT230X Basic UART", opens it by description, resets and purges it and applies the
    ''' same serial settings as OpenLCR. isOpen is set only when every step succeeds.
    ''' </summary>
    Public Function ConnectToLCR() As Boolean

        If (isOpen = True) Then
            Return True
        End If

        ConnectToLCR = False
        'Check for dongle
        FT_Status = FT_GetNumberOfDevices(DeviceCount, vbNullChar, FT_LIST_NUMBER_ONLY)
        If (FT_Status <> FT_OK) Then
            Exit Function
        ElseIf (DeviceCount = 0) Then
            Exit Function
        End If
        'If open dongle
        TempDevString = Space(64)
        FT_Status = FT_GetDeviceString(DeviceIndex, TempDevString, FT_LIST_BY_INDEX Or FT_OPEN_BY_DESCRIPTION)
        If (FT_Status <> FT_OK) Then
            Exit Function
        End If


        FT_Description = Left(TempDevString, InStr(1, TempDevString, Chr(0)) - 1)
        If (FT_Description <> "LCR Link1" And FT_Description <> "FT230X Basic UART") Then
            Exit Function
        Else
            FT_Status = FT_OpenByDescription(FT_Description, FT_OPEN_BY_DESCRIPTION, FT_Handle)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If
            FT_Status = FT_ResetDevice(FT_Handle)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If
            FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If
            FT_Status = FT_SetBaudRate(FT_Handle, 115200)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If
            FT_Status = FT_SetDataCharacteristics(FT_Handle, FT_BITS_8, FT_STOP_BITS_1, FT_PARITY_NONE)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If
            FT_Status = FT_SetFlowControl(FT_Handle, FT_FLOW_NONE, 0, 0)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If
            FT_Status = FT_SetRts(FT_Handle)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If
            FT_Status = FT_SetDtr(FT_Handle)
            If (FT_Status <> FT_OK) Then
                Exit Function
            End If

            isOpen = True
            ConnectToLCR = True
        End If
    End Function

    ''' <summary>
    ''' Handles three cases. If counting fails or finds no device, an open link is closed and isOpen
    ''' is cleared. If a device is present with no open link, ConnectToLCR is tried. If a device is
    ''' present and the link is open, it returns True without talking to the meter. A True result
    ''' means only that the port is open, not that the meter answers.
    ''' </summary>
    Public Function CheckForDongle() As Boolean
        CheckForDongle = False
        FT_Status = FT_GetNumberOfDevices(DeviceCount, vbNullChar, FT_LIST_NUMBER_ONLY)
        If (FT_Status <> FT_OK) Or (DeviceCount = 0) Then
            If (isOpen = True) Then
                DisconnectFromLCR()
            End If
            isOpen = False
        ElseIf (isOpen = False) Then
            If ConnectToLCR() Then
                CheckForDongle = True
                isOpen = True
            End If
        Else
            CheckForDongle = True
        End If
    End Function

    ''' <summary>
    ''' isOpen is cleared only when FT_Close reports success; a failed close leaves it set.
    ''' </summary>
    Public Function DisconnectFromLCR() As Boolean
        DisconnectFromLCR = False
        If isOpen Then
            FT_Status = FT_Close(FT_Handle)
            If FT_Status = FT_OK Then
                isOpen = False
                Return True
            End If
        End If
    End Function
    'Ping LCR to check connection
    Public Function PingLCR(ByRef arg As Byte) As Boolean
        ' After CheckForDongle succeeds, tries to read the measurement param word up to ten times,
        ' 10 ms apart, with each read making two attempts. False means the dongle is missing or no
        ' read got through. arg becomes 1 only when the whole word equals &H800000, the status
        ' value GetPrimaryAndSecondaryValue accepts, with every other bit clear.
        Dim retries As Byte = 10
        PingLCR = False
        arg = 0
        If CheckForDongle() Then
            Do
                If (retries = 0) Then Exit Function
                Thread.Sleep(10)
                retries -= 1
            Loop While (GetParameters(GET_MSM_PARAM, msm_param_flags, 2) = False)
            If msm_param_flags = &H800000 Then arg = 1
            Return True
        End If
    End Function

    Public Function MSMSetup_SetToDefault() As Boolean
        ' Read with the getters' masks, &H1B48000 gives phase angle 2, test speed 2, tolerance 3,
        ' continuity 3, and 0 in every other field. The _pr word is not updated, so
        ' HandleTimerEvent sends this word only if it differs from the last recorded one.
        msm_setup_flags = &H1B48000
        Return True
    End Function

    Public Function MSMSetup_Get() As Boolean
        MSMSetup_Get = False
        If GetParameters(GET_MSM_SETUP, msm_setup_flags, 2) Then
            Return True
        End If
    End Function

    Public Function ReadPrimaryValue() As Single
        ReadPrimaryValue = primaryValue
    End Function

    ''' <summary>
    ''' CInt rounds to the nearest whole number, with halves going to the even neighbour, so a
    ''' secondary value of 2.5 reads as 2.
    ''' </summary>
    Public Function ReadSecondaryValue() As Integer
        ReadSecondaryValue = CInt(secondaryValue)
    End Function

    ''' <summary>
    ''' The ReadSetup functions read the local setup word, which is what will be or was sent. The
    ''' ReadParam functions read the param word last received from the meter.
    ''' </summary>
    Public Function ReadSetupMeasurementType() As Integer
        ReadSetupMeasurementType = GetMeasurementSetup(&H7)
    End Function

    Public Function ReadSetupPrimaryType() As Integer
        ReadSetupPrimaryType = GetMeasurementSetup(&H38) >> 3
    End Function

    Public Function ReadSetupCircuitType() As Integer
        ReadSetupCircuitType = GetMeasurementSetup(&HC0) >> 6
    End Function

    'ANTBF_PRI_VALUE 0x00000038 
    Public Function ReadParamPrimaryType() As Integer
        ReadParamPrimaryType = GetMeasurementParam(&H38) >> 3
    End Function

    'ANTBF_CIRCUIT_MODEL 0x000000C0
    Public Function ReadParamCircuitType() As Integer
        ReadParamCircuitType = GetMeasurementParam(&HC0) >> 6
    End Function

    ''' <summary>
    ''' The secondary type is a single bit, so it reads 0 or 1.
    ''' </summary>
    Public Function ReadSetupSecondaryType() As Integer
        ReadSetupSecondaryType = GetMeasurementSetup(&H100) >> 8
    End Function

    Public Function ReadSetupTestFrequency() As Integer
        ReadSetupTestFrequency = GetMeasurementSetup(&HE00) >> 9
    End Function

    'ANTBF_TEST_FREQ 0x00000E00 
    Public Function ReadParamTestFrequency() As Integer
        ReadParamTestFrequency = GetMeasurementParam(&HE00) >> 9
    End Function

    Public Function ReadSetupTestVoltage() As Integer
        ReadSetupTestVoltage = GetMeasurementSetup(&H3000) >> 12
    End Function

    Public Function ReadSetupPhaseAngle() As Integer
        ReadSetupPhaseAngle = GetMeasurementSetup(&H1C000) >> 14
    End Function

    Public Function ReadSetupTestSpeed() As Integer
        ReadSetupTestSpeed = GetMeasurementSetup(&HE0000) >> 17
    End Function

    Public Function MSMSetup_GetMeasurementType(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&H7)
        Return True
    End Function

    Public Function MSMSetup_GetPrimaryType(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&H38) >> 3
        Return True
    End Function

    Public Function MSMSetup_GetCircuitType(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&HC0) >> 6
        Return True
    End Function

    Public Function MSMSetup_GetSecondaryType(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&H100) >> 8
        Return True
    End Function

    Public Function MSMSetup_GetTestFrequency(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&HE00) >> 9
        Return True
    End Function

    Public Function MSMSetup_GetTestVoltage(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&H3000) >> 12
        Return True
    End Function

    Public Function MSMSetup_GetPhaseAngle(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&H1C000) >> 14
        Return True
    End Function

    Public Function MSMSetup_GetTestSpeed(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&HE0000) >> 17
        Return True
    End Function

    Public Function MSMSetup_GetTolerance(ByRef val As UInteger) As Boolean
        'ANTBF_TOLERANCE = &H700000
        val = GetMeasurementSetup(&H700000) >> 20
        Return True
    End Function

    Public Function MSMSetup_GetContinuity(ByRef val As UInteger) As Boolean
        'ANTBF_CONTINUITY = &H3800000
        val = GetMeasurementSetup(&H3800000) >> 23
        Return True
    End Function


    Public Function MSMSetup_GetDisplayOnOff(ByRef val As UInteger) As Boolean
        val = GetMeasurementSetup(&H40000000) >> 30
        Return True
    End Function
    'Set measurement parameters
    Public Function MSMSetup_SetMeasurementType(ByVal arg As UInteger) As Boolean
        ' The function field is bits 0 to 2, so arg is used unshifted and higher bits are dropped:
        ' 9 stores 1. This and the other MSMSetup setters return True even when
        ' VerifyMeasurementSetup later clamps the value.
        SetMeasurementSetup(&H7, arg)
        Return True
    End Function

    Public Function MSMSetup_SetPrimaryType(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&H38, arg << 3)
        Return True
    End Function

    Public Function MSMSetup_SetCircuitType(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&HC0, arg << 6)
        Return True
    End Function

    Public Function MSMSetup_SetSecondaryType(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&H100, arg << 8)
        Return True
    End Function

    Public Function MSMSetup_SetTestFrequency(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&HE00, arg << 9)
        Return True
    End Function

    Public Function MSMSetup_SetTestVoltage(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&H3000, arg << 12)
        Return True
    End Function

    Public Function MSMSetup_SetPhaseAngle(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&H1C000, arg << 14)
        Return True
    End Function

    Public Function MSMSetup_SetTestSpeed(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&HE0000, arg << 17)
        Return True
    End Function

    Public Function MSMSetup_SetTolerance(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&H700000, arg << 20)
        Return True
    End Function

    Public Function MSMSetup_SetContinuity(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&H3800000, arg << 23)
        Return True
    End Function

    Public Function MSMSetup_SetDisplayOnOff(ByVal arg As UInteger) As Boolean
        ' The display-on-off bit 30 and buzzer bit 29 sit above the display-mode field at bits 27
        ' and 28, and VerifyMeasurementSetup leaves them alone.
        SetMeasurementSetup(&H40000000, arg << 30)
        Return True
    End Function

    Public Function MSMSetup_SetBuzzerBeep(ByVal arg As UInteger) As Boolean
        SetMeasurementSetup(&H20000000, arg << 29)
        Return True
    End Function

    'System info settings
    Public Function SYSInfo_GetDisplayMode(ByRef val As UInteger) As Boolean
        ' Display mode is bit 0 of the system-info word, so it needs no shift.
        val = GetSystemInfo(&H1)
        Return True
    End Function

    Public Function ReadInfoDispMode() As Integer
        ReadInfoDispMode = GetSystemInfo(1)
    End Function


    Public Function SYSInfo_GetDisplayContrast(ByRef val As UInteger) As Boolean
        val = GetSystemInfo(&H1E) >> 1
        Return True
    End Function

    Public Function SYSInfo_GetSound(ByRef val As UInteger) As Boolean
        'ANTBF_SOUND = &H20
        val = GetSystemInfo(&H20) >> 5
        Return True
    End Function

    Public Function ReadInfoSound() As Integer
        'ANTBF_SOUND = &H20
        ReadInfoSound = GetSystemInfo(&H20) >> 5
    End Function

    Public Function SYSInfo_GetTimeout(ByRef val As UInteger) As Boolean
        'ANTBF_TIMEOUT = &H1C0
        val = GetSystemInfo(&H1C0) >> 6
        Return True
    End Function

    Public Function SYSInfo_GetRevisionInfo(ByRef str As String) As Boolean
        ' Builds "HWR" with two hardware fields, then "SWR" with a software field and a minor
        ' field padded to two digits. Fields 1, 2, 3 and 7 give "HWR1.2  SWR3.07", while a minor
        ' of 12 gives "SWR3.12".
        str = "HWR" & (GetSystemInfo(&H600) >> 9) & "." & (GetSystemInfo(&H3800) >> 11)
        If (GetSystemInfo(&H3E0000) >> 17) < 10 Then
            str = str & "  SWR" & (GetSystemInfo(&H1C000) >> 14) & ".0" & (GetSystemInfo(&H3E0000) >> 17)

        Else
            str = str & "  SWR" & (GetSystemInfo(&H1C000) >> 14) & "." & (GetSystemInfo(&H3E0000) >> 17)
        End If
        Return True
    End Function

    Public Function SYSInfo_GetBatteryLevel(ByRef val As UInteger) As Boolean
        ' The battery level is the four-bit field at bits 22 to 25 (0 to 15); bit 26 is the
        ' charging flag.
        val = GetSystemInfo(&H3C00000) >> 22
        Return True
    End Function

    Public Function ReadInfoBatteryLevel() As Integer
        ReadInfoBatteryLevel = GetSystemInfo(&H3C00000) >> 22
    End Function

    Public Function SYSInfo_IsBatteryCharging(ByRef val As UInteger) As Boolean
        val = GetSystemInfo(&H4000000) >> 26
        Return True
    End Function

    Public Function SYSInfo_SetDisplayMode(ByVal arg As UInteger) As Boolean
        ' arg is not shifted for bit 0, so only its lowest bit is kept.
        SetSystemInfo(&H1, arg)
        Return True
    End Function

    Public Function SYSInfo_SetDisplayContrast(ByVal arg As UInteger) As Boolean
        ' Contrast occupies bits 1 to 4. Values outside 2 to 10 are pulled back by
        ' VerifySystemInfo before GUI_SyncWith_LCR sends the word.
        SetSystemInfo(&H1E, arg << 1)
        Return True
    End Function

    Public Function SYSInfo_SetSound(ByVal arg As UInteger) As Boolean

        SetSystemInfo(&H20, arg << 5)
        Return True
    End Function

    Public Function SYSInfo_SetTimeout(ByVal arg As UInteger) As Boolean

        SetSystemInfo(&H1C0, arg << 6)
        Return True
    End Function

    Public Function SYSInfo_SetToDefault() As Boolean
        ' Zeroes the word without touching sys_info_flags_pr.
        sys_info_flags = 0
        Return True
    End Function

    'Get measurement values from LCR
    Public Function GetPrimaryAndSecondaryValue(ByRef priVal As Single, ByRef priValType As Integer, ByRef priValTestFq As Integer, ByRef secVal As Single, ByRef secValType As Integer, ByRef circuitModel As Integer) As Byte
        ' Return codes: 0 values read, 1 overload bit &H1000000 set, 2 the start command or a read
        ' failed or the status field held anything other than &H800000, 3 no status within the
        ' polls, 4 values read while the function field is 3.
        Dim waitCnt As Byte = 2
        GetPrimaryAndSecondaryValue = 0

        ' Setting the display-mode field to 1 and pushing the setup word asks the meter to
        ' measure; GUI_SyncWith_LCR clamps both words first.
        SetMeasurementSetup(&H18000000, &H8000000) 'START MEASUREMENT
        If (GUI_SyncWith_LCR() = False) Then  ' Start measurement
            Return 2
        End If
        ' With waitCnt at 2, the meter is polled at most twice, each poll a full LCR_SyncWith_GUI
        ' followed by 100 ms. If the status field (bits 23 to 25 of the param word) is still zero
        ' after the second poll, the result is 3.
        Do
            If (waitCnt = 0) Then
                Return 3
            End If
            GetPrimaryAndSecondaryValue = 0
            If (LCR_SyncWith_GUI = False) Then
                Return 2
            End If  ' Get new value to read back
            System.Threading.Thread.Sleep(100)
            waitCnt -= 1
        Loop While (GetMeasurementParam(&H3800000) = 0) 'Wait for new value
        System.Threading.Thread.Sleep(200)
        ' These checks use the param word from the last poll, and nothing is reread during the 200
        ' ms wait. A status with bit 24 set means overload, and any other status except exactly
        ' &H800000 counts as failure.
        If (GetMeasurementParam(&H3800000) And &H1000000) Then
            Return 1
        ElseIf GetMeasurementParam(&H3800000) <> &H800000 Then
            Return 2
        Else
            System.Threading.Thread.Sleep(300)
            ' After a 300 ms settle, up to three reads run: a second only if the first fails, and
            ' a third in every case. Only the third read's result decides whether 2 is returned,
            ' and the values copied below come from it.
            If (LCR_SyncWith_GUI() = False) Then  ' Get new value to read back
                If (LCR_SyncWith_GUI() = False) Then  ' Get new value to read back
                End If
            End If
            If (LCR_SyncWith_GUI() = False) Then Return 2
            priValType = GetMeasurementParam(&H38) >> 3
            priValTestFq = GetMeasurementParam(&HE00) >> 9
            priVal = primaryValue
            circuitModel = GetMeasurementParam(&HC0) >> 6
            secValType = GetMeasurementParam(&H100) >> 8
            secVal = secondaryValue
            ' Status 4 still fills every output; GetPrimaryAndSecondaryValue2 treats it like a
            ' failure and clears its cache.
            If (GetMeasurementSetup(&H7) = 3) Then Return 4 'read esr
            Return 0
        End If
    End Function

    Public Function GetPrimaryValue(ByRef priVal As Single) As Byte
        ' Starts a measurement the same way but polls up to ten times, 100 ms apart, and checks
        ' only the overload bit. Any other nonzero status returns 0 with the last primary value
        ' read. Return 2 means the start or a poll failed, and 3 means no status after ten polls.
        Dim waitCnt As Byte = 10
        GetPrimaryValue = 0
        priVal = 0

        SetMeasurementSetup(&H18000000, &H8000000) 'START MEASUREMENT
        If (GUI_SyncWith_LCR() = False) Then  ' Start measurement
            Return 2
        End If
        Do
            If (waitCnt = 0) Then
                Return 3
            End If
            GetPrimaryValue = 0
            If (LCR_SyncWith_GUI = False) Then
                Return 2 'Connection lost
            End If  ' Get new value to read back
            System.Threading.Thread.Sleep(100)
            waitCnt -= 1
        Loop While (GetMeasurementParam(&H3800000) = 0) 'Wait for new value
        If (GetMeasurementParam(&H3800000) And &H1000000) Then
            Return 1 'Overload
        Else
            priVal = primaryValue
            Return 0
        End If
    End Function

    ''' <summary>
    ''' arg 0, 1 and 2 pick the R, L and C sort reference. Any other arg sends nothing and still
    ''' returns True with val unchanged.
    ''' </summary>
    Public Function GetSortValue(ByVal arg As Integer, ByRef val As Single) As Boolean
        GetSortValue = False
        Select Case arg
            Case 0
                If GetValue(GET_SORT_R, val, 2) = False Then Exit Function
            Case 1
                If GetValue(GET_SORT_L, val, 2) = False Then Exit Function
            Case 2
                If GetValue(GET_SORT_C, val, 2) = False Then Exit Function
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Uses the same arg mapping as GetSortValue; an arg outside 0 to 2 sends nothing and returns
    ''' True.
    ''' </summary>
    Public Function SetSortValue(ByVal arg As Integer, ByVal val As Single) As Boolean
        SetSortValue = False
        Select Case arg
            Case 0
                If SetValue(SET_SORT_R, val, 2) = False Then Exit Function
            Case 1
                If SetValue(SET_SORT_L, val, 2) = False Then Exit Function
            Case 2
                If SetValue(SET_SORT_C, val, 2) = False Then Exit Function
        End Select
        Return True
    End Function


    'Basic send frame to/from LCR
    Public Function TestMessage() As Boolean
        ' Sends SET_MSM_SETUP with whatever argument bytes are in txrxBuff. Any reply with a valid
        ' checksum passes, ACK or not.
        Dim testByte As Byte
        If (SendMessage(SET_MSM_SETUP, testByte) = 0) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds the frame in txrxBuff bytes 0 to 7: length 8, the command, the four argument bytes
    ''' already placed there, then the inverted and plain checksum. The checksum is &amp;HA5 XORed
    ''' with bytes 0 to 5: command 1 with a zero argument gives &amp;HA5 Xor &amp;H08 Xor &amp;H01 =
    ''' &amp;HAC, so bytes 6 and 7 are &amp;H53 and &amp;HAC. Returns 0 on a valid reply, 1 when a
    ''' port step fails or fewer than 16 bytes arrive, 2 on a bad checksum and 3 on an exception.
    ''' </summary>
    Public Function SendMessage(ByVal cmdToLCR As Byte, ByRef cmdFromLCR As Byte) As Byte
        Dim BytesWritten As Integer
        Dim BytesRead As Integer
        Dim checkSum As Byte = &HA5
        Dim i As Integer
        SendMessage = 1
        txrxBuff(0) = &H8

        txrxBuff(1) = cmdToLCR
        SendMessage = 1
        For i = 0 To 5
            checkSum = checkSum Xor txrxBuff(i)
        Next

        txrxBuff(6) = checkSum Xor &HFF
        txrxBuff(7) = checkSum

        Try
            ' Purging both directions first drops stale bytes, so a late reply to an earlier
            ' command is not read as this one's.
            FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
            If (FT_Status <> FT_OK) Then Exit Function
            FT_Status = FT_Write_Bytes(FT_Handle, txrxBuff(0), 8, BytesWritten)
            If (FT_Status <> FT_OK) Then Exit Function

            'Listening
            FT_SetTimeouts(FT_Handle, 500, &H0) ' Reading timer (no flag indicates timeout)
            ' The read waits up to 500 ms for 16 bytes. The second eight are the reply and are
            ' copied over bytes 0 to 7, where GetArgumentUInt32 and GetArgumentFloat read them.
            FT_Read_Bytes(FT_Handle, txrxBuff(0), 16, BytesRead)
            If (FT_Status <> FT_OK) Then Exit Function

            If (BytesRead >= 16) Then
                For i = 0 To 7
                    txrxBuff(i) = txrxBuff(i + 8)
                Next
            Else
                Exit Function
            End If

            checkSum = &HA5
            For i = 0 To 5
                checkSum = checkSum Xor txrxBuff(i)
            Next
            ' Only byte 7 is compared with the recomputed checksum; byte 6 of the reply is not
            ' checked.
            If checkSum <> txrxBuff(7) Then
                Return 2
            End If
            ' cmdFromLCR is written only on this success path, so after a failure it still holds
            ' the previous reply's command.
            cmdFromLCR = txrxBuff(1)
            Return 0
        Catch ex As Exception
            Return 3
        End Try
    End Function

    'Convert frame data to/from buffer
    Public Sub SetArgumentFloat(ByVal a As Single)
        ' Writes the four bytes, in the machine's byte order, into frame bytes 2 to 5; SendMessage
        ' fills bytes 0, 1, 6 and 7.
        buffer = BitConverter.GetBytes(a)
        For i = 0 To 3
            txrxBuff(i + 2) = buffer(i)
        Next
    End Sub

    Public Function GetArgumentFloat() As Single
        ' Reads bytes 2 to 5, which hold the reply argument after a successful SendMessage.
        Return BitConverter.ToSingle(txrxBuff, 2)
    End Function

    Public Sub SetArgumentUInt32(ByVal a As UInteger)
        buffer = BitConverter.GetBytes(a)
        For i = 0 To 3
            txrxBuff(i + 2) = buffer(i)
        Next
    End Sub

    ''' <summary>
    ''' Same byte positions as GetArgumentFloat, read as an unsigned 32-bit word.
    ''' </summary>
    Public Function GetArgumentUInt32() As UInteger
        Return BitConverter.ToUInt32(txrxBuff, 2)
    End Function

    ''' <summary>
    ''' Sets the display-mode field to 2 and pushes both words, with 500 ms waits before and after.
    ''' Returns 0 on success and 1 when the push fails; the False assigned to the Byte result
    ''' converts to 0.
    ''' </summary>
    Public Function UpdateDisplayLCR() As Byte
        Thread.Sleep(500)
        UpdateDisplayLCR = False
        SetMeasurementSetup(&H18000000, &H10000000) 'Display Request
        If Not GUI_SyncWith_LCR() Then
            Return 1
        End If
        Thread.Sleep(500)
        Return 0
    End Function
End Class
