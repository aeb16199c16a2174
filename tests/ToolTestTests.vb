''' <summary>Jobs 6 to 13: the Tool Tests and Angle Tests tabs.</summary>
<Collection("Program")>
Public Class ToolTestTests

    ''' <summary>
    ''' A file in the current layout: the version line, nineteen field values ending with the angle
    ''' encoder, two comment lines closed by the end marker, then five audit thresholds and the
    ''' number of datapoints; index 4 is the mode.
    ''' </summary>
    Private Shared ReadOnly Versioned() As String = {
        "Tool Test File Version: 2.5.0.4", "Open1", "M7", "S7", "3", "5", "2", "1.5", "2.5", "1", "3", "1", "2", "15",
        "3.5", "4.5", "1", "2.5", "0", "1", "first line", "second line", "<End of Tool Test comments>",
        "5.5", "6.5", "7.5", "8.5", "9.5", "12"}

    ''' <summary>Writes a tool test file as the program lays it out: a value, a tab and a label a line.</summary>
    Private Shared Function TestFile(ByVal Name As String, ByVal Lines() As String) As String
        Dim strFile As String = IO.Path.Combine(Ui.DataPath, Name)
        ' Lines that start with the version text or a '<', or that contain a space, are written
        ' bare and so read as comments or markers; every other line gets a tab and a label, so
        ' field values must hold no spaces.
        IO.File.WriteAllLines(strFile, Array.ConvertAll(Lines, Function(l) If(l.StartsWith("Tool Test File") OrElse l.Contains(" ") OrElse l.StartsWith("<"), l, l & vbTab & ";label")))
        Return strFile
    End Function

    <Fact>
    Public Sub SaveRefusesMissingFieldsThenWritesTheFile()
        Dim F As FormMain = Ui.Program()
        Dim strFile As String = IO.Path.Combine(Ui.DataPath, "saved.tst")
        Ui.Do(Sub()
                  F.EditStringToolTestName.Text = ""
                  F.EditStringToolTestsSensorModel.Text = ""
                  F.EditStringToolTestsToolSerialNo.Text = ""
              End Sub)
        ' Save checks the name, then the sensor model, then the tool serial number, and stops at
        ' the first empty one, so each is filled in turn and one message is answered per click.
        Ui.Click(F.btnSave)
        Assert.Equal("Enter a test name first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringToolTestName.Text = "T1")
        Ui.Click(F.btnSave)
        Assert.Equal("Enter a sensor model first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringToolTestsSensorModel.Text = "M1")
        Ui.Click(F.btnSave)
        Assert.Equal("Enter a tool serial number first.", Ui.Answer())
        Ui.Do(Sub()
                  F.EditStringToolTestsToolSerialNo.Text = "S1"
                  F.rtbToolTestComments.Text = "kept"
              End Sub)
        Ui.Click(F.btnSave)
        ' The path is typed into the save dialog; the file appears only after the dialog closes,
        ' hence WaitFor.
        Ui.TypeAndPress(strFile, "Save")
        Ui.WaitFor(Function() IO.File.Exists(strFile))
        Dim Lines() As String = IO.File.ReadAllLines(strFile)
        Assert.Equal("Tool Test File Version: 2.5.0.4", Lines(0))
        Assert.Equal("T1" & vbTab & ";Test name", Lines(1))
        ' One version line plus nineteen fields puts the comments at index 20, with the end marker
        ' right after them.
        Assert.Equal("kept", Lines(20))
        Assert.Equal("<End of Tool Test comments>", Lines(21))
    End Sub

    <Fact>
    Public Sub OpenReadsVersionedAndUnversionedFiles()
        Dim F As FormMain = Ui.Program()
        Ui.Click(F.btnOpen)
        Ui.TypeAndPress(TestFile("versioned.tst", Versioned), "Open")
        Ui.WaitFor(Function() F.EditStringToolTestName.Value.AsString = "Open1")
        Assert.Equal("M7", Ui.Get(Function() F.EditStringToolTestsSensorModel.Value.AsString))
        Assert.Equal(3, Ui.Get(Function() F.cbMode.SelectedIndex))
        Assert.Equal("N.m", Ui.Get(Function() F.cbToolTestUnits.Text))
        Assert.Equal(2.5, Ui.Get(Function() F.EditDoubleHighTolerance.Value.AsDouble))
        Assert.Equal("5", Ui.Get(Function() F.cbAutoClearTime.Text))
        Assert.Equal(15D, Ui.Get(Function() F.NumericUpDownMinFirstPeak.Value))
        Assert.Equal(4.5, Ui.Get(Function() F.EditDoubleTA_TorqueThreshold.Value.AsDouble))
        Assert.Equal(1, Ui.Get(Function() F.cbAngleEncoder.SelectedIndex))
        Assert.Equal({"first line", "second line"}, Ui.Get(Function() F.rtbToolTestComments.Lines).Where(Function(l) l <> "").ToArray())
        Assert.Equal(5.5, Ui.Get(Function() F.EditDoubleBoltAuditInitialThreshold.Value.AsDouble))
        Assert.Equal(9.5, Ui.Get(Function() F.EditDoubleSpindleAuditHighAngleThreshold.Value.AsDouble))
        Assert.Equal(12, Ui.Get(Function() F.EditIntegerToolTestsNoOfDatapoints.Value.AsInteger))

        ' An older file has no version line, and everything after the angle encoder is comments.
        Dim Unversioned() As String = Versioned.Skip(1).Take(19).Concat({"old comment", " "}).ToArray()
        ' The array drops the version line and keeps the fields up to the angle encoder, ending in
        ' one comment and a one-space line; its first field, the test name, becomes Old1.
        Unversioned(0) = "Old1"
        Ui.Click(F.btnOpen)
        Ui.TypeAndPress(TestFile("unversioned.tst", Unversioned), "Open")
        Ui.WaitFor(Function() F.EditStringToolTestName.Value.AsString = "Old1")
        Assert.Equal({"old comment"}, Ui.Get(Function() F.rtbToolTestComments.Lines).Where(Function(l) l <> "").ToArray())
        ' The older layout has no thresholds, so the value opened from the versioned file before
        ' stays 9.5.
        Assert.Equal(9.5, Ui.Get(Function() F.EditDoubleSpindleAuditHighAngleThreshold.Value.AsDouble))

        ' A file of a later version with more digits has its comments read too.
        Dim Later() As String = CType(Versioned.Clone(), String())
        Later(0) = "Tool Test File Version: 10.0.0.0"
        Later(1) = "Later1"
        Ui.Click(F.btnOpen)
        Ui.TypeAndPress(TestFile("later.tst", Later), "Open")
        Ui.WaitFor(Function() F.EditStringToolTestName.Value.AsString = "Later1")
        Assert.Equal({"first line", "second line"}, Ui.Get(Function() F.rtbToolTestComments.Lines).Where(Function(l) l <> "").ToArray())
    End Sub

    <Fact>
    Public Sub BoltAuditModeInAFileNeedsTheMeterToAllowIt()
        Dim F As FormMain = Ui.Program()
        ' Answering the read with 1 leaves bit 1 clear, which disables the bolt audit group; a
        ' file whose mode field is 4 is then refused and the mode falls back to 0.
        Meter.Replies("_"c) = Function(r) "_,1"
        Ui.Click(F.btnReadCfg)
        Ui.WaitFor(Function() Not F.gbBoltAuditMode.Enabled)
        Dim Lines() As String = CType(Versioned.Clone(), String())
        Lines(4) = "4"
        Ui.Click(F.btnOpen)
        Ui.TypeAndPress(TestFile("bolt.tst", Lines), "Open")
        Assert.StartsWith("Invalid mode selected in tool test", Ui.Answer())
        Ui.WaitFor(Function() F.cbMode.SelectedIndex = 0)
        ' Bits 0 and 1 are set again so later tests find bolt audit allowed.
        Meter.Replies("_"c) = Function(r) "_,3"
        Ui.Click(F.btnReadCfg)
        Ui.WaitFor(Function() F.gbBoltAuditMode.Enabled)
    End Sub

    <Fact>
    Public Sub SendIsRefusedOfflineAndSendsEachFileOnline()
        Dim F As FormMain = Ui.Program()
        ' A meter that stops answering is retried, then taken offline.
        Meter.Replies("D"c) = Function(r) Nothing
        ' With no reply to D requests, the light turns red and the firmware label shows XXX.
        Ui.WaitFor(Function() Not USB_Comm.MeterOnline(0))
        Assert.Equal(Color.Red, Ui.Get(Function() F.LedCommunications.Indicator.ColorActive))
        Assert.Equal("Firmware Version: XXX", Ui.Get(Function() F.lblFirmwareVersion.Text))
        Meter.Replies("C"c) = Function(r) Nothing
        Ui.Click(F.btnSend)
        Assert.Equal("The meter is not online.", Ui.Answer())
        Ui.Program()
        Dim Second() As String = CType(Versioned.Clone(), String())
        Second(1) = "Send2"
        ' Two files are given to the open dialog as quoted names separated by a space, as in a
        ' multi-select file box.
        Dim strFiles As String = """" & TestFile("send1.tst", Versioned) & """ """ & TestFile("send2.tst", Second) & """"
        Ui.Click(F.btnSend)
        Ui.TypeAndPress(strFiles, "Open")
        Assert.Equal("All tool tests sent.", Ui.Answer())
        Dim Sent As List(Of String) = Meter.Requests("N"c)
        Assert.Equal(2, Sent.Count)
        ' The meter receives one N request per file, holding all 25 values in an order that
        ' differs from the file's, each followed by a comma; the comments are not sent.
        Assert.Equal("NOpen1,M7,S7,3,5,2,1.5,2.5,1,5,1,2,15,1,2.5,3.5,4.5,1,0,5.5,6.5,7.5,8.5,9.5,12,", Sent(0))
        Assert.StartsWith("NSend2,M7,S7,", Sent(1))
    End Sub

    <Fact>
    Public Sub DeleteListsTheMeterTestsAndDeletesTheTicked()
        Dim F As FormMain = Ui.Program()
        Dim intNext As Integer = 0
        ' The back-tick reply gives the first test and each a reply the next one until a,0; the
        ' counter makes the second call end the list, so the list holds two rows.
        Meter.Replies("`"c) = Function(r) "`,1,T1,M1,S1"
        Meter.Replies("a"c) = Function(r)
                                  intNext += 1
                                  Return If(intNext = 1, "a,1,T2,M2,S2", "a,0")
                              End Function
        Ui.Click(F.btnDelete)
        Dim List As FormToolTestInfo = CType(Ui.Dialog(), FormToolTestInfo)
        Assert.Equal(2, Ui.Get(Function() List.FpSpread1.ActiveSheet.RowCount))
        ' Column 1 holds the test name and column 0 the tick box that Select All sets.
        Assert.Equal("T2", Ui.Get(Function() List.FpSpread1.ActiveSheet.Cells(1, 1).Value))
        Ui.Do(Sub() List.btnSelectAll.PerformClick())
        Assert.Equal(True, Ui.Get(Function() List.FpSpread1.ActiveSheet.Cells(1, 0).Value))
        Assert.True(Ui.Get(Function() Ui.ColumnsFit(List.FpSpread1)))
        ' The printed output is captured before printing so that only the new text is compared.
        Dim Before() As String = Ui.Printed()
        Ui.Press(List, "Print List")
        Ui.Press(Ui.Dialog(), "OK")
        Dim strPrinted As String = Ui.PrintedText(Before)
        Assert.Contains("Tool Serial No.", strPrinted)
        Assert.Contains("Page 1 of", strPrinted)
        Ui.Do(Sub() List.btnDeleteTests.PerformClick())
        Ui.WaitFor(Function() List.FpSpread1.ActiveSheet.RowCount = 0 AndAlso List.btnExit.Enabled)
        ' Each ticked test is deleted with one O request carrying its name, sensor model and
        ' serial number, in list order; afterwards the list is empty and Delete is disabled.
        Assert.Equal({"OT1,M1,S1,", "OT2,M2,S2,"}, Meter.Requests("O"c))
        Assert.False(Ui.Get(Function() List.btnDeleteTests.Enabled))
        Ui.Press(List, "Exit")
    End Sub

    <Fact>
    Public Sub ClearDataAsksFirstThenSendsP()
        Dim F As FormMain = Ui.Program()
        Ui.Click(F.btnClear)
        ' Cancelling the confirmation sends nothing; after OK, Ui.Sent waits for the P request,
        ' and the pause makes sure no second one follows.
        Assert.Equal("Are you sure?", Ui.Answer("Cancel"))
        Ui.Click(F.btnClear)
        Ui.Answer("OK")
        Ui.Sent("P"c)
        Threading.Thread.Sleep(500)
        Assert.Single(Meter.Requests("P"c))
    End Sub

    <Fact>
    Public Sub DownloadWritesACsvPerTestWithItsComments()
        Dim F As FormMain = Ui.Program()
        Dim intPoints As Integer = 0
        ' The Q reply gives the test header, S the first point and T each further point until T,0,
        ' and R answers 0; the counter makes the second T call the last.
        Meter.Replies("Q"c) = Function(r) "Q,1,Test1,2026-01-02 10:00:00,SN1,TSN1,5,2"
        Meter.Replies("S"c) = Function(r) "S,1,1.5,2.5,30"
        Meter.Replies("T"c) = Function(r)
                                  intPoints += 1
                                  Return If(intPoints = 1, "T,1,1.6,2.6,31", "T,0")
                              End Function
        Meter.Replies("R"c) = Function(r) "R,0"
        Ui.Do(Sub() F.chkResultsComments.Checked = True)
        Ui.Click(F.btnDownload)
        ' With results comments on, a comments box follows the first dialog, and its text goes
        ' into the file.
        Ui.Press(Ui.Dialog(), "OK")
        Ui.TypeAndPress("good run", "Exit")
        Ui.Sent("R"c)
        Dim strFolder As String = Ui.Get(Function() F.m_strToolTestsResultsDirectory)
        Dim strFile As String = Nothing
        Ui.WaitFor(Function()
                       ' The file is named after the test and its time stamp with colons turned
                       ' into hyphens, and sits in a folder named for the operator ID somewhere
                       ' under the results directory.
                       strFile = IO.Directory.GetFiles(strFolder, "Test1 2026-01-02 10-00-00.csv", IO.SearchOption.AllDirectories).FirstOrDefault()
                       Return strFile IsNot Nothing
                   End Function)
        Assert.Equal(F.EditStringOperatorID.Value.AsString, IO.Path.GetFileName(IO.Path.GetDirectoryName(strFile)))
        ' Seven header lines come first, then one line per point, so the second file's points
        ' start at index 7.
        Assert.Equal({"Test Name: Test1", "Time Stamp: 2026-01-02 10:00:00", "Sensor Serial No: SN1", "Tool Serial No: TSN1",
                      "Starting Datapoint: 5", "No. Of Datapoints: 2", "Comments: good run", "1.5,2.5,30", "1.6,2.6,31"}, IO.File.ReadAllLines(strFile))

        ' In any culture whose decimal separator is a comma, the meter's points are read and the columns split by semicolons.
        Meter.Replies("Q"c) = Function(r) "Q,1,Test2,2026-01-02 11:00:00,SN1,TSN1,5,2"
        intPoints = 0
        ' The culture is set where the program's own events will see it, outside the test's context.
        Dim Culture As Globalization.CultureInfo = Ui.Get(Function() Threading.Thread.CurrentThread.CurrentCulture)
        Using Threading.ExecutionContext.SuppressFlow()
            Ui.Do(Sub() Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pl-PL"))
        End Using
        Try
            Ui.Click(F.btnDownload)
            Ui.Press(Ui.Dialog(), "OK")
            Ui.TypeAndPress("", "Exit")
            ' The second R request ends this download, and waiting until no response is pending
            ' keeps the culture from being restored while the meter is still being answered.
            Ui.Sent("R"c, 2)
            Ui.WaitFor(Function() Not USB_Comm.WaitingForResponse())
        Finally
            ' Restoring in Finally keeps a failed run from leaving later tests in the Polish
            ' culture.
            Using Threading.ExecutionContext.SuppressFlow()
                Ui.Do(Sub() Threading.Thread.CurrentThread.CurrentCulture = Culture)
            End Using
        End Try
        strFile = IO.Directory.GetFiles(strFolder, "Test2 2026-01-02 11-00-00.csv", IO.SearchOption.AllDirectories).Single()
        ' Under pl-PL, 1.5 becomes 1,5, so the columns are split by semicolons instead of commas.
        Assert.Equal({"1,5;2,5;30", "1,6;2,6;31"}, IO.File.ReadAllLines(strFile).Skip(7))
    End Sub

    <Fact>
    Public Sub SensorModelIsReadFromBothTabs()
        Dim F As FormMain = Ui.Program()
        ' One reply fills the sensor model on both the tool test and calibration tabs; b,0 brings
        ' a message and clears the calibration field.
        Meter.Replies("b"c) = Function(r) "b,1,MODEL-X"
        Ui.Click(F.btnReadSensorModel)
        Ui.WaitFor(Function() F.EditStringToolTestsSensorModel.Value.AsString = "MODEL-X" AndAlso F.EditStringSensorModel.Value.AsString = "MODEL-X")
        Meter.Replies("b"c) = Function(r) "b,0"
        Ui.Click(F.btnCalReadSensorModel)
        Assert.Equal("The sensor is not available.", Ui.Answer())
        Ui.WaitFor(Function() F.EditStringSensorModel.Value.AsString = "")
    End Sub

    <Fact>
    Public Sub BoltAuditIsSkippedUnlessAllowedAndForceSensorsLockTheMode()
        Dim F As FormMain = Ui.Program()
        ' With bolt audit not allowed, mode 4 is skipped in the direction of travel: from 3 the
        ' mode moves on to 5, and from 5 back to 3.
        Meter.Replies("_"c) = Function(r) "_,1"
        Ui.Click(F.btnReadCfg)
        Ui.WaitFor(Function() Not F.gbBoltAuditMode.Enabled)
        Ui.Do(Sub() F.cbMode.SelectedIndex = 3)
        Ui.Do(Sub() F.cbMode.SelectedIndex = 4)
        Assert.Equal(5, Ui.Get(Function() F.cbMode.SelectedIndex))
        Ui.Do(Sub() F.cbMode.SelectedIndex = 4)
        Assert.Equal(3, Ui.Get(Function() F.cbMode.SelectedIndex))
        Meter.Replies("_"c) = Function(r) "_,3"
        Ui.Click(F.btnReadCfg)
        Ui.WaitFor(Function() F.gbBoltAuditMode.Enabled)
        ' Once bit 1 is set, mode 4 is kept.
        Ui.Do(Sub() F.cbMode.SelectedIndex = 4)
        Assert.Equal(4, Ui.Get(Function() F.cbMode.SelectedIndex))

        ' Sensor type 1 swaps the units to Lbf and kN and locks the mode at 0; type 0 brings back
        ' the seven units, leaving the defaults for later tests.
        Ui.Do(Sub() F.cbToolTestSensorType.SelectedIndex = 1)
        Assert.Equal({"Lbf", "kN"}, Ui.Get(Function() F.cbToolTestUnits.Items.Cast(Of String)().ToArray()))
        Assert.False(Ui.Get(Function() F.cbMode.Enabled))
        Assert.Equal(0, Ui.Get(Function() F.cbMode.SelectedIndex))
        Ui.Do(Sub() F.cbToolTestSensorType.SelectedIndex = 0)
        Assert.Equal(7, Ui.Get(Function() F.cbToolTestUnits.Items.Count))
    End Sub
End Class
