''' <summary>
''' Drives the real window through Bench and checks the result from one of three places: a new link
''' to the meter, the form's hidden fields, or the meter object the form holds. Setup reads settings
''' only after the window has closed, so a passing check means the value reached the meter, not just
''' a combo box. The sorting, continuity and recording tests swap the component file mid-run with
''' Place. Readings come only on the measure timer, so every expectation is reached through WaitFor
''' or Ticks rather than checked at once.
''' </summary>
Public Class ConfigurationTests

    ' Type, primary, secondary, frequency, voltage, phase angle, continuity and circuit, as the
    ' meter holds them, read through a new link once the window is closed.
    Private Shared Function Setup(ByVal bench As Bench) As Integer()
        ' CloseAndReadMeter asserts that the new link connects and syncs before returning it, so a
        ' failed link fails the test here.
        Dim meter As LCR_INTERFACE = bench.CloseAndReadMeter()
        Dim continuity As UInteger
        ' Continuity comes back through a ByRef UInteger and is converted with CInt so it fits in
        ' the Integer array with the other values.
        meter.MSMSetup_GetContinuity(continuity)
        ' The Read calls come after the disconnect; the expected values show they return what the
        ' sync in CloseAndReadMeter fetched.
        meter.DisconnectFromLCR()
        Return {meter.ReadSetupMeasurementType(), meter.ReadSetupPrimaryType(), meter.ReadSetupSecondaryType(), meter.ReadSetupTestFrequency(),
                meter.ReadSetupTestVoltage(), meter.ReadSetupPhaseAngle(), CInt(continuity), meter.ReadSetupCircuitType()}
    End Function

    <Fact>
    Public Sub MeasurementSetupReachesTheMeterAndAutosetResetsIt()
        Using bench As New Bench("C 100e-9 0.5")
            bench.ConnectAndAutoset()
            bench.ShowTab(1)
            With bench.Form
                ' Each chosen index matches a code Setup later reads, so the indices map straight
                ' onto the meter's codes.
                .cbPrimary.SelectedIndex = 3
                .cbSecondary.SelectedIndex = 1
                .cbFreq.SelectedIndex = 4
                .cbVoltage.SelectedIndex = 2
                .cbPhaseAngle.SelectedIndex = 4
                .cbContinuityThreshold.SelectedIndex = 5
                .cbCircuit.SelectedIndex = 2
                .cbMeasurementType.SelectedIndex = 1
            End With
            ' Two measure-timer ticks give the form a tick after the changes in which to send the
            ' settings, before Setup closes it.
            bench.Ticks(2)
            ' The values follow Setup's order: type 1, primary 3, secondary 1, frequency 4,
            ' voltage 2, phase 4, continuity 5, circuit 2.
            Assert.Equal({1, 3, 1, 4, 2, 4, 5, 2}, Setup(bench))
        End Using
        ' A fresh window on a meter left with those settings must still reach the defaults through
        ' Autoset.
        Using bench As New Bench("C 100e-9 0.5")
            bench.ConnectAndAutoset()
            ' After Autoset only phase angle (2) and continuity (3) are nonzero.
            Assert.Equal({0, 0, 0, 0, 0, 2, 3, 0}, Setup(bench))
        End Using
    End Sub

    <Fact>
    Public Sub SortingSavesTheReferenceAndGivesPassAndFailRows()
        Using bench As New Bench("R 4700")
            bench.ConnectAndAutoset()
            bench.ShowTab(1)
            ' Choosing sorting (index 4) moves the primary selection to index 1 by itself.
            bench.Form.cbMeasurementType.SelectedIndex = 4
            Assert.Equal(1, bench.Form.cbPrimary.SelectedIndex)
            bench.Form.txbInputR.Text = ""
            bench.Click(bench.Form.btSaveInputR)
            ' Bench's dialog watcher records the message text and presses OK.
            Assert.Equal("Please input valid number", bench.Messages.Last())

            bench.Form.txbInputR.Text = "4.7"
            bench.Form.cbRUnit.SelectedIndex = 2
            bench.Click(bench.Form.btSaveInputR)
            Assert.Equal("4.7000 kΩ", bench.Form.lbCurrentValue.Text)
            Dim saved As Single
            ' The stored reference is in mΩ: 4.7 with kΩ (unit index 2) gives 4,700,000, while the
            ' label shows 4.7000 kΩ.
            Assert.True(bench.Meter.GetSortValue(0, saved))
            Assert.Equal(4700000.0F, saved)

            ' Tolerance index 1 appears in the row as "1.0000 % ", and a 4700 Ω reading against a
            ' 4700 Ω reference passes.
            bench.Form.cbTolerance.SelectedIndex = 1
            bench.ShowTab(0)
            bench.Click(bench.Form.btStartLogging)
            Dim sort As DataTable = bench.Field(Of DataTable)("m_sort_dataTable")
            bench.WaitFor(Function() sort.Rows.Count >= 1)
            Assert.Equal("PASS", sort.Rows(0)("Pass/Fail"))
            Assert.Equal("4.7000 kΩ", sort.Rows(0)("Reference Value"))
            Assert.Equal("1.0000 % ", sort.Rows(0)("Tolerance"))
            Assert.Equal("PASS", bench.Field(Of String)("m_passed"))

            ' 5000 Ω is about 6.4 % above 4700 Ω, well outside 1 %. Earlier PASS rows remain, so
            ' the wait looks for any FAIL row, and the last row's R is in Ω.
            bench.Place("R 5000")
            bench.WaitFor(Function() sort.Rows.Cast(Of DataRow)().Any(Function(r) r("Pass/Fail").Equals("FAIL")))
            Assert.Equal(5000.0F, sort.Rows(sort.Rows.Count - 1)("R(Ω)"))
        End Using
    End Sub

    <Fact>
    Public Sub ContinuityPassesBelowTheThresholdOnly()
        Using bench As New Bench("SHORT")
            bench.ConnectAndAutoset()
            bench.ShowTab(1)
            ' Index 6 is continuity.
            bench.Form.cbMeasurementType.SelectedIndex = 6
            bench.Form.cbContinuityThreshold.SelectedIndex = 2
            bench.WaitFor(Function() bench.Field(Of String)("m_passed") = "PASS")
            ' 1 Ω fails and 0.9 Ω passes. The strict bound in the interface tests then puts the
            ' threshold for index 2 above 0.9 Ω and at or below 1 Ω.
            bench.Place("R 1")
            bench.WaitFor(Function() bench.Field(Of String)("m_passed") = "FAIL")
            bench.Place("R 0.9")
            bench.WaitFor(Function() bench.Field(Of String)("m_passed") = "PASS")
        End Using
    End Sub

    <Fact>
    Public Sub RecordingKeepsAverageMinMaxAndCount()
        Using bench As New Bench("R 4700")
            bench.ConnectAndAutoset()
            bench.ShowTab(1)
            ' Index 5 is recording.
            bench.Form.cbMeasurementType.SelectedIndex = 5
            bench.Click(bench.Form.btStartStopRecording)
            Assert.Equal("Stop Recording", bench.Form.btStartStopRecording.Text)
            bench.WaitFor(Function() bench.Field(Of Integer)("GUI_Rec_Count") >= 2)
            bench.Place("R 5000")
            bench.WaitFor(Function() bench.Field(Of Single)("GUI_Rec_Max") = 5000000.0F)
            ' The WinForms timer ticks only while messages are pumped, so count and sum are read
            ' from the same tick. GUI_Rec_Aver holds a running sum, hence the division.
            Dim count As Integer = bench.Field(Of Integer)("GUI_Rec_Count")
            Dim average As Single = bench.Field(Of Single)("GUI_Rec_Aver") / count
            ' Min stays at the first reading, 4.7 MΩ… in mΩ, 4,700,000. Max waits for 5,000,000
            ' after the swap, so the average must fall between them.
            Assert.Equal(4700000.0F, bench.Field(Of Single)("GUI_Rec_Min"))
            Assert.InRange(average, 4700000.0F, 5000000.0F)
            bench.Click(bench.Form.btStartStopRecording)
            Assert.Equal("Start Recording", bench.Form.btStartStopRecording.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DiodeShowsVdOrShortOrOpen()
        Using bench As New Bench("DIODE 650")
            bench.ConnectAndAutoset()
            bench.ShowTab(1)
            ' Index 3 is diode mode.
            bench.Form.cbMeasurementType.SelectedIndex = 3
            bench.WaitFor(Function() CInt(bench.Meter.GetMeasurementStatus()) = 4)
            ' "DIODE 650" gives 650 as the primary value. The secondary code is 1 for the diode, 0
            ' after SHORT and 3 after OPEN.
            Assert.Equal(650.0F, bench.Meter.ReadPrimaryValue())
            Assert.Equal(1, bench.Meter.ReadSecondaryValue())
            bench.Place("SHORT")
            bench.WaitFor(Function() bench.Meter.ReadSecondaryValue() = 0)
            bench.Place("OPEN")
            bench.WaitFor(Function() bench.Meter.ReadSecondaryValue() = 3)
            ' Even with OPEN, the status stays at 4.
            Assert.Equal(4, CInt(bench.Meter.GetMeasurementStatus()))
        End Using
    End Sub

End Class
