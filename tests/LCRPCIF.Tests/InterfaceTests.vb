' LCR_INTERFACE on its own link to the meter stand-in: the rules the form's jobs rest on.
Public Class InterfaceTests
    Implements IDisposable

    Private ReadOnly probes As String = Path.Combine(Path.GetTempPath(), "lcr-link-probes.txt")
    Private ReadOnly meter As New LCR_INTERFACE()
    Private q As Nullable(Of Single)

    Public Sub New()
        File.WriteAllText(probes, "R 105")
        Environment.SetEnvironmentVariable("LCR_METER", probes)
        Assert.True(meter.ConnectToLCR())
        meter.MSMSetup_SetToDefault()
        Assert.True(meter.GUI_SyncWith_LCR())
    End Sub

    Private Function Verdict(ByVal measurementType As Integer, ByVal reference As Single, ByVal tolerance As Single, ByVal threshold As Single) As String
        Dim freq As String = Nothing, cm As String = Nothing, unit As String = Nothing, passed As String = Nothing
        Dim r, l, c, rs, rp, d, theta As Nullable(Of Single)
        Dim value As Single
        If Not meter.GetSortValues(measurementType, reference, "mΩ", tolerance, threshold, freq, cm, r, l, c, rs, rp, d, q, theta, value, unit, passed) Then Return Nothing
        Return passed
    End Function

    <Fact>
    Public Sub SortAndContinuityVerdictsHaveStrictBounds()
        Assert.True(meter.GetPrimaryAndSecondaryValue2())
        ' 105 Ω is 105000 mΩ: on the upper bound of 70 Ω ± 50 %, the lower bound of 210 Ω ± 50 %.
        Assert.Equal("FAIL", Verdict(4, 70000, 0.5F, 0))
        Assert.Equal("PASS", Verdict(4, 70001, 0.5F, 0))
        Assert.Equal("FAIL", Verdict(4, 210000, 0.5F, 0))
        Assert.Equal("FAIL", Verdict(6, 0, 0, 105000))
        Assert.Equal("PASS", Verdict(6, 0, 0, 105001))
        ' ESR gives no verdict; neither does a reading the meter could not take.
        Assert.Null(Verdict(1, 70001, 0.5F, 0))
        File.WriteAllText(probes, "OPEN")
        Assert.True(meter.GetPrimaryAndSecondaryValue2())
        Assert.Equal(1, CInt(meter.GetMeasurementStatus()))
        Assert.Null(Verdict(4, 70001, 0.5F, 0))
    End Sub

    <Fact>
    Public Sub SortValuesGiveTheQOfAnInductorAsTheLogDoes()
        File.WriteAllText(probes, "L 0.01 2.5")
        meter.MSMSetup_SetPrimaryType(2)
        meter.MSMSetup_SetSecondaryType(1)
        Assert.True(meter.GetPrimaryAndSecondaryValue2())
        Assert.Equal("PASS", Verdict(4, 10000000.0F, 0.01F, 0))
        ' Q = 2π·1 kHz·10 mH / 2.5 Ω
        Assert.Equal(25.13, CDbl(q), 2)
    End Sub

    <Fact>
    Public Sub SettingsAreClampedBeforeTheyAreSent()
        meter.MSMSetup_SetTestFrequency(7)
        meter.MSMSetup_SetTestVoltage(3)
        meter.SYSInfo_SetDisplayContrast(0)
        Assert.True(meter.GUI_SyncWith_LCR())
        Assert.True(meter.LCR_SyncWith_GUI())
        Dim contrast As UInteger
        meter.SYSInfo_GetDisplayContrast(contrast)
        Assert.Equal({5, 2, 2}, {meter.ReadSetupTestFrequency(), meter.ReadSetupTestVoltage(), CInt(contrast)})

        ' A change is still sent on the next timer event after a check that changes nothing.
        meter.MSMSetup_SetTestVoltage(1)
        meter.VerifyMeasurementSetup()
        Assert.True(meter.HandleTimerEvent())
        Assert.True(meter.LCR_SyncWith_GUI())
        Assert.Equal(1, meter.ReadSetupTestVoltage())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        meter.DisconnectFromLCR()
    End Sub

End Class
