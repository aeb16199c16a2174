Imports System.Reflection

''' <summary>Jobs 1 to 5: start, live reading, meter configuration, settings, the File menu.</summary>
<Collection("Program")>
Public Class StartTests

    ''' <summary>
    ''' Reads the settings file from disk on every call, so each assertion sees what the program
    ''' last wrote.
    ''' </summary>
    Private Shared Function CfgLines() As String()
        Return IO.File.ReadAllLines(IO.Path.Combine(Ui.DataPath, "Cytavex Torque Meter.cfg"))
    End Function

    <Fact>
    Public Sub StartGoesOnlineAndWritesTheSettingsFile()
        Dim F As FormMain = Ui.Program()
        Assert.Equal("Firmware Version: 1.05", Ui.Get(Function() F.lblFirmwareVersion.Text))
        Assert.Equal(Color.Lime, Ui.Get(Function() F.LedCommunications.Indicator.ColorActive))
        Assert.Equal("Serial No: FT1234", Ui.Get(Function() F.lblMeterDeviceSerialNo.Text))
        ' Nine lines are expected, each a value followed by a tab and a label, with the operator
        ' ID first.
        Assert.Equal(9, CfgLines().Length)
        Assert.EndsWith(vbTab & ";OperatorID", CfgLines()(0))
    End Sub

    <Fact>
    Public Sub WithNoMeterItSaysSoAndStaysOffline()
        Dim F As FormMain = Ui.Program()
        ' Clearing the address makes the next meter search find nothing; the search is posted so
        ' the test can answer the message box it raises.
        Environment.SetEnvironmentVariable("METER_ADDRESS", Nothing)
        Ui.Post(Sub() USB_Comm.InitUSBComm())
        Assert.Equal("No torque meter device found.", Ui.Answer())
        Threading.Thread.Sleep(500)
        Assert.False(Ui.Get(Function() USB_Comm.MeterOnline(0)))
        ' Tests in the Program collection run one after another on the same program, so the
        ' address is pointed back at the local meter port and the program is brought online again
        ' for the next test.
        Environment.SetEnvironmentVariable("METER_ADDRESS", "127.0.0.1:" & Meter.Port)
        Ui.Do(Sub() USB_Comm.InitUSBComm())
        Ui.Program()
    End Sub

    <Fact>
    Public Sub StatusPollShowsTorqueAndCounts()
        Dim F As FormMain = Ui.Program()
        ' The count reaches the screen only on a later status poll, so WaitFor is used and both
        ' the main and calibration displays are checked.
        Meter.Counts = 2345
        Ui.WaitFor(Function() F.SevenSegmentIntegerADCounts.Value.AsInteger = 2345 AndAlso F.SevenSegmentIntegerMeterCalADCounts.Value.AsInteger = 2345)
        Assert.Equal("12.50 Nm", Ui.Get(Function() F.DisplayStringTorque.Value.AsString))
        Assert.Equal("12.50 Nm", Ui.Get(Function() F.DisplayStringMeterCalTorque.Value.AsString))
    End Sub

    <Fact>
    Public Sub MeterConfigurationIsReadAndSentAsBits()
        Dim F As FormMain = Ui.Program()
        Assert.Equal("Meter Configuration", Ui.Get(Function() F.TabControl1.TabPages(5).Text))
        ' Answering the read with 2 sets only bit 1, so item 1 is ticked and item 0 is not;
        ' ticking item 0 as well gives bits 0 and 1, the value 3, sent as ^3.
        Meter.Replies("_"c) = Function(r) "_,2"
        Ui.Click(F.btnReadCfg)
        Ui.WaitFor(Function() F.CheckedListBoxMeterCfg.GetItemChecked(1) AndAlso Not F.CheckedListBoxMeterCfg.GetItemChecked(0))
        Ui.Do(Sub() F.CheckedListBoxMeterCfg.SetItemChecked(0, True))
        Ui.Click(F.btnSendCfg)
        Assert.Equal("Meter configuration written.", Ui.Answer())
        Assert.Equal("^3", Ui.Sent("^"c)(0))
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenWhenChangedAndReadBack()
        Dim F As FormMain = Ui.Program()
        ' Each change is written to the settings file as it happens; the average box is saved only
        ' on validation, which setting its value does not raise, so OnValidated is called through
        ' reflection.
        Ui.Do(Sub()
                  F.EditStringOperatorID.Text = "Marge"
                  F.rb3PointCalibration.Checked = True
                  F.chkResultsComments.Checked = False
                  F.ModeComboBoxPlotAvg.Value.AsInteger = 8
                  GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.ModeComboBoxPlotAvg, {EventArgs.Empty})
              End Sub)
        Dim Lines() As String = CfgLines()
        Assert.Equal("Marge" & vbTab & ";OperatorID", Lines(0))
        Assert.StartsWith("1" & vbTab, Lines(1))
        Assert.StartsWith("8" & vbTab, Lines(5))
        Assert.StartsWith("False" & vbTab, Lines(8))
        ' A cut-off settings file is read as a missing one, so the defaults take its place.
        IO.File.WriteAllLines(IO.Path.Combine(Ui.DataPath, "Cut.cfg"), Lines.Take(3))
        Assert.False(Ui.Get(Function() F.ReadCfg("\Cut.cfg")))
        Ui.Do(Sub()
                  ' Changes are ignored while the controls take other values, so the file on disk
                  ' keeps the written settings and ReadCfg can be seen putting them back.
                  F.m_blnIgnoreChanges = True
                  F.EditStringOperatorID.Text = "Bart"
                  F.rb2PointCalibration.Checked = True
                  F.chkResultsComments.Checked = True
                  F.ModeComboBoxPlotAvg.Value.AsInteger = 2
                  F.ReadCfg("\Cytavex Torque Meter.cfg")
                  F.m_blnIgnoreChanges = False
              End Sub)
        Assert.Equal("Marge", Ui.Get(Function() F.EditStringOperatorID.Value.AsString))
        Assert.True(Ui.Get(Function() F.rb3PointCalibration.Checked))
        Assert.False(Ui.Get(Function() F.chkResultsComments.Checked))
        Assert.Equal(8, Ui.Get(Function() F.ModeComboBoxPlotAvg.Value.AsInteger))
        ' These values are left for later tests: two-point calibration, comments on and an average
        ' of 4, each written to the file as it changes.
        Ui.Do(Sub()
                  F.rb2PointCalibration.Checked = True
                  F.chkResultsComments.Checked = True
                  F.ModeComboBoxPlotAvg.Value.AsInteger = 4
              End Sub)
    End Sub

    <Fact>
    Public Sub FileMenuShowsAboutAndExitCloses()
        Dim F As FormMain = Ui.Program()
        ' The About box is modal, so opening it is posted and the dialog is fetched afterwards.
        Ui.Post(Sub() F.MenuFileAbout.PerformClick())
        Dim About As Form = Ui.Dialog()
        Assert.Equal("Version 2.5.0.4", Ui.Get(Function() Ui.Find(Of Label)(About, "Version 2.5.0.4").Text))
        Ui.Press(About, "OK")
        Dim blnClosing As Boolean = False
        ' The handler cancels the close, so Exit can be checked without closing the form that
        ' later tests share; it is removed in the same UI call.
        Dim Keep As FormClosingEventHandler = Sub(s, e)
                                                  blnClosing = True
                                                  e.Cancel = True
                                              End Sub
        Ui.Do(Sub()
                  AddHandler F.FormClosing, Keep
                  F.MenuFileExit.PerformClick()
                  RemoveHandler F.FormClosing, Keep
              End Sub)
        Assert.True(blnClosing)
    End Sub
End Class
