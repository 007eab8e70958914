''' <summary>
''' Drives the System tab and the calibration buttons and checks what reaches the meter. Settings
''' gathers the six values the meter last sent, in a fixed order that the expected arrays follow.
''' Ticks let an update go out and a reading bring the values back before each check.
''' </summary>
Public Class SystemTests

    ' Display mode, contrast, sound, timeout, speed and display off, as the meter last sent them.
    Private Shared Function Settings(ByVal meter As LCR_INTERFACE) As Integer()
        Dim display, contrast, sound, timeout, onOff As UInteger
        meter.SYSInfo_GetDisplayMode(display)
        meter.SYSInfo_GetDisplayContrast(contrast)
        meter.SYSInfo_GetSound(sound)
        meter.SYSInfo_GetTimeout(timeout)
        meter.MSMSetup_GetDisplayOnOff(onOff)
        Return {CInt(display), CInt(contrast), CInt(sound), CInt(timeout), meter.ReadSetupTestSpeed(), CInt(onOff)}
    End Function

    <Fact>
    Public Sub SystemSettingsReachTheMeterAndSystemAutosetResetsThem()
        Using bench As New Bench("R 100")
            bench.ConnectAndAutoset()
            bench.ShowTab(2)
            With bench.Form
                .cbDisplayMode.SelectedIndex = 1
                .cbContrast.SelectedIndex = 6
                .cbSound.SelectedIndex = 1
                ' Sound goes to 1 and then 0, and only the final 0 is expected back.
                .cbSound.SelectedIndex = 0
                .cbTimeout.SelectedIndex = 3
                .cbSpeed.SelectedIndex = 2
            End With
            ' An update, then a reading that reads the words back from the meter.
            bench.Ticks(2)
            ' Contrast index 6 reads back as 8 and speed index 2 as 3, so the read values are not
            ' the combo indices.
            Assert.Equal({1, 8, 0, 3, 3, 0}, Settings(bench.Meter))
            bench.Click(bench.Form.btSystemAutoset)
            bench.Ticks(2)
            ' System Autoset resets every setting, with the display left on.
            Assert.Equal({0, 4, 1, 1, 2, 0}, Settings(bench.Meter))

            bench.Click(bench.Form.btDisplayOnOff)
            Assert.Equal("Turn Display On", bench.Form.btDisplayOnOff.Text)
            ' The display-off word is checked on the meter returned after the form closes. That
            ' meter is then disconnected here, since the bench no longer owns it.
            Dim meter As LCR_INTERFACE = bench.CloseAndReadMeter()
            Assert.Equal(1, Settings(meter)(5))
            meter.DisconnectFromLCR()
        End Using
    End Sub

    <Fact>
    Public Sub SelfCalibrationPassesOnlyWithTheProbesOpenOrShortAsAsked()
        Using bench As New Bench("OPEN")
            bench.ConnectAndAutoset()
            ' Open calibration asks for open probes and passes while they are open; short
            ' calibration fails until a short is placed, after which open calibration fails.
            bench.Click(bench.Form.btOpenCalibration)
            Assert.Equal("Open LCR-Pro1 probes and press OK", bench.Messages.Last())
            Assert.Equal("Open calibration - PASS", bench.Field(Of String)("GUI_Message"))
            bench.Click(bench.Form.btShortCalibration)
            Assert.Equal("Short calibration - FAIL", bench.Field(Of String)("GUI_Message"))
            bench.Place("SHORT")
            bench.Click(bench.Form.btShortCalibration)
            Assert.Equal("Short calibration - PASS", bench.Field(Of String)("GUI_Message"))
            bench.Click(bench.Form.btOpenCalibration)
            Assert.Equal("Open calibration - FAIL", bench.Field(Of String)("GUI_Message"))
        End Using
    End Sub

End Class
