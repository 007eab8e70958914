Public Class PanelTests

    Private Shared Function Reading(ByVal meter As LCR_INTERFACE) As String
        Dim freq As String = Nothing, cm As String = Nothing, unit As String = Nothing
        Dim r, l, c, z, rs, rp, d, q, theta, esr, dcr As Nullable(Of Single)
        Dim value As Single
        If Not meter.GetLogValues(0, freq, cm, r, l, c, z, rs, rp, d, q, theta, esr, dcr, value, unit) Then Return Nothing
        Return freq & " " & value & " " & unit
    End Function

    <Fact>
    Public Sub ConnectsShowsTheVersionsAndFollowsTheMeter()
        Dim meter As LCR_INTERFACE
        Using bench As New Bench("L 0.01 2.5")
            ' The meter keeps the settings an earlier run left; Autoset brings back its defaults,
            ' and a click on the form measures at once.
            bench.ConnectAndAutoset()
            bench.Raise(bench.Form, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 500, 500, 0))
            Assert.Equal("1kHz 1E+07 nH", Reading(bench.Meter))
            Assert.Equal("Hardware version:1.2", bench.Form.lbHardwareV.Text)
            Assert.Equal("Software version:2.05", bench.Form.lbSoftwareV.Text)

            bench.Place("R 4700")
            bench.Raise(bench.Form, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 500, 500, 0))
            Assert.Equal("1kHz 4700000 mΩ", Reading(bench.Meter))

            ' The meter is unplugged in the middle of a reading, as a real unplug can land.
            Dim unplug As New Threading.Thread(Sub()
                                                   Threading.Thread.Sleep(250)
                                                   File.Delete(bench.Probes)
                                               End Sub)
            unplug.Start()
            bench.Raise(bench.Form, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 500, 500, 0))
            unplug.Join()
            Assert.False(bench.Meter.isOpen)
            ' The values read before the unplug are not given as this reading.
            Assert.Equal(2, CInt(bench.Meter.GetMeasurementStatus()))
            bench.WaitFor(Function() bench.Field(Of String)("GUI_Message") IsNot Nothing)
            Assert.Equal("DEVICE DISCONNECTED", bench.Field(Of String)("GUI_Message"))

            bench.Place("C 100e-9 0.5")
            bench.WaitFor(Function() Reading(bench.Meter) IsNot Nothing)
            Assert.Equal("1kHz 100000 pF", Reading(bench.Meter))
            Assert.True(bench.Meter.isOpen)
            meter = bench.Meter
        End Using
        Assert.False(meter.isOpen)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowDisconnects()
        Dim meter As LCR_INTERFACE
        ' With a log folder that cannot be made, as a file stands in its path, the program works on.
        Dim log As Logging.FileLogTraceListener = Global.LCR_PC_IF.My.MyProject.Application.Log.DefaultFileLogWriter
        Dim location As Logging.LogFileLocation = log.Location
        log.Location = Logging.LogFileLocation.Custom
        log.CustomLocation = Path.Combine(Path.GetTempFileName(), "log")
        Try
            Using bench As New Bench("R 100")
                bench.WaitFor(Function() bench.Meter.isOpen AndAlso CInt(bench.Meter.GetMeasurementStatus()) = 0)
                meter = bench.Meter
            End Using
        Finally
            log.Location = location
        End Try
        Assert.False(meter.isOpen)
        Assert.False(meter.LCR_SyncWith_GUI())
    End Sub

End Class
