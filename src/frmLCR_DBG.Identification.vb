' Runs the multiple-component identification test on the LCR debug form, stepping through the rows
' of the component grid. For each row it sends the primary type, frequency and test voltage to
' lcr_if and asks the operator to fit the part. It then polls until the reading settles and writes
' PASS/FAIL, the percent deviation and the measured value back into m_mid_dataTable.
' mIcomponentIndex carries the current row between loop passes, and mcidTestFlag is polled so the
' Stop button can end the run. GUI_Message both shows results and holds back the next row while it
' is non-empty.
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports Newtonsoft.Json

Imports System.Windows.Forms
Imports System.Timers
Imports System.Threading
Imports System.IO.Ports
Imports System
Partial Public Class frmLCR_DBG
    Inherits System.Windows.Forms.Form

    '<<< MULTIPLE COMPONENT IDENTIFICATION >>>
    Private Sub MI_TestComponents(indx As Integer, testAllFlag As Boolean)

        Dim LoopCount As Integer

        Dim EarlierValue As Single
        Dim percentTolerance As Single

        Dim ValueDiff As Single
        Dim ReferenceVal As Single
        Dim LatestValue As Single
        Dim stepTime As Integer

        Dim lcrValue As Single
        Dim passTextOut As String

        ' Any exception ends the whole run through the Catch below. The Stop button also ends it,
        ' because it clears mcidTestFlag, which the wait loops poll.
        Try
            MI_ClearTableSelection()

            txbMIStatus.Text = "Start testing components"
            Thread.Sleep(500)


            ' The index starts one below the first row to test because the loop increments it
            ' before use, so -1 begins at row 0 and indx-1 begins at indx.
            If testAllFlag = True Then
                mIcomponentIndex = -1
                GUI_PassValue = ""
            Else
                mIcomponentIndex = indx - 1
            End If


            While (1)
                ' A new row is taken only while GUI_Message is empty. While a result message is
                ' showing, the Else branch just redraws every 500 ms.
                If GUI_Message = "" Then

                    mIcomponentIndex += 1


                    mcidTestStatus = 0

                    If testAllFlag = True Then

                        ' In test-all mode, running past the last grid row is the normal end of
                        ' the run.
                        If mIcomponentIndex > dgvLCRZ.Rows.Count - 1 Then

                            GUI_Message = "Test Completed "
                            GUI_Message_p = ""
                            GUI_Message_t = ""
                            GUI_Message_timer = 10
                            GUI_ScreenBackground = GUI_ScrBg_INFO
                            GUI_ScreenBackgroundTout = 10
                            DrawScreen(picConfig)
                            Invalidate()
                            System.Windows.Forms.Application.DoEvents()
                            MsgBox("To save test results press EXPORT" & Environment.NewLine & "To edit/save profile or start new test press CLEAR")
                            Exit Sub
                        End If
                    Else
                        ' In single mode this stops the loop after row indx. The single-row test
                        ' also exits earlier, once its result is stored.
                        If mIcomponentIndex > indx Then
                            Exit Sub
                        End If
                    End If
                    ' Row 0 has no previous row to deselect.
                    If mIcomponentIndex <> 0 Then

                        dgvLCRZ.Rows(mIcomponentIndex - 1).Selected = False
                    End If
                    dgvLCRZ.Rows(mIcomponentIndex).Selected = True

                    MIDataviewToSetup()

                    txbMIStatus.Text = "Setting " & mIcomponentIndex
                    Invalidate()
                    System.Windows.Forms.Application.DoEvents()
                    ' The primary type is sent 1-based, while frequency and voltage are sent as
                    ' raw combo indexes.
                    lcr_if.MSMSetup_SetPrimaryType(CUInt(cbMIPrimary.SelectedIndex + 1))
                    lcr_if.MSMSetup_SetTestFrequency(CUInt(cbMIFreq.SelectedIndex))
                    lcr_if.MSMSetup_SetTestVoltage(CUInt(cbMITestVoltage.SelectedIndex))

                    ' The reference comes from column 2, 3 or 4, matching the primary index, and
                    ' is multiplied by 1000 so it matches the scale of the meter readings compared
                    ' against it.
                    Select Case cbMIPrimary.SelectedIndex
                        Case 0
                            ReferenceVal = 1000 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(2)
                        Case 1
                            ReferenceVal = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(3)
                        Case 2
                            ReferenceVal = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(4)
                        Case Else
                            txbMIStatus.Text = "Error #1"
                            Exit Sub
                    End Select
                    If lcr_if.GUI_SyncWith_LCR() = False Then

                        txbMIStatus.Text = "Error #2"
                        Exit Sub
                    End If

                    Application.DoEvents()

                    ' Choosing Cancel skips the measurement and jumps to label one, which clears
                    ' the selection and ends the test.
                    Dim reply As MsgBoxResult = MsgBox("Test Component: " + m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(1), MsgBoxStyle.OkCancel)


                    GUI_ScreenBackground = GUI_ScrBg_IDLE

                    mcidTestStatus = 0
                    GUI_ScreenBackgroundTout = 0
                    GUI_Message_timer = 0
                    Invalidate()

                    System.Windows.Forms.Application.DoEvents()
                    DrawScreen(picConfig)
                    If reply = vbCancel Then
                        GoTo one
                    End If


                    ' A huge starting EarlierValue keeps the settle loop from exiting on its first
                    ' reading.
                    EarlierValue = 1.0E+13
                    LatestValue = 0.00

                    Select Case cbMITolerance.Text
                        Case "0.5%"
                            percentTolerance = 0.005
                        Case "1%"
                            percentTolerance = 0.01
                        Case "5%"
                            percentTolerance = 0.05
                        Case "10%"
                            percentTolerance = 0.1
                        Case "20%"
                            percentTolerance = 0.2
                        Case "30%"
                            percentTolerance = 0.3
                        Case Else
                            ' Any tolerance text not listed falls back to 0.1%.
                            percentTolerance = 0.001
                    End Select


                    stepTime = 200

                    ' Repeats until two successive good readings differ by no more than 5% and the
                    ' latest is at least 20 scaled units.
                    Do

                        If lcr_if.GetPrimaryValue(lcrValue) = 0 Then
                            EarlierValue = LatestValue
                            LatestValue = lcrValue
                        End If

                        ' This guards the Latest/Earlier ratio in the loop condition against
                        ' division by zero.
                        If EarlierValue = 0 Then
                            EarlierValue = 0.000001
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        ' The error adds a fixed 10-unit margin relative to the reference. For
                        ' example, Ref 10000 and Latest 10050 give 0.005 + 0.001 = 0.006, which
                        ' passes at 1% but fails at 0.5%.
                        ValueDiff = Math.Abs(1 - LatestValue / ReferenceVal) + Math.Abs(10.0 / ReferenceVal)

                        stepTime -= 1

                        ' Waits about 600 ms between readings, checking every 100 ms for a stop
                        ' request.
                        For LoopCount = 0 To 5

                            If mcidTestFlag = False Then
                                MI_ClearTableSelection()
                                Exit Sub

                            End If
                            Thread.Sleep(100)

                        Next


                    Loop While (Math.Abs(1 - LatestValue / EarlierValue) > 0.05) Or (LatestValue < 20)

                    ' ValueDiff comes from the final settled reading, computed in the last loop
                    ' pass. A FAIL keeps its background far longer (40) than a PASS does (4).
                    If ValueDiff < percentTolerance Then
                        m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of String)(13, "PASS")
                        GUI_ScreenBackground = GUI_ScrBg_PASS
                        mcidTestStatus = 1
                        GUI_ScreenBackgroundTout = 4

                    Else
                        m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of String)(13, "FAIL")
                        GUI_ScreenBackground = GUI_ScrBg_FAIL
                        GUI_ScreenBackgroundTout = 40
                        mcidTestStatus = 2
                    End If
                    ' The stored deviation is signed and excludes the 10-unit margin. For example,
                    ' 10050 against 10000 gives 0.005, stored as "0.5000%".
                    ValueDiff = LatestValue / ReferenceVal - 1
                    passTextOut = String.Format("{0:n4}", ValueDiff * 100.0) + "%"
                    m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of String)(12, passTextOut)

                    ' The measured value is scaled back by 1000 into column 9, 10 or 11, pairing
                    ' with reference columns 2, 3 and 4.
                    Select Case cbMIPrimary.SelectedIndex

                        Case 0

                            m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of Double)(9, LatestValue / 1000.0)

                        Case 1

                            m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of Double)(10, LatestValue / 1000.0)

                        Case 2
                            m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of Double)(11, LatestValue / 1000.0)
                        Case Else
                            txbMIStatus.Text = "Error #3"
                            Exit Sub
                    End Select

                    ' In single-row mode the flag is cleared so later polling treats the test as
                    ' stopped.
                    If testAllFlag = False Then

                        mcidTestFlag = False
                        Exit Sub
                    End If


                    ' Setting this non-empty message makes the outer loop pause on its Else branch
                    ' until the message is emptied again.
                    GUI_Message = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(1) & " - " & m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(13) & "@" & m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(12)

                    GUI_Message_p = ("Ref. " + ComponentValueToString(ReferenceVal, 0, (cbMIPrimary.SelectedIndex + 1), True))
                    GUI_Message_t = ComponentValueToString(LatestValue, 0, (cbMIPrimary.SelectedIndex + 1), True)
                    GUI_Message_timer = 4
                    Invalidate()
                    System.Windows.Forms.Application.DoEvents()
                    DrawScreen(picConfig)
                    ' Before moving on, this waits up to two 500 ms polls, or stops sooner once
                    ' the reading drops to 20 or below (the part has been removed).
                    LoopCount = 2
                    Do

                        ' A nonzero return from GetPrimaryValue forces the reading to 0, which
                        ' ends this wait.
                        If lcr_if.GetPrimaryValue(lcrValue) Then

                            lcrValue = 0
                        End If

                        System.Windows.Forms.Application.DoEvents()
                        Thread.Sleep(500)
                        LoopCount -= 1

                        If mcidTestFlag = False Then
