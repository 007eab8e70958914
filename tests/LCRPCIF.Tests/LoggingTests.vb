''' <summary>
''' Starts and stops logging from the window and reads the rows the form adds to its hidden log
''' table. Each test moves through Start, Stop ("Finish Logging"), Clear, logging mode, hold and tab
''' clicks, using Place and Ticks to change the reading between runs. Counts are checked after
''' waits, since rows are added only on measure-timer ticks.
''' </summary>
Public Class LoggingTests

    Private Shared Function LogTable(ByVal bench As Bench) As DataTable
        ' The field is fetched through reflection on every call.
        Return bench.Field(Of DataTable)("m_log_dataTable")
    End Function

    <Fact>
    Public Sub LogsAResistorRowAndAnInductorRowWithItsQ()
        Using bench As New Bench("R 4700")
            bench.ConnectAndAutoset()
            bench.Form.txbCompDesignator.Text = "R1"
            bench.Click(bench.Form.btStartLogging)
            Assert.Equal("Stop Logging", bench.Form.btStartLogging.Text)
            bench.WaitFor(Function() LogTable(bench).Rows.Count >= 1)
            Dim row As DataRow = LogTable(bench).Rows(0)
            Assert.Equal("R1", row("Designator"))
            Assert.Equal("1kHz", row("Freq"))
            Assert.Equal(4700.0F, row("R(Ω)"))
            ' A pure resistor logs θ as 0 and leaves the L column as DBNull.
            Assert.Equal(0.0F, row("θ(deg)"))
            Assert.Equal(DBNull.Value, row("L(uH)"))

            bench.Click(bench.Form.btStartLogging)
            Assert.Equal("Finish Logging", bench.Form.btStartLogging.Text)
            bench.Click(bench.Form.btClear)
            ' Clear empties the table and returns the button to "Start Logging".
            Assert.Equal(0, LogTable(bench).Rows.Count)
            Assert.Equal("Start Logging", bench.Form.btStartLogging.Text)

            bench.Form.cbSecondary.SelectedIndex = 1 ' D/Q/θ
            bench.Place("L 0.01 2.5")
            bench.Form.txbCompDesignator.Text = "L1"
            ' Waiting two ticks first lets an inductor reading arrive, so the first logged row is
            ' the inductor and not a stale resistor reading.
            bench.Ticks(2)
            bench.Click(bench.Form.btStartLogging)
            bench.WaitFor(Function() LogTable(bench).Rows.Count >= 1)
            row = LogTable(bench).Rows(0)
            Assert.Equal("L1", row("Designator"))
            Assert.Equal("SERIES", row("Circuit Mode"))
            ' 0.01 H is 10,000 uH.
            Assert.Equal(10000.0, CDbl(row("L(uH)")), 1)
            ' Q = 2π·1 kHz·10 mH / 2.5 Ω
            Assert.Equal(25.13, CDbl(row("Q")), 2)
            ' With Q chosen, D is left empty.
            Assert.Equal(DBNull.Value, row("D"))
        End Using
    End Sub

    <Fact>
    Public Sub LoggingModesDecideWhenRowsAreAdded()
        Using bench As New Bench("R 4700")
            bench.ConnectAndAutoset()
            Dim rows As DataRowCollection = LogTable(bench).Rows
            ' In mode 1 with a count of 2, logging adds exactly two rows and then finishes by
            ' itself.
            bench.Form.cbLoggingMode.SelectedIndex = 1
            Assert.True(bench.Form.nudLoggingCount.Enabled)
            bench.Form.nudLoggingCount.Value = 2
            bench.Click(bench.Form.btStartLogging)
            bench.WaitFor(Function() bench.Form.btStartLogging.Text = "Finish Logging")
            Assert.Equal(2, rows.Count)

            bench.Click(bench.Form.btClear)
            bench.Form.cbLoggingMode.SelectedIndex = 2
            bench.Click(bench.Form.btStartLogging)
            bench.Ticks(3)
            ' Mode 2 adds no rows on timer ticks.
            Assert.Equal(0, rows.Count)
            ' The R key raised on the form adds one row, with Mode set to "Auto".
            bench.Raise(bench.Form, "OnKeyDown", New KeyEventArgs(Keys.R))
            Assert.Equal("Auto", rows.Cast(Of DataRow)().Single()("Mode"))
            bench.Click(bench.Form.btStartLogging)

            bench.Click(bench.Form.btClear)
            bench.Click(bench.Form.btAutoSetLogging)
            ' Logging Autoset returns the mode to 0.
            Assert.Equal(0, bench.Form.cbLoggingMode.SelectedIndex)
            ' Frequency index 3 is chosen here and checked again after the tab click.
            bench.Form.cbFreq.SelectedIndex = 3
            bench.Click(bench.Form.btStartLogging)
            bench.WaitFor(Function() rows.Count >= 1)
            bench.Click(bench.Form.btHold)
            Assert.Equal("Resume", bench.Form.btHold.Text)
            Dim held As Integer = rows.Count
            bench.Ticks(3)
            ' While held, ticks add no rows. Resume lets rows grow again.
            Assert.Equal(held, rows.Count)
            bench.Click(bench.Form.btHold)
            bench.WaitFor(Function() rows.Count > held)

            ' A click on the MultipleID tab, disabled while logging, leaves the run and its 1 kHz going.
            bench.ShowTab(3)
            ' After the click on the disabled tab, rows keep growing and the frequency is
            ' unchanged.
            Dim shown As Integer = rows.Count
            bench.WaitFor(Function() rows.Count > shown)
            Assert.Equal(3, bench.Form.cbFreq.SelectedIndex)
        End Using
    End Sub

End Class
