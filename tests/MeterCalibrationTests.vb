''' <summary>Jobs 23 to 27: the Meter Calibration and Remote Tool Tests tabs.</summary>
<Collection("Program")>
Public Class MeterCalibrationTests

    <Fact>
    Public Sub MeterCalibrationWritesItsDataAndPrintsWithItsOwnButton()
        Dim F As FormMain = Ui.Program()
        ' Each step needs only 0.3 s of steady counts. The field is shared and stays set for the
        ' tests that follow.
        Calibration_Logic.dblStabilityTime = 0.3
        Ui.Do(Sub() F.EditStringMeterSerialNo.Text = "")
        ' The state is noted before calibrating so the assertion below can show that meter
        ' calibration leaves the sensor print button as it was.
        Dim blnSensorPrint As Boolean = Ui.Get(Function() F.btnPrintResults.Enabled)
        Ui.Click(F.btnStartMeterCal)
        Ui.TypeAndPress("calmeter", "OK")
        Assert.Equal("Enter a meter serial number first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringMeterSerialNo.Text = "MS-9")
        Ui.Click(F.btnStartMeterCal)
        Ui.TypeAndPress("calmeter", "OK")
        Ui.WaitFor(Function() F.rtbMeterCalInstructions.Text.Contains("Set the switch to the zero position."))
        ' The D status reply carries Counts, so this is the reading the zero step settles on.
        Meter.Counts = 1000
        Ui.Click(F.btnStartMeterCal)
        Ui.WaitFor(Function() F.rtbMeterCalInstructions.Text.StartsWith("Set the switch to the reference position."), 60)
        Meter.Counts = 8000
        Ui.Click(F.btnStartMeterCal)
        Ui.WaitFor(Function() F.rtbMeterCalInstructions.Text.StartsWith("Calibration complete."), 60)

        ' Sent waits for both L requests: L1 as calibration starts and L0 as it ends.
        Assert.Equal({"L1", "L0"}, Ui.Sent("L"c, 2))
        Assert.Equal({"K1", "K0", "K1", "K0", "K1"}, Meter.Requests("K"c))
        Dim Fields() As String = Meter.Requests("U"c).Single().Split(","c)
        ' After the command character, the U fields are the serial number and then values that
        ' pair the count 1000 with numbers written to ten decimals.
        Assert.Equal({"MS-9", "3.8280000000", "1000", "1.8495330000", "1000"}, Fields.Skip(1))
        Dim Sheet As FarPoint.Win.Spread.SheetView = F.FpSpread2.ActiveSheet
        Dim intRow As Integer = Ui.Get(Function() Sheet.RowCount) - 1
        Assert.Equal({"MS-9", "1000", "8000", "1000", "8000"}, Ui.Get(Function() New Object() {Sheet.Cells(intRow, 2).Value, Sheet.Cells(intRow, 3).Value,
                                                                                              Sheet.Cells(intRow, 4).Value, Sheet.Cells(intRow, 6).Value, Sheet.Cells(intRow, 7).Value}))
        Assert.True(Ui.Get(Function() F.btnPrintMeterCalResults.Enabled))
        Assert.Equal(blnSensorPrint, Ui.Get(Function() F.btnPrintResults.Enabled))
        Assert.True(Ui.Get(Function() Ui.ColumnsFit(F.FpSpread2)))
        ' The folder is listed before printing so that PrintedText looks only at the PDF this
        ' click writes.
        Dim Before() As String = Ui.Printed()
        Ui.Click(F.btnPrintMeterCalResults)
        Assert.Contains("Brushless Gain", Ui.PrintedText(Before))
    End Sub

    <Fact>
    Public Sub MeterSerialNumberIsReadAndChangedKeepingTheCalibration()
        Dim F As FormMain = Ui.Program()
        Ui.Click(F.btnReadMeterSerialNo)
        ' MSN1 comes from the default V reply that Meter.Reset installs.
        Ui.WaitFor(Function() F.EditStringMeterSerialNo.Value.AsString = "MSN1")
        Ui.Do(Sub() F.EditStringMeterSerialNo.Text = "MSN2")
        Ui.Click(F.btnChangeMeterSerialNo)
        ' The V reply's date is kept, and its four values come back in reverse order around the
        ' new serial: 100,1.5,200,2.0 becomes 2.0000000000,200,1.5000000000,100.
        Assert.Equal("U01/01/2026 08:00:00,MSN2,2.0000000000,200,1.5000000000,100", Ui.Sent("U"c).Single())
        ' Waiting for the flag to clear keeps the next test from starting while the program is
        ' still in the middle of the write.
        Ui.WaitFor(Function() Not F.m_blnWritingMeterSerialNo)
    End Sub

    <Fact>
    Public Sub CorrectionFactorIsSentAfterThePasswordAndReadBack()
        Dim F As FormMain = Ui.Program()
        Meter.Replies("f"c) = Function(r) "f,1.234"
        Ui.Click(F.btnChangeCorrectionFactor)
        Ui.TypeAndPress("kali", "OK")
        Ui.TypeAndPress("1.234", "OK")
        Assert.Equal("Meter correction factor written.", Ui.Answer())
        Assert.Equal("e1.234", Meter.Requests("e"c).Single())
        Ui.WaitFor(Function() F.DisplayDoubleMeterCorrectionFactor.Value.AsDouble = 1.234)
        ' Called again so that any dialog still open is closed and the meter link is idle before
        ' the next test.
        Ui.Program()
    End Sub

    <Fact>
    Public Sub RemoteToolTestIsSelectedStartedWatchedAndStopped()
        Dim F As FormMain = Ui.Program()
        Meter.Replies("g"c) = Function(r) "g,3"
        Meter.Replies("h"c) = Function(r) "h,12"
        Meter.Replies("j"c) = Function(r) "j,42"
        Ui.Do(Sub()
                  F.EditStringRemoteToolTestTestName.Text = "RT1"
                  F.EditStringRemoteToolTestSensorModel.Text = "RM1"
                  F.EditStringRemoteToolTestToolSerialNo.Text = "RS1"
              End Sub)
        Ui.Click(F.btnSelectTest)
        Ui.WaitFor(Function() F.DisplayStringRemoteToolTestResponse.Value.AsString = "Tool test found")
        ' The name, the model and the serial each end in a comma.
        Assert.Equal("gRT1,RM1,RS1,", Meter.Requests("g"c).Single())
        Ui.Click(F.btnStartTest)
        Ui.WaitFor(Function() F.DisplayStringRemoteToolTestResponse.Value.AsString = "Tool test started")
        ' The value 42 appears only in the j reply, so this shows that the data points display is
        ' fed from it.
        Ui.WaitFor(Function() F.SevenSegmentIntegerRemoteToolTestDataPoints.Value.AsInteger = 42)
        Ui.Do(Sub() F.SwitchLeverLTTSensor.Checked = True)
        Ui.WaitFor(Function() F.DisplayStringRemoteToolTestResponse.Value.AsString = "Command accepted")
        Assert.Equal("k0", Meter.Requests("k"c).Single())
        Ui.Click(F.btnStopTest)
        Ui.Sent("i"c)
        Ui.WaitFor(Function() Not F.m_blnRemoteToolTestInProgress)
        ' The first tab is brought back to the front for the tests that follow.
        Ui.Do(Sub() F.TabControl1.SelectedIndex = 0)
    End Sub
End Class