' This is the Cancel jump target, and it also serves as the stop exit for the removal wait.
one:
                            MI_ClearTableSelection()
                            Exit Sub
                        End If

                    Loop While lcrValue > 20 And LoopCount > 0

                    Invalidate()
                    System.Windows.Forms.Application.DoEvents()
                    MI_ClearTableSelection()
                Else
                    Invalidate()
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(500)
                    DrawScreen(picConfig)
                End If

            End While


        Catch ex As Exception
            ' The run ends here. Any results already written into the table are kept.
            MsgBox("Exception when testing components:" & ex.Message)
        End Try


    End Sub
    Private Function SetMeasurementParameters(indx As Integer) As Boolean
        Dim mp As Boolean = False

        Return mp
    End Function
    Private Sub lbMultipleIDLogging_Click(sender As Object, e As EventArgs) Handles lbMultipleIDLogging.Click

    End Sub

    Private Sub btStopTest_Click(sender As Object, e As EventArgs) Handles btStopTest.Click
        ' The message also stalls the outer loop, and the cleared flag breaks out of either wait
        ' loop at its next poll.
        mcidTestFlag = False
        GUI_Message = "STOP MI TEST"
        GUI_Message_timer = 4
    End Sub
    Private Sub MI_ClearTableSelection()

        ' Deselects every row so no component stays highlighted after a test stops or ends.
        If dgvLCRZ.Rows.Count <> 0 Then
            Dim i As Integer
            For i = 0 To dgvLCRZ.Rows.Count - 1

                dgvLCRZ.Rows(i).Selected = False
            Next
        End If

    End Sub

    Private Function ValToString(val As Single) As String
        Dim MeasuredS As String = ""


        ' Picks a fixed format by magnitude so the digits stay aligned. For example, 1234.56 gives
        ' "1234.6", 56.7 gives "56.700", and negatives such as -5 give "-5.0000".
        If val >= 1000 Then
            MeasuredS = val.ToString("0000.0")

        ElseIf val >= 100 Then
            MeasuredS = val.ToString("000.00")
        ElseIf val >= 10 Then
            MeasuredS = val.ToString("00.000")

        Else
            MeasuredS = val.ToString("0.0000")

        End If
        Return MeasuredS
    End Function
End Class
