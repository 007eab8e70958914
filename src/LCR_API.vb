''' <summary>
''' Field codes of the meter's measurement-setup and measurement-param words, as the form reads
''' them: the measurement-type field follows cbMeasurementType (LCRZ 0 .. Continuity 6), the
''' frequency field cbFreq, the test-voltage field cbVoltage and the circuit field cbCircuit.
''' </summary>
Public Enum LCR_PARAM_TYPE
    PT_Z = 0
    PT_ESR = 1
    PT_DCR = 2
    PT_DIODE = 3
    PT_SORTING = 4
    PT_RESISTOR = 4
    PT_RECORD = 5
    PT_CAPACITOR = 5
    PT_CONTINUITY = 6
End Enum

' The frequency field's codes in cbFreq's order: Auto measures at 1 kHz, as TEST_FREQU in
' LCR_INTERFACE reads them.
Public Enum LCR_TEST_FREQ
    TF_AUTO = 0
    TF_100HZ = 1
    TF_120HZ = 2
    TF_1KHZ = 3
    TF_10KHZ = 4
    TF_100KHZ = 5
End Enum

Public Enum LCR_CIRCUIT_TYPE
    CT_AUTO = 0
    CT_SERIES = 1
End Enum

Public Enum LCR_INFOPART_TYPE
    IT_REAL = 0
End Enum

Public Enum LCR_TEST_AMPLITUDE
    DP_TEST_VOLTAGE_1V_RMS = 0
    DP_TEST_VOLTAGE_500MV_RMS = 1
    DP_TEST_VOLTAGE_200MV_RMS = 2
End Enum

Public Class LCR_API

    ' Sort slots as LCR_INTERFACE.GetSortValue and SetSortValue take them.
    Public Enum LCR_Sort_Value_t
        SORT_VALUE_RS = 0
        SORT_VALUE_LS = 1
        SORT_VALUE_CS = 2
    End Enum

    ' The one-bit sound field of the system-info word.
    Public Enum LCR_Sound_Setting_t
        SOUND_PASS = 1
    End Enum

End Class
