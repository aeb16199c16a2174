Public Class StartTests

    <Fact>
    Public Sub StartGoesOnlineAndWritesTheSettingsFile()
        Dim F As FormMain = Ui.Program()
        Assert.Equal("Firmware Version: 1.05", Ui.Get(Function() F.lblFirmwareVersion.Text))
        Assert.Equal(Color.Lime, Ui.Get(Function() F.LedCommunications.Indicator.ColorActive))
        Assert.Equal("Serial No: FT1234", Ui.Get(Function() F.lblMeterDeviceSerialNo.Text))
        Assert.Contains("Meter Configuration", Ui.Get(Function() F.TabControl1.TabPages(5).Text))
        Dim Lines() As String = IO.File.ReadAllLines(IO.Path.Combine(Ui.DataPath, "Cytavex Torque Meter.cfg"))
        Assert.Equal("Homer Simpson" & vbTab & ";OperatorID", Lines(0))
        Assert.Equal(9, Lines.Length)
    End Sub

    <Fact>
    Public Sub StatusPollShowsTorqueAndCounts()
        Dim F As FormMain = Ui.Program()
        Meter.Counts = 2345
        Ui.WaitFor(Function() F.SevenSegmentIntegerADCounts.Value.AsInteger = 2345 AndAlso F.SevenSegmentIntegerMeterCalADCounts.Value.AsInteger = 2345)
        Assert.Equal("12.50 Nm", Ui.Get(Function() F.DisplayStringTorque.Value.AsString))
    End Sub

    <Fact>
    Public Sub ClearDataAsksFirstThenSendsP()
        Dim F As FormMain = Ui.Program()
        Ui.Post(Sub() F.btnClear.PerformClick())
        Assert.Equal("Are you sure?", Ui.Answer("Cancel"))
        Ui.Post(Sub() F.btnClear.PerformClick())
        Ui.Answer("OK")
        Ui.Sent("P"c)
        Threading.Thread.Sleep(500)
        Assert.Single(Meter.Requests("P"c))
    End Sub

    <Fact>
    Public Sub SaveRefusesMissingFieldsThenWritesTheFile()
        Dim F As FormMain = Ui.Program()
        Dim strFile As String = IO.Path.Combine(Ui.DataPath, "saved.tst")
        Ui.Do(Sub()
                  F.EditStringToolTestName.Text = ""
                  F.EditStringToolTestsSensorModel.Text = ""
                  F.EditStringToolTestsToolSerialNo.Text = ""
              End Sub)
        Ui.Post(Sub() F.btnSave.PerformClick())
        Assert.Equal("Enter a test name first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringToolTestName.Text = "T1")
        Ui.Post(Sub() F.btnSave.PerformClick())
        Assert.Equal("Enter a sensor model first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringToolTestsSensorModel.Text = "M1")
        Ui.Post(Sub() F.btnSave.PerformClick())
        Assert.Equal("Enter a tool serial number first.", Ui.Answer())
        Ui.Do(Sub() F.EditStringToolTestsToolSerialNo.Text = "S1")
        Ui.Post(Sub() F.btnSave.PerformClick())
        Ui.TypeAndPress(strFile, "Save")
        Ui.WaitFor(Function() IO.File.Exists(strFile))
        Assert.StartsWith("Tool Test File Version: 2.5.0.4", IO.File.ReadAllLines(strFile)(0))
    End Sub
End Class
