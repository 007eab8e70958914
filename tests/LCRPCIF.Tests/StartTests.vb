''' <summary>
''' Starts the bench with no meter attached and checks the idle window: its title, its four tabs in
''' order, a closed connection and a measurement status of 2.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub WithNoMeterThePanelWaitsForConnection()
        Using bench As New Bench(Nothing)
            bench.Ticks(2)
            Assert.Equal("LCR Data Logger", bench.Form.Text)
            Assert.Equal({"Logging", "Configuration", "System", "MultipleID"}, bench.Form.TabControlSettings.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
            Assert.False(bench.Meter.isOpen)
            ' Any status but 0, 1 and 4 draws DEVICE DISCONNECTED / WAITING FOR CONNECTION.
            Assert.Equal(2, CInt(bench.Meter.GetMeasurementStatus()))
        End Using
    End Sub

End Class
