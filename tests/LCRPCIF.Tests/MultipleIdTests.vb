''' <summary>
''' Exercises the form's multiple-component profile through a Bench that clicks its controls,
''' answers its message boxes and places parts on the probes. Each test first builds the same
''' two-row profile with CreateProfile. That profile's Answer hook places the matching part whenever
''' the program asks for a component. The tests then read the form's private profile table through
''' Profile and check editing, deleting, saving and reopening, testing all or one component,
''' stopping, clearing, exporting and leaving the tab.
''' </summary>
Public Class MultipleIdTests

    Private Shared Function Profile(ByVal bench As Bench) As DataTable
        ' Reading the private field by name shows the rows as the form itself holds them,
        ' reference and result columns alike.
        Return bench.Field(Of DataTable)("m_mid_dataTable")
    End Function

    ' Types a component into the selected row: primary 0 R, 1 L, 2 C, then designator, value, unit.
    Private Shared Sub Enter(ByVal bench As Bench, ByVal primary As Integer, ByVal designator As String, ByVal value As String, ByVal unit As Integer)
        With bench.Form
            .cbMIPrimary.SelectedIndex = primary
            .txbMIComponent.Text = designator
            ' Both array literals are indexed by primary, so the input box and unit list always
            ' belong to the same kind of part, and a primary outside 0 to 2 throws
            ' IndexOutOfRangeException.
            Dim input As TextBox = {.txbMIInputR, .txbMIInputL, .txbMIInputC}(primary)
            Dim units As ComboBox = {.cbMIRUnit, .cbMILUnit, .cbMICUnit}(primary)
            input.Text = value
            ' The unit index scales the typed value: in CreateProfile, index 2 turns R "4.7" into
            ' 4700 Ω and L "10" into 10000 µH, as the assertions in
            ' CreatesEditsAndDeletesComponents show.
            units.SelectedIndex = unit
        End With
    End Sub

    ' R1 4.7 kΩ and L1 10 mH; the probes hold the part that the program asks for, L1 at 12 mH.
    Private Shared Sub CreateProfile(ByVal bench As Bench)
        ' The profile is built on a connected meter that has just been brought back to its
        ' defaults.
        bench.ConnectAndAutoset()
        ' A new profile holds one empty row, which the first Enter fills; btAddComponent adds the
        ' second row for L1.
        bench.Click(bench.Form.btNewProfile)
        Enter(bench, 0, "R1", "4.7", 2)
        bench.Click(bench.Form.btAddComponent)
        Enter(bench, 1, "L1", "10", 2)
        ' When the program asks for a component, the hook places its part, so R1 reads 4700 Ω
        ' against a 4700 Ω reference and L1 reads 12 mH against 10 mH. Any other message gets
        ' Nothing.
        bench.Answer = Function(message)
                           If message = "Test Component: R1" Then bench.Place("R 4700")
                           If message = "Test Component: L1" Then bench.Place("L 0.012 3")
                           Return Nothing
                       End Function
    End Sub

    <Fact>
    Public Sub CreatesEditsAndDeletesComponents()
        ' The probes start empty; parts appear only when the Answer hook places them.
        Using bench As New Bench("OPEN")
            CreateProfile(bench)
            Dim rows As DataRowCollection = Profile(bench).Rows
            Assert.Equal(2, rows.Count)
            ' A component entered this way gets the Auto reference frequency.
            Assert.Equal({"R1", "R", "Auto"}, {rows(0)("Design."), rows(0)("Ref.Mode"), rows(0)("Ref.Freq")})
            Assert.Equal(4700.0F, rows(0)("Ref.R(Ω)"))
            Assert.Equal({"L1", "L"}, {rows(1)("Design."), rows(1)("Ref.Mode")})
            Assert.Equal(10000.0F, rows(1)("Ref.L(uH)"))

            ' Stepping back selects R1 and loads its stored entry into the inputs, unit index
            ' included, so the row keeps what was typed.
            bench.Click(bench.Form.btMIPrevComp)
            Assert.Equal("R1", bench.Form.txbMIComponent.Text)
            Assert.Equal("4.7", bench.Form.txbMIInputR.Text)
            Assert.Equal(2, bench.Form.cbMIRUnit.SelectedIndex)
            ' Deleting the selected R1 leaves L1 as the only row, and the selection moves to it.
            bench.Click(bench.Form.btDeleteItem)
            Assert.Equal("L1", Profile(bench).Rows.Cast(Of DataRow)().Single()("Design."))
            Assert.Equal("L1", bench.Form.txbMIComponent.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SavesAndOpensAProfile()
        Using bench As New Bench("OPEN")
            CreateProfile(bench)
            ' FileName is the path the file dialog hands back; a fresh GUID name keeps runs from
            ' reusing an old file.
            bench.FileName = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".prf")
            bench.Click(bench.Form.btSaveProfile)
            ' A new profile drops the two saved rows and leaves one blank row.
            bench.Click(bench.Form.btNewProfile)
            Assert.Equal(1, Profile(bench).Rows.Count)
            ' Importing reads the file back in the saved order and selects the first row, R1.
            bench.Click(bench.Form.ButtonImportMIConfigs)
            Assert.Equal({"R1", "L1"}, Profile(bench).Rows.Cast(Of DataRow)().Select(Function(r) r("Design.")))
            Assert.Equal(10000.0F, Profile(bench).Rows(1)("Ref.L(uH)"))
            Assert.Equal("R1", bench.Form.txbMIComponent.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TestsEveryComponentOfTheProfile()
        Using bench As New Bench("OPEN")
            CreateProfile(bench)
            bench.Click(bench.Form.btTestAllComps)
            Dim rows As DataRowCollection = Profile(bench).Rows
            Assert.Equal({"PASS", "FAIL"}, {rows(0)("Pass/Fail"), rows(1)("Pass/Fail")})
            ' Diff is (measured − reference) / reference: R1 gives (4700 − 4700) / 4700 = 0%, and
            ' L1 gives (12000 − 10000) / 10000 = 20%, which fails.
            Assert.Equal({"0.0000%", "20.0000%"}, {rows(0)("Diff(%)"), rows(1)("Diff(%)")})
            Assert.Equal(4700.0F, rows(0)("R(Ω)"))
            ' The inductance is compared as a Double to one decimal place rather than exactly.
            Assert.Equal(12000.0, CDbl(rows(1)("L(uH)")), 1)
            Assert.StartsWith("To save test results press EXPORT", bench.Messages.Last())

            ' A component without a reference ends the run with a message.
            bench.Click(bench.Form.btClearTestResults)
            ' Taking out R1's reference makes the whole run stop with an exception message instead
            ' of writing results.
            Profile(bench).Rows(0)("Ref.R(Ω)") = DBNull.Value
            bench.Click(bench.Form.btTestAllComps)
            Assert.StartsWith("Exception when testing components:", bench.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub TestsTheSelectedComponentOrStopsWhenAsked()
        Using bench As New Bench("OPEN")
            CreateProfile(bench)
            ' Only the selected row is tested; after CreateProfile that is L1, the last one added,
            ' so R1's result stays empty.
            bench.Click(bench.Form.btTestSelectedComp)
            Assert.Equal("FAIL", Profile(bench).Rows(1)("Pass/Fail"))
            Assert.Equal(DBNull.Value, Profile(bench).Rows(0)("Pass/Fail"))

            ' With nothing on the probes the reading never settles, until Stop.
            bench.Answer = Function(message)
                               If message = "Test Component: R1" Then bench.Place("R 4700")
                               If message = "Test Component: L1" Then
                                   bench.Place("OPEN")
                                   ' A Windows Forms timer ticks on the UI thread while the test
                                   ' loop is waiting. After 2 s it clicks Stop, and it disposes
                                   ' itself first so Stop is clicked only once.
                                   Dim stopper As New System.Windows.Forms.Timer With {.Interval = 2000, .Enabled = True}
                                   AddHandler stopper.Tick, Sub(sender, e)
                                                                stopper.Dispose()
                                                                bench.Click(bench.Form.btStopTest)
                                                            End Sub
                               End If
                               Return Nothing
                           End Function
            ' L1's earlier FAIL is cleared, so an empty result afterwards shows the stopped run
            ' wrote nothing for it.
            Profile(bench).Rows(1)("Pass/Fail") = DBNull.Value
            bench.Click(bench.Form.btTestAllComps)
            Assert.Equal("STOP MI TEST", bench.Field(Of String)("GUI_Message"))
            Assert.Equal({"PASS", DBNull.Value}, {Profile(bench).Rows(0)("Pass/Fail"), Profile(bench).Rows(1)("Pass/Fail")})
        End Using
    End Sub

    <Fact>
    Public Sub ClearBringsBackTheProfileAsBeforeTheTest()
        Using bench As New Bench("OPEN")
            CreateProfile(bench)
            bench.Click(bench.Form.btTestAllComps)
            Assert.Equal("FAIL", Profile(bench).Rows(1)("Pass/Fail"))
            ' Clear removes every result column but keeps the designators and references as they
            ' were before the run.
            bench.Click(bench.Form.btClearTestResults)
            Dim rows As DataRowCollection = Profile(bench).Rows
            Assert.Equal({"R1", "L1"}, rows.Cast(Of DataRow)().Select(Function(r) r("Design.")))
            Assert.Equal(10000.0F, rows(1)("Ref.L(uH)"))
            Assert.All(rows.Cast(Of DataRow)(), Sub(r) Assert.Equal({DBNull.Value, DBNull.Value, DBNull.Value}, {r("Pass/Fail"), r("Diff(%)"), r("L(uH)")}))
        End Using
    End Sub

    <Fact>
    Public Sub ExportsTheTestedProfile()
        Using bench As New Bench("OPEN")
            CreateProfile(bench)
            bench.Click(bench.Form.btTestAllComps)
            bench.FileName = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
            bench.Click(bench.Form.btExportTestResults)
            ' The export is read back with ClosedXML; on sheet TEST, row 1 holds headers, column 2
            ' the designator, column 13 the difference and column 14 the verdict.
            Using book As New ClosedXML.Excel.XLWorkbook(bench.FileName)
                Dim sheet As ClosedXML.Excel.IXLWorksheet = book.Worksheet("TEST")
                Assert.Equal("Pass/Fail", sheet.Cell(1, 14).GetString())
                Assert.Equal({"R1", "PASS"}, {sheet.Cell(2, 2).GetString(), sheet.Cell(2, 14).GetString()})
                Assert.Equal({"L1", "FAIL", "20.0000%"}, {sheet.Cell(3, 2).GetString(), sheet.Cell(3, 14).GetString(), sheet.Cell(3, 13).GetString()})
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LeavingWithAProfileAsksAndTheConfigurationTabReadsTheReferences()
        Using bench As New Bench("OPEN")
            CreateProfile(bench)
            ' Cancelling the exit prompt keeps the profile and its two rows.
            bench.Answer = Function(message) "Cancel"
            bench.ShowTab(0)
            Assert.Equal("Exit MultipleID and clear table?", bench.Messages.Last())
            Assert.Equal(2, Profile(bench).Rows.Count)
            ' With Nothing as the answer, leaving the tab clears the profile table.
            bench.Answer = Function(message) Nothing
            bench.ShowTab(1)
            Assert.Equal(0, Profile(bench).Rows.Count)

            ' The value is read in nH, so 2,200,000 nH should show as 2.2 mH once the tab is shown
            ' again.
            bench.Meter.SetSortValue(1, 2200000.0F)
            ' Switching away and back makes the Configuration tab read its references from the
            ' meter again.
            bench.ShowTab(2)
            bench.ShowTab(1)
            Assert.Equal({"2.2", "mH"}, {bench.Form.txbInputL.Text, bench.Form.cbLUnit.Text})
        End Using
    End Sub

End Class
