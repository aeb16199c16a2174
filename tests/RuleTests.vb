Imports System.Reflection

''' <summary>The rules that the jobs rest on: units, fits, torque from counts, stability, framing.</summary>
<Collection("Program")>
Public Class RuleTests

    ''' <summary>
    ''' GetMethod returns Nothing when no non-public static method has this name, and the Invoke
    ''' calls below would then throw.
    ''' </summary>
    Private Shared Function Hidden(ByVal ModuleType As Type, ByVal Name As String) As MethodInfo
        Return ModuleType.GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Static)
    End Function

    <Fact>
    Public Sub UnitsConvertBothWaysAndForceUnitsFollowTheTorqueUnits()
        ' Index 0 scales by 0.113 (100 gives 11.3) and index 1 by 1.3558 (10 gives 13.558), each
        ' checked to six places.
        Assert.Equal(11.3, Calibration_Logic.CvtToNm(100, 0, Calibration_Logic.TORQUE_SENSOR), 6)
        Assert.Equal(13.558, Calibration_Logic.CvtToNm(10, 1, Calibration_Logic.TORQUE_SENSOR), 6)
        ' For a force sensor, index 0 divides by 22.48089, the same factor CvtFromNm applies for
        ' index 7, while index 1 leaves the value unchanged.
        Assert.Equal(1 / 22.48089, Calibration_Logic.CvtToNm(1, 0, Calibration_Logic.FORCE_SENSOR), 9)
        Assert.Equal(5.0, Calibration_Logic.CvtToNm(5, 1, Calibration_Logic.FORCE_SENSOR))
        Assert.Equal(100, Calibration_Logic.CvtFromNm(11.3, 0), 6)
        Assert.Equal(22.48089, Calibration_Logic.CvtFromNm(1, 7), 6)
        ' -999 marks a units index that has no conversion, both for CvtFromNm with index 9 and for
        ' a force sensor with index 2.
        Assert.Equal(-999, Calibration_Logic.CvtFromNm(1, 9))
        Assert.Equal(-999, Calibration_Logic.CvtToNm(1, 2, Calibration_Logic.FORCE_SENSOR))
        Assert.Equal({"Lbf_in", "Nm", "cNm", "Lbf", "kN", " "}, {0, 5, 6, 7, 8, 9}.Select(Function(u) Calibration_Logic.UnitsString(u)))
    End Sub

    <Fact>
    Public Sub ThreePointFitInBothDirectionsGivesSegmentsDeadbandsAndZeroPoint()
        Dim F As FormMain = Ui.Program()
        ' Less the bridge offset of 100, these are 2000, 10000, 20000 and their negatives, all on
        ' one line through zero. The expected slope of 0.0005 for both segments is 10 over 20000,
        ' and the offsets are zero.
        Dim Readings() As Integer = {2100, 10100, 20100, -1900, -9900, -19900}
        GetType(Calibration_Logic).GetField("intReadings", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Readings)
        Ui.Do(Sub()
                  Meter_Calibration.MeterCalibrationData.BridgeOffset = 100
                  Meter_Calibration.MeterCalibrationData.BridgeGain = 1
                  F.m_blnIgnoreChanges = True
                  F.rbTorqueSensor.Checked = True
                  F.rbBridge.Checked = True
                  F.cbUnits.SelectedIndex = 5
                  F.EditDoubleFullScale.Text = "10"
                  F.rb3PointCalibration.Checked = True
                  F.rbBoth.Checked = True
                  F.m_blnIgnoreChanges = False
                  Calibration_Logic.CalibrationData.Range = 10
                  Hidden(GetType(Calibration_Logic), "CalcCalibrationValues").Invoke(Nothing, Nothing)
                  F.rb2PointCalibration.Checked = True
              End Sub)
        Dim Cal As Calibration_Logic.CALIBRATION_DATA = Calibration_Logic.CalibrationData
        Assert.Equal({0.0005F, 0.0F, 0.0005F, 0.0F}, {Cal.PosSlope1, Cal.PosOffset1, Cal.PosSlope2, Cal.PosOffset2})
        Assert.Equal({0.0005F, 0.0F, 0.0005F, 0.0F}, {Cal.NegSlope1, Cal.NegOffset1, Cal.NegSlope2, Cal.NegOffset2})
        Assert.Equal({400, -400, 0}, {Cal.PosDeadbandCounts, Cal.NegDeadbandCounts, Cal.ZeroPoint})
    End Sub

    <Fact>
    Public Sub TorqueFromCountsIsPiecewiseAndSmallTorqueShowsAsZero()
        Dim Torque As MethodInfo = Hidden(GetType(USB_Comm), "GetTorqueValueInNm")
        ' With 1.0 as the smallest torque shown, 50 counts, which is 0.5 Nm, comes out as 0.
        GetType(USB_Comm).GetField("m_sngMinDisplayedTorque", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 1.0F)
        With Calibration_Logic.CalibrationData
            .ZeroPoint = 0 : .PosBreakpoint = 1000 : .NegBreakpoint = -1000
            .PosSlope1 = 0.01F : .PosOffset1 = 0 : .PosSlope2 = 0.02F : .PosOffset2 = -10
            .NegSlope1 = 0.01F : .NegOffset1 = 0 : .NegSlope2 = 0.03F : .NegOffset2 = 20
        End With
        ' Below the breakpoint, 500 gives 500*0.01 = 5. Above it, 1500 gives 1500*0.02-10 = 20. On
        ' the negative side, -500*0.01 = -5 and -1500*0.03+20 = -25. The values 50 and -50 give
        ' 0.5 and -0.5, which fall under the 1.0 floor and show as 0.
        Assert.Equal({5.0F, 20.0F, 0.0F, 0.0F, -5.0F, -25.0F},
                     {500.0F, 1500.0F, 50.0F, -50.0F, -500.0F, -1500.0F}.Select(Function(c) CSng(Torque.Invoke(Nothing, {c}))))
    End Sub

    <Fact>
    Public Sub StableReadingsByPercentageAndByCounts()
        Calibration_Logic.dblAcceptablePercentageChange = 10
        Calibration_Logic.dblStabilityTime = 0.2
        Calibration_Logic.intLastReading = 1000
        Calibration_Logic.blnStableReading = False
        ' 1050 is 5% away from 1000, inside the 10% limit, yet the first call returns false. After
        ' the 0.25 s sleep outlasts the 0.2 s stability time, 1060 is accepted.
        Assert.False(Calibration_Logic.StableReadingPercentage(1050))
        Threading.Thread.Sleep(250)
        Assert.True(Calibration_Logic.StableReadingPercentage(1060))
        Assert.False(Calibration_Logic.StableReadingPercentage(2000))
        Assert.False(Calibration_Logic.blnStableReading)
        ' Counter-clockwise counts are negative: the change is measured against the old value's size.
        Calibration_Logic.intLastReading = -1150
        ' The change of 550 is about 48% of 1150.
        Assert.False(Calibration_Logic.StableReadingPercentage(-1700))
        Assert.False(Calibration_Logic.blnStableReading)

        Dim Counts As MethodInfo = Hidden(GetType(Meter_Calibration), "StableReadingCounts")
        Meter_Calibration.intAcceptableCountsChange = 50
        Calibration_Logic.intLastReading = 1000
        ' The steps are 50, 49 and 49 from the call before. 1148 is 148 away from the 1000 set
        ' above, so its true result shows that the comparison is made with the previous call's
        ' reading.
        Assert.False(CBool(Counts.Invoke(Nothing, {1050})))
        Assert.False(Calibration_Logic.blnStableReading)
        Assert.False(CBool(Counts.Invoke(Nothing, {1099})))
        Threading.Thread.Sleep(250)
        Assert.True(CBool(Counts.Invoke(Nothing, {1148})))
    End Sub

    <Fact>
    Public Sub RepliesAreFramedByLfAndCrAndAnUnknownOneIsPurgedAndRetried()
        Dim F As FormMain = Ui.Program()
        Dim intCalls As Integer = 0
        Meter.Replies("b"c) = Function(r)
                                  intCalls += 1
                                  ' The harness wraps each reply in LF and CR. The first reply
                                  ' starts with a command character the program did not ask for.
                                  ' The second arrives as LF, noise, LF, the framed reply, then
                                  ' CR.
                                  Return If(intCalls = 1, "@,1", "noise" & vbLf & "b,1,FRAMED")
                              End Function
        Ui.Click(F.btnReadSensorModel)
        Ui.WaitFor(Function() F.EditStringToolTestsSensorModel.Value.AsString = "FRAMED")
        ' There are two b requests because the unknown reply made the program ask again.
        Assert.Equal(2, Meter.Requests("b"c).Count)
    End Sub
End Class
