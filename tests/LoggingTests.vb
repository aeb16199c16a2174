''' <summary>Jobs 14 and 15: the Data Logging tab.</summary>
<Collection("Program")>
Public Class LoggingTests

    ''' <summary>The sensor's calibration as the meter reports it: 0.01 Nm a count both ways, 100 Nm range, in N.m.</summary>
    Public Shared Sub SensorCalibrationReplies()
        ' Ui.Program runs Meter.Reset, which puts the default V reply back, so callers set these
        ' replies after Ui.Program, as both the logging and the sensor calibration tests do.
        Meter.Replies("G"c) = Function(r) "G,1,1,01/01/2026 08:00:00,MODEL-L,SER-L,0,0,100,5,0.01,0,0.01"
        Meter.Replies("H"c) = Function(r) "H,1,0,30000,0.01,0,0.01,0,-30000,10,-10,0"
        Meter.Replies("V"c) = Function(r) "V,1,MSN1,01/01/2026 08:00:00,0,1.0,0,1.0"
    End Sub

    <Fact>
    Public Sub LoggingPlotsAveragedTorqueAndStopWritesACsv()
        Dim F As FormMain = Ui.Program()
        SensorCalibrationReplies()
        ' W requests get "Y" here rather than the harness default, which echoes the command
        ' character followed by ",1".
        Meter.Replies("W"c) = Function(r) "Y"
        Ui.Do(Sub() F.ModeComboBoxPlotAvg.Value.AsInteger = 4)
        Ui.Click(F.btnStartDataLogging)
        Ui.WaitFor(Function() F.btnStartDataLogging.Text = "Stop")
        For i As Integer = 1 To 8
            ' These frames go straight to the program on the socket, unasked, wrapped in LF and CR
            ' as the harness's replies are.
            Meter.Send(vbLf & "01F40000" & vbCr)
        Next
        ' Eight frames reach the program, but with averaging set to 4 the plot is expected to hold
        ' three points; the CSV below still has all eight.
        Ui.WaitFor(Function() F.Plot1.Channels(0).Points.Count = 3)
        Assert.Equal("Nm", Ui.Get(Function() F.Plot1.Channels(0).TitleText))
        Ui.Click(F.btnStartDataLogging)
        Ui.WaitFor(Function() F.btnStartDataLogging.Text = "Start")
        Ui.Sent("X"c)
        ' The file name starts with the model and serial from the G reply; Single fails if files
        ' from an earlier run still match the pattern.
        Dim strFile As String = IO.Directory.GetFiles(IO.Path.Combine(Ui.DataPath, "Streaming Data Files"), "MODEL-L SER-L *.csv", IO.SearchOption.AllDirectories).Single()
        Dim Lines() As String = IO.File.ReadAllLines(strFile)
        Assert.Equal("# of Datapoints:   8", Lines(3))
        Assert.Equal(Enumerable.Repeat("5,0", 8), Lines.Skip(4))
    End Sub

    <Fact>
    Public Sub RealtimeWindowShowsWhatTheMeterSends()
        Dim F As FormMain = Ui.Program()
        Meter.Replies("]"c) = Function(r) "],1,45.5,12.25,Peak"
        Ui.Click(F.btnRealtime)
        Dim Window As FormRealtime = CType(Ui.Dialog(), FormRealtime)
        Ui.WaitFor(Function() Window.DisplayStringMode.Value.AsString = "Peak")
        Assert.Equal(45.5, Ui.Get(Function() Window.DisplayDoubleAngle.Value.AsDouble))
        Assert.Equal(12.25, Ui.Get(Function() Window.DisplayDoubleTorque.Value.AsDouble))
        Meter.Replies("]"c) = Function(r) "],1,50,13,Track"
        Ui.WaitFor(Function() Window.DisplayStringMode.Value.AsString = "Track")
        Ui.Press(Window, "Exit")
        Ui.WaitFor(Function() F.m_frmRealtime Is Nothing)
    End Sub
End Class
