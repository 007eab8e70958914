' Stand-in for the FTDI D2XX driver and the LCR meter behind it. Neither the driver nor the meter
' is on these machines, so this module plays both: one USB link to a meter whose probes hold the
' component described in the text file named by the environment variable LCR_METER. The link is
' there only while that file exists; an open handle that has seen it away keeps failing until it
' is closed, as a D2XX handle does once its device is gone. The file is read again at each
' measurement:
'   R 4700          a resistor, in ohms
'   L 0.01 2.5      an inductor, in henries, with its series resistance in ohms
'   C 100e-9 0.5    a capacitor, in farads, with its series resistance in ohms
'   DIODE 650       a diode, its forward voltage in millivolts
'   OPEN, SHORT     nothing between the probes, or the probes shorted
' Frames are 8 bytes each way, as LCR_INTERFACE.SendMessage builds and checks them.
Imports System.Globalization
Imports System.Runtime.CompilerServices

Public Module FTD2XX

    Public Const FT_OK As Integer = 0
    Public Const FT_LIST_NUMBER_ONLY As Integer = 1
    Public Const FT_LIST_BY_INDEX As Integer = 2
    Public Const FT_OPEN_BY_DESCRIPTION As Integer = 4
    Public Const FT_PURGE_RX As Integer = 1
    Public Const FT_PURGE_TX As Integer = 2
    Public Const FT_BITS_8 As Byte = 8
    Public Const FT_STOP_BITS_1 As Byte = 0
    Public Const FT_PARITY_NONE As Byte = 0
    Public Const FT_FLOW_NONE As Integer = 0

    Public FT_Status As Integer
    Public FT_Handle As Integer
    Public FT_Description As String

    Private Const DEVICE_NOT_FOUND As Integer = 2
    Private Const IO_ERROR As Integer = 4
    Private Const DESCRIPTION As String = "LCR Link1"

    Private Const LCR_ACK As Byte = 32
    Private Const LCR_ERR As Byte = 33
    Private Const STATUS_DONE As UInteger = &H800000UI
    Private Const STATUS_OVERLOAD As UInteger = &H1000000UI
    Private Const DISPLAY_FIELD As UInteger = &H18000000UI
    Private Const START_MEASUREMENT As UInteger = &H8000000UI
    ' Hardware, software and battery fields of the system word belong to the meter.
    Private Const SYSTEM_SETTINGS As UInteger = &H1FFUI

    Private ReadOnly TestFrequencies() As Double = {1000, 100, 120, 1000, 10000, 100000}

    Private openHandle As Integer
    Private lastHandle As Integer
    Private lost As Boolean
    Private pending As Byte() = {}

    ' The meter's words and values; its system word: contrast 4, sound on, timeout 1, hardware 1.2,
    ' software 2.05, battery 12 of 15
    Private setupWord As UInteger = &H1B48000UI
    Private paramWord As UInteger
    Private systemWord As UInteger = (4UI << 1) Or (1UI << 5) Or (1UI << 6) Or (1UI << 9) Or (2UI << 11) Or (2UI << 14) Or (5UI << 17) Or (12UI << 22)
    Private calibrationWord As UInteger
    Private primaryValue As Single
    Private secondaryValue As Single
    Private ReadOnly sortValues(2) As Single

    Private Function Present() As Boolean
        Dim path As String = Environment.GetEnvironmentVariable("LCR_METER")
        Return Not String.IsNullOrEmpty(path) AndAlso File.Exists(path)
    End Function

    Private Function Status(ByVal handle As Integer) As Integer
        If handle = 0 OrElse handle <> openHandle Then Return DEVICE_NOT_FOUND
        If Not Present() Then lost = True
        If lost Then Return IO_ERROR
        Return FT_OK
    End Function

    Public Function FT_GetNumberOfDevices(ByRef count As Integer, ByVal buffer As String, ByVal flags As Integer) As Integer
        count = If(Present(), 1, 0)
        Return FT_OK
    End Function

    Public Function FT_GetDeviceString(ByVal index As Integer, ByRef buffer As String, ByVal flags As Integer) As Integer
        If index <> 0 OrElse Not Present() Then Return DEVICE_NOT_FOUND
        buffer = DESCRIPTION & vbNullChar
        Return FT_OK
    End Function

    Public Function FT_OpenByDescription(ByVal text As String, ByVal flags As Integer, ByRef handle As Integer) As Integer
        If text <> DESCRIPTION OrElse Not Present() Then Return DEVICE_NOT_FOUND
        lastHandle += 1
        openHandle = lastHandle
        handle = openHandle
        lost = False
        pending = New Byte() {}
        Return FT_OK
    End Function

    Public Function FT_Close(ByVal handle As Integer) As Integer
        If handle = 0 OrElse handle <> openHandle Then Return DEVICE_NOT_FOUND
        openHandle = 0
        Return FT_OK
    End Function

    Public Function FT_ResetDevice(ByVal handle As Integer) As Integer
        Return Status(handle)
    End Function

    Public Function FT_Purge(ByVal handle As Integer, ByVal mask As Integer) As Integer
        Dim result As Integer = Status(handle)
        If result = FT_OK Then pending = New Byte() {}
        Return result
    End Function

    Public Function FT_SetBaudRate(ByVal handle As Integer, ByVal baudRate As Integer) As Integer
        Return Status(handle)
    End Function

    Public Function FT_SetDataCharacteristics(ByVal handle As Integer, ByVal wordLength As Byte, ByVal stopBits As Byte, ByVal parity As Byte) As Integer
        Return Status(handle)
    End Function

    Public Function FT_SetFlowControl(ByVal handle As Integer, ByVal flowControl As Integer, ByVal xon As Byte, ByVal xoff As Byte) As Integer
        Return Status(handle)
    End Function

    Public Function FT_SetRts(ByVal handle As Integer) As Integer
        Return Status(handle)
    End Function

    Public Function FT_SetDtr(ByVal handle As Integer) As Integer
        Return Status(handle)
    End Function

    Public Function FT_SetTimeouts(ByVal handle As Integer, ByVal readTimeout As Integer, ByVal writeTimeout As Integer) As Integer
        Return Status(handle)
    End Function

    ''' <summary>
    ''' Takes the frame that starts at buffer (an array element passed by reference) and queues
    ''' the echo of it followed by the meter's reply.
    ''' </summary>
    Public Function FT_Write_Bytes(ByVal handle As Integer, ByRef buffer As Byte, ByVal count As Integer, ByRef written As Integer) As Integer
        written = 0
        Dim result As Integer = Status(handle)
        If result <> FT_OK Then Return result
        Dim frame(count - 1) As Byte
        For i As Integer = 0 To count - 1
            frame(i) = Unsafe.Add(buffer, i)
        Next
        pending = frame.Concat(Reply(frame)).ToArray()
        written = count
        Return FT_OK
    End Function

    Public Function FT_Read_Bytes(ByVal handle As Integer, ByRef buffer As Byte, ByVal count As Integer, ByRef read As Integer) As Integer
        read = 0
        Dim result As Integer = Status(handle)
        If result <> FT_OK Then Return result
        read = Math.Min(count, pending.Length)
        For i As Integer = 0 To read - 1
            Unsafe.Add(buffer, i) = pending(i)
        Next
        pending = New Byte() {}
        Return FT_OK
    End Function

    Private Function Reply(ByVal frame As Byte()) As Byte()
        Dim command As Byte = frame(1)
        Dim argument As UInteger = BitConverter.ToUInt32(frame, 2)
        Dim answer As Byte = LCR_ACK
        Select Case command
            Case 1 ' GET_MSM_SETUP
                argument = setupWord
            Case 2 ' SET_MSM_SETUP: the display field carries one-off requests
                setupWord = argument And Not DISPLAY_FIELD
                If (argument And DISPLAY_FIELD) = START_MEASUREMENT Then Measure()
            Case 3 ' GET_MSM_PARAM
                argument = paramWord
            Case 4 ' GET_PRI_VALUE
                argument = Bits(primaryValue)
            Case 5 ' GET_SEC_VALUE
                argument = Bits(secondaryValue)
            Case 6, 8, 10 ' GET_SORT_R, GET_SORT_L, GET_SORT_C
                argument = Bits(sortValues((command - 6) \ 2))
            Case 7, 9, 11 ' SET_SORT_R, SET_SORT_L, SET_SORT_C
                sortValues((command - 7) \ 2) = BitConverter.ToSingle(frame, 2)
            Case 12 ' GET_SYS_INFO
                argument = systemWord
            Case 13 ' SET_SYS_INFO
                systemWord = (argument And SYSTEM_SETTINGS) Or (systemWord And Not SYSTEM_SETTINGS)
                argument = systemWord
            Case 15 ' GET_CALI
                argument = calibrationWord
            Case 16 ' SET_CALI: open calibration step 2 passes to 3, short calibration step 7 to 8
                calibrationWord = argument
                Dim probes As String = Component()(0)
                If (argument And 15UI) = 2 AndAlso probes = "OPEN" Then calibrationWord = (argument And Not 15UI) Or 3UI
                If (argument And 15UI) = 7 AndAlso probes = "SHORT" Then calibrationWord = (argument And Not 15UI) Or 8UI
                argument = calibrationWord
            Case Else
                answer = LCR_ERR
        End Select

        Dim bytes(7) As Byte
        bytes(0) = &H8
        bytes(1) = answer
        BitConverter.GetBytes(argument).CopyTo(bytes, 2)
        Dim checkSum As Byte = &HA5
        For i As Integer = 0 To 5
            checkSum = checkSum Xor bytes(i)
        Next
        bytes(6) = checkSum Xor &HFF
        bytes(7) = checkSum
        Return bytes
    End Function

    Private Function Bits(ByVal value As Single) As UInteger
        Return BitConverter.ToUInt32(BitConverter.GetBytes(value), 0)
    End Function

    ' The component file's words, the first in capitals; OPEN when the file is empty.
    Private Function Component() As String()
        Dim words As String() = File.ReadAllText(Environment.GetEnvironmentVariable("LCR_METER")).Split(
            New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        If words.Length = 0 Then Return {"OPEN"}
        words(0) = words(0).ToUpperInvariant()
        Return words
    End Function

    ''' <summary>
    ''' Measures the component with the setup word's type, primary, circuit, secondary and
    ''' frequency fields, and sets the param word and the values as LCR_INTERFACE reads them:
    ''' R and Z in mΩ, L in nH, C in pF; as the secondary, θ in degrees for R and Z, and Rs/Rp in mΩ
    ''' or D (1/Q for L) for L and C.
    ''' </summary>
    Private Sub Measure()
        Dim mode As UInteger = setupWord And 7UI
        Dim primaryType As UInteger = (setupWord >> 3) And 7UI
        Dim circuit As UInteger = (setupWord >> 6) And 3UI
        Dim secondaryType As UInteger = (setupWord >> 8) And 1UI
        Dim frequency As UInteger = Math.Min((setupWord >> 9) And 7UI, 5UI)
        Dim words As String() = Component()
        Dim kind As String = words(0)
        Dim value As Double = If(words.Length > 1, Double.Parse(words(1), CultureInfo.InvariantCulture), 0)

        If mode = 3 Then ' Diode: Vd in mV; 0 short, 1 diode, 3 open
            primaryValue = If(kind = "DIODE", CSng(value), 0)
            secondaryValue = If(kind = "DIODE", 1, If(kind = "SHORT", 0, 3))
            paramWord = STATUS_DONE Or mode
            Return
        End If

        ' The component as a series resistance and reactance, in ohms
        Dim omega As Double = 2 * Math.PI * TestFrequencies(CInt(frequency))
        Dim r As Double = If(words.Length > 2, Double.Parse(words(2), CultureInfo.InvariantCulture), 0)
        Dim x As Double = 0
        Dim measurable As Boolean = True
        Select Case kind
            Case "R"
                r = value
            Case "L"
                x = omega * value
            Case "C"
                x = -1 / (omega * value)
            Case "SHORT"
                r = 0
            Case Else
                measurable = False
        End Select

        ' ESR is the series resistance; DCR and continuity measure with direct current.
        If mode = 1 OrElse mode = 2 OrElse mode = 6 Then
            If mode <> 1 AndAlso kind = "C" Then measurable = False
            x = 0
            primaryType = 1
            circuit = 1
        ElseIf primaryType = 0 Then
            primaryType = If(kind = "L", 2UI, If(kind = "C", 3UI, 1UI))
        End If

        Dim z2 As Double = r * r + x * x
        If circuit = 0 Then circuit = If(z2 < 100000000.0, 1UI, 2UI) ' Auto: series below 10 kΩ
        Dim resistance As Double = If(circuit = 1, r, z2 / r)
        Dim reactance As Double = If(circuit = 1, x, z2 / x)
        Dim primary, secondary As Double
        Select Case primaryType
            Case 1
                primary = resistance * 1000.0
            Case 2
                primary = reactance / omega * 1000000000.0
            Case 3
                primary = -1 / (omega * reactance) * 1000000000000.0
            Case Else
                primary = Math.Sqrt(z2) * 1000.0
        End Select
        If primaryType = 1 OrElse primaryType = 4 Then
            secondary = Math.Atan2(x, r) * 180.0 / Math.PI
        ElseIf secondaryType = 0 Then
            secondary = resistance * 1000.0
        Else
            secondary = r / Math.Abs(x)
        End If

        Dim fields As UInteger = (primaryType << 3) Or (circuit << 6) Or (secondaryType << 8) Or (frequency << 9) Or mode
        If measurable AndAlso Not (Double.IsInfinity(primary) OrElse Double.IsNaN(primary) OrElse Double.IsInfinity(secondary) OrElse Double.IsNaN(secondary)) Then
            primaryValue = CSng(primary)
            secondaryValue = CSng(secondary)
            paramWord = STATUS_DONE Or fields
        Else
            paramWord = STATUS_OVERLOAD Or fields
        End If
    End Sub

End Module
