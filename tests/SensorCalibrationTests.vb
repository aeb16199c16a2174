Imports Mono.Data.Sqlite

''' <summary>Jobs 16 to 22: the Sensor Calibration tab.</summary>
<Collection("Program")>
Public Class SensorCalibrationTests

    ''' <summary>
    ''' The file keeps an .mdb name but is created and read here as SQLite, in the program's user
    ''' data folder.
    ''' </summary>
    Private Shared ReadOnly DatabaseFile As String = IO.Path.Combine(Ui.DataPath, "Calibration Results.mdb")

    ''' <summary>Creates the calibration results database from the schema that ships with the program.</summary>
    Private Shared Sub CreateDatabase()
        Dim strSchema As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/CalibrationResults.sql"))
        ' Deleting first gives the schema an empty file to build in; File.Delete does nothing when
        ' the file is not there.
        IO.File.Delete(DatabaseFile)
        Using Db As New SqliteConnection("Data Source=" & DatabaseFile)
            Db.Open()
            ' The whole schema script runs as one command.
            Call New SqliteCommand(IO.File.ReadAllText(strSchema), Db).ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub CalibrationWritesTheMeterTheGridAndTheDatabaseAndPrints()
        Dim F As FormMain = Ui.Program()
        ' The fresh database is what lets the query below expect exactly one row.
        CreateDatabase()
        ' These replies are set after Ui.Program, whose Meter.Reset would replace the V reply.
        LoggingTests.SensorCalibrationReplies()
        Calibration_Logic.dblStabilityTime = 0.3
        Ui.Do(Sub()
                  F.EditStringOperatorID.Text = "Homer Simpson"
                  F.EditStringSensorModel.Text = "CAL-M"
                  F.EditStringSensorSerialNo.Text = "CAL-S"
                  F.rbTorqueSensor.Checked = True
                  F.cbUnits.SelectedIndex = 5
                  F.EditDoubleFullScale.Text = "10"
                  F.rbCompression.Checked = True
                  F.rb2PointCalibration.Checked = True
              End Sub)
        ' The row count before calibrating is the index of the row that the calibration adds.
        Dim intRows As Integer = Ui.Get(Function() F.FpSpread1.ActiveSheet.RowCount)
        Ui.Click(F.btnStart)
        Ui.TypeAndPress("eingang", "OK")
        Ui.WaitFor(Function() F.rtbInstructions.Text.StartsWith("Place 10% CW torque on the sensor."))
        Assert.Equal("L1", Ui.Sent("L"c)(0))
        ' Counts is what the D status reply carries, so 2000 is the 10% reading and 20000, set
        ' below, is the 100% reading.
        Meter.Counts = 2000
        Ui.Click(F.btnStart)
        Ui.WaitFor(Function() F.rtbInstructions.Text.StartsWith("Place 100% CW torque on the sensor."))
        Meter.Counts = 20000
        Ui.Click(F.btnStart)
        Ui.WaitFor(Function() F.rtbInstructions.Text.StartsWith("Calibration complete."))
        Assert.Equal("L0", Ui.Sent("L"c, 2)(1))

        Dim Sheet As FarPoint.Win.Spread.SheetView = F.FpSpread1.ActiveSheet
        Assert.Equal(intRows + 1, Ui.Get(Function() Sheet.RowCount))
        ' With 10 Nm full scale, 2000 counts is 1 Nm and 20000 counts is 10 Nm. The slope is
        ' (10-1)/(20000-2000) = 0.0005 and the offset is 1-2000*0.0005 = 0. The value 2000 is also
        ' the breakpoint.
        Assert.Equal({"CAL-M", "CAL-S", "N.m", 0.0005F, 0.0F, 2000, 0.0005F, 400, 0},
                     Ui.Get(Function() New Object() {Sheet.Cells(intRows, 2).Value, Sheet.Cells(intRows, 3).Value, Sheet.Cells(intRows, 5).Value,
                                                     Sheet.Cells(intRows, 6).Value, Sheet.Cells(intRows, 7).Value, Sheet.Cells(intRows, 10).Value,
                                                     Sheet.Cells(intRows, 11).Value, Sheet.Cells(intRows, 16).Value, Sheet.Cells(intRows, 18).Value}))
        Assert.True(Ui.Get(Function() F.btnPrintResults.Enabled))
        ' 0.5000000237 is 1000 times the Single 0.0005 after it is widened to Double, which holds
        ' 0.000500000024 rather than 0.0005; the ten decimals show the difference.
        Assert.Equal({"CAL-M", "CAL-S", "0", "0", "10.00", "5", "0.5000000237", "0.0000000000", "0.5000000237"}, Meter.Requests("I"c).Single().Split(","c).Skip(1))
        ' The J request carries the breakpoint 2000 twice, the deadbands 400 and -400, and the
        ' zero point 0.
        Assert.Equal("J0.0000000000,2000,0.5000000237,0.0000000000,0.5000000237,0.0000000000,2000,400,-400,0", Meter.Requests("J"c).Single())

        Using Db As New SqliteConnection("Data Source=" & DatabaseFile)
            Db.Open()
            Dim Row As SqliteDataReader = New SqliteCommand("SELECT OperatorID, SensorModel, SerialNo, Range, Units, PosSlope1, PosBreakpoint, NegSlope1, PosDeadband, NegDeadband FROM CalibrationData", Db).ExecuteReader()
            Assert.True(Row.Read())
            ' Each column is compared as CStr text, so the slope must read back as 0.0005000000.
            Assert.Equal({"Homer Simpson", "CAL-M", "CAL-S", "10", "N.m", "0.0005000000", "2000", "0.0005000000", "400", "-400"}, Enumerable.Range(0, 10).Select(Function(i) CStr(Row(i))))
            Assert.False(Row.Read())
        End Using

        Assert.True(Ui.Get(Function() Ui.ColumnsFit(F.FpSpread1)))
        ' The PDF folder is listed first so that PrintedText finds only the file this print
        ' writes.
        Dim Before() As String = Ui.Printed()
        Ui.Click(F.btnPrintResults)
        Assert.Contains("Zero Point", Ui.PrintedText(Before))

        ' Two equal readings give no slope: the calibration stops, and nothing is shown, stored or sent.
        Meter.Counts = 2000
        Ui.Click(F.btnStart)
        Ui.TypeAndPress("eingang", "OK")
        Ui.WaitFor(Function() F.rtbInstructions.Text.StartsWith("Place 10% CW torque on the sensor."))
        Ui.Click(F.btnStart)
        Ui.WaitFor(Function() F.rtbInstructions.Text.StartsWith("Place 100% CW torque on the sensor."))
        Ui.Click(F.btnStart)
        ' The program shows the .NET OverflowException message in a message box, which Answer
        ' closes with OK.
        Assert.Equal("Arithmetic operation resulted in an overflow.", Ui.Answer())
        Ui.WaitFor(Function() F.rtbInstructions.Text.StartsWith("Calibration process stopped."))
        Assert.Single(Meter.Requests("I"c))
        Assert.Equal(intRows + 1, Ui.Get(Function() Sheet.RowCount))
    End Sub

    <Fact>
    Public Sub AMissingResultsDatabaseIsReportedAndTheProgramGoesOn()
        Ui.Program()
        ' Deleting the file makes AddResultsRecord fail.
        IO.File.Delete(DatabaseFile)
        ' The call is posted rather than run with Do, because it opens a message box and Do would
        ' wait on it.
        Ui.Post(Sub() FormMain.m_Database.AddResultsRecord())
        Assert.StartsWith("Failed to update calibration results database.", Ui.Answer())
        ' Ui.Program again closes any dialog left open and waits for the meter link to be idle.
        Ui.Program()
    End Sub

    <Fact>
    Public Sub ReadFromSensorShowsTheCalibrationAndUpdatesItsDate()
        Dim F As FormMain = Ui.Program()
        LoggingTests.SensorCalibrationReplies()
        Ui.Click(F.btnSensorRead)
        Dim Data As FormCalData = CType(Ui.Dialog(), FormCalData)
        Assert.Equal("MODEL-L", Ui.Get(Function() Data.DisplayStringModel.Value.AsString))
        ' -30000 comes from the H reply set by SensorCalibrationReplies.
        Assert.Equal(-30000, Ui.Get(Function() Data.DisplayIntegerNegBreakpoint.Value.AsInteger))
        Assert.Equal("Pos. Slope 1:", Ui.Get(Function() Data.lblPosSlope1.Text))
        Assert.Equal("MODEL-L", Ui.Get(Function() F.EditStringSensorModel.Value.AsString))
        Assert.Equal("N.m", Ui.Get(Function() F.cbUnits.Text))
        ' Press returns here once the password dialog opens on top of the calibration data window.
        Ui.Press(Data, "Update Cal. Date")
        Ui.TypeAndPress("datum", "OK")
        Meter.Replies("c"c) = Function(r) "c,1"
        Assert.Equal("Sensor updated.", Ui.Answer())
        ' The c request starts with a date made of digits and slashes with a four-digit year,
        ' followed by a space.
        Assert.Matches("^c\d+/\d+/\d{4} ", Ui.Sent("c"c).Single())
        Ui.Press(Data, "Exit")
    End Sub

    <Fact>
    Public Sub MuxProgrammingNeedsThePasswordAndASerialNumber()
        Dim F As FormMain = Ui.Program()
        Ui.Do(Sub() F.EditStringSensorSerialNo.Text = "")
        Ui.Click(F.btnMux)
        Ui.TypeAndPress("wrong", "OK")
        Assert.Equal("Invalid password.", Ui.Answer())
        Ui.TypeAndPress("allow this", "OK")
        ' The right password is accepted, and only then is the empty serial number reported.
        Assert.Equal("Enter a serial number first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringSensorSerialNo.Text = "MUX-S")
        ' No password dialog is answered on this second click; the test expects success straight
        ' away.
        Ui.Click(F.btnMux)
        Assert.Equal("Mux 1-wire device programmed successfully.", Ui.Answer())
        Assert.Equal("\MUX-S", Meter.Requests("\"c).Single())
        Dim Latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
        ' Latin-1 maps each byte to one character, so the whole assembly becomes a string in which
        ' byte sequences can be searched.
        Dim strProgram As String = Latin1.GetString(IO.File.ReadAllBytes(GetType(FormMain).Assembly.Location))
        For Each strPassword As String In {"eingang", "allow this", "datum", "kali", "calmeter"}
            ' Each password's UTF-16 bytes, read the same way, would appear here if the password
            ' were kept in the program as a plain string literal.
            Assert.DoesNotContain(Latin1.GetString(Text.Encoding.Unicode.GetBytes(strPassword)), strProgram)
        Next
    End Sub

    <Fact>
    Public Sub DeleteCalibrationNeedsModelAndSerialAndConfirmation()
        Dim F As FormMain = Ui.Program()
        Ui.Do(Sub()
                  F.EditStringSensorModel.Text = ""
                  F.EditStringSensorSerialNo.Text = ""
              End Sub)
        Ui.Click(F.btnDeleteToolCalibration)
        Assert.Equal("Enter a sensor model first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringSensorModel.Text = "DEL-M")
        Ui.Click(F.btnDeleteToolCalibration)
        Assert.Equal("Enter a sensor serial number first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringSensorSerialNo.Text = "DEL-S")
        Ui.Click(F.btnDeleteToolCalibration)
        Assert.Equal("Are you sure?", Ui.Answer("OK"))
        Assert.Equal("Calibration deleted from tool memory.", Ui.Answer())
        Assert.Equal("MDEL-M,DEL-S", Meter.Requests("M"c).Single())
    End Sub

    <Fact>
    Public Sub CalibrationIntervalIsSentAfterThePassword()
        Dim F As FormMain = Ui.Program()
        Ui.Do(Sub() F.NumericUpDownSensorCalInterval.Value = 12)
        Ui.Click(F.btnUpdateCalInterval)
        Ui.TypeAndPress("eingang", "OK")
        Assert.Equal("Meter configuration written.", Ui.Answer())
        Assert.Equal("d12", Meter.Requests("d"c).Single())
    End Sub

    <Fact>
    Public Sub ChoosingATransducerSendsItAndAnUnavailableOneFallsBackToBridge()
        Dim F As FormMain = Ui.Program()
        ' Only K1 is refused, with K,0; every other K request is accepted with K,1.
        Meter.Replies("K"c) = Function(r) If(r = "K1", "K,0", "K,1")
        Ui.Do(Sub() F.rbInternal.Checked = True)
        Assert.Equal("K2", Ui.Sent("K"c)(0))
        ' The change is posted because choosing brushless leads to a message box.
        Ui.Post(Sub() F.rbBrushless.Checked = True)
        Assert.Equal("The sensor is not available.", Ui.Answer())
        Ui.WaitFor(Function() F.rbBridge.Checked)
        ' Internal sends K2 and brushless sends K1. After the refusal, the fallback to bridge
        ' sends K0.
        Assert.Equal({"K2", "K1", "K0"}, Ui.Sent("K"c, 3))
    End Sub
End Class
