' Runs the main form's startup, shutdown and saved settings. On load it reads command-line flags
' and loads nine user settings from a text file under the user's application data folder, writing
' defaults when that fails. It then opens USB communication, sets control defaults, removes tabs
' by mode and fills labels and combo lists from a resource manager. ReadCfg and WriteCfg share one
' fixed layout of one setting per line, with the value before a tab-and-semicolon comment, so the
' two must change together. m_blnIgnoreChanges stays True while load sets controls, so the change
' handlers neither send a transducer type nor rewrite the file. Three timers poll meter
' communication, time out a command and count remote test data points.
Imports System.Resources

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strArg As String = "/cfg"
        Dim Arg As String
        ' Any argument equal to /cfg, in any letter case (so /CFG also matches), turns on
        ' configuration mode. Repeated arguments just set the flag again, and nothing ever clears
        ' it here.
        For Each Arg In My.Application.CommandLineArgs
            If (Arg.ToLower = strArg) Then
                m_blnCfgMode = True
            End If
        Next
        ' ResMgr must exist before any GetString call below and before UpdateRevisionDisplay runs,
        ' because both look up every text by key for the current culture.
        ResMgr = New ResourceManager("TorqueMeterInterface_Program.TorqueMeterResource", Reflection.Assembly.GetExecutingAssembly)
        ' Raised before ReadCfg fills the controls. Otherwise the operator ID and two-point
        ' handlers would call WriteCfg partway through the read and overwrite the file with
        ' half-loaded values, and checking rbBridge would send a transducer type before USB is
        ' opened.
        m_blnIgnoreChanges = True
        Me.Text = "Cytavex Torque Meter Interface Program"
        ' temporary fix due to ini file being merged into the program files
        m_blnGarbemexVersion = False
        ' ReadCfg returns False when the file does not exist or cannot be read. The defaults below are then
        ' written out, so later starts read them back.
        If (ReadCfg(CFG_FILENAME) = False) Then
            ' These nine assignments cover every setting ReadCfg reads. Any values a failed read
            ' already applied are therefore replaced, and the file written next is complete.
            EditStringOperatorID.Text = "Homer Simpson"
            rb2PointCalibration.Checked = True
            rb3PointCalibration.Checked = False
            dblAcceptablePercentageChange = 10.0    'Default 10% maximum change in tool reading allowed in calibration
            dblStabilityTime = 5.0                  'Default 5 seconds to be stable before taking a reading
            intAcceptableCountsChange = 50          'Default 50 A/D counts acceptable change in meter reading
            ModeComboBoxPlotAvg.Value.AsInteger = 4 'Default 4 point filter
            m_strToolTestsDirectory = Application.UserAppDataPath
            ' The results path ends in a backslash, while the tool tests path is left exactly as
            ' UserAppDataPath returns it.
            m_strToolTestsResultsDirectory = Application.UserAppDataPath + "\Tool Test Results\"
            chkResultsComments.Checked = True
            ' m_blnIgnoreChanges is still True here, so setting the controls above caused no
            ' earlier write. If this write fails, WriteCfg shows its own message, and load ignores
            ' the False result and carries on.
            WriteCfg(CFG_FILENAME)
        End If
        ' Paired with CloseUSBComm in FormMain_Closed. It runs only after the settings are in
        ' place.
        InitUSBComm()
        cbUnits.SelectedIndex = 0
        ' m_blnIgnoreChanges is still True, so rbBridge's handler runs but sends no transducer
        ' type.
        rbBridge.Checked = True
        btnPrintResults.Enabled = False   'Only enabled after calibration has been tested
        btnPrintMeterCalResults.Enabled = False
        cbMeterMode.SelectedIndex = 0
        cbMeterFilter.SelectedIndex = 0
        cbMeterUnits.SelectedIndex = 0
        cbMuxPosition.SelectedIndex = 0
        cbLTTSensorPosition.SelectedIndex = 0
        cbMeterDirection.SelectedIndex = 0
        cbMeterSensitivity.SelectedIndex = 0
        NumericUpDownMeterMinFirstPeak.Value = 1
        ' From here on, control changes are live, so any handlers on the combos and radio buttons
        ' set below run normally.
        m_blnIgnoreChanges = False
        ' These first selections use whatever items the combos already hold. Several of these
        ' lists are cleared and refilled from resources further down and then reselected at the
        ' same indexes.
        cbToolTestSensorType.SelectedIndex = 0
        cbMode.SelectedIndex = 0
        cbToolTestUnits.SelectedIndex = 0
        cbFilter.SelectedIndex = 0
        cbAutoClearMode.SelectedIndex = 0
        cbAutoClearTime.SelectedIndex = 0
        ' Index 2 is Both in the CW, CCW, Both order filled below.
        cbDirection.SelectedIndex = 2
        cbSensitivity.SelectedIndex = 0
        EditDoubleAngleSetupAngleThreshold.Value.AsDouble = 2
        EditDoubleTA_AngleThreshold.Value.AsDouble = 2
        cbAllowAngleRatchet.SelectedIndex = 0
        ' Index 1 is Normal in the Reversed, Normal order filled below.
        cbAnglePolarity.SelectedIndex = 1
        rbTorqueSensor.Checked = True
        rbBoth.Checked = True

        ' All tab removal and text setting sits in one Try. The first exception shows a message
        ' and skips everything after it, so later labels and lists keep their designer text.
        Try
            ' m_blnGarbemexVersion is set to False just above, so only the Else branch runs as the
            ' code stands. In this branch the meter tabs survive only in configuration mode, at
            ' indexes 4 and 5.
            If (m_blnGarbemexVersion = True) Then
                TabControl1.Controls.Remove(TabRemoteToolTests)
                m_intRemoteToolTestTab = -1
                If (m_blnCfgMode = False) Then 'unless configuration mode is on remove these tabs
                    TabControl1.Controls.Remove(TabMeterCalibration)
                    TabControl1.Controls.Remove(TabMeterConfiguration)
                    m_intMeterCalTab = -1          'setting these to an error number initially so they don't cause the universal tab to be displayed
                    m_intMeterCfgTab = -1
                Else
                    m_intMeterCalTab = 4
                    m_intMeterCfgTab = 5
                End If

            Else
                ' for configuration mode for the universal version
                If (m_blnCfgMode = False) Then                                  'only show this tab if we're in configuration mode.
                    ' The meter calibration tab stays in this branch, and m_intMeterCalTab keeps
                    ' whatever value it already had.
                    TabControl1.Controls.Remove(TabMeterConfiguration)
                    m_intRemoteToolTestTab = 5                                  'no meter configuration tab, so the remote tool tests tab shifts down
                    m_intMeterCfgTab = -1                                       'let this == -1 meaning it's not displayed in universal mode w/o config turned on
                Else
                 ' configuration mode for universal version
                    m_intMeterCfgTab = 5                                        'these are the tabs in the combined release.
                    ' These hard-coded indexes assume the tab order left after the removals.
                    ' Adding or reordering tabs in the designer means updating them, or the wrong
                    ' page gets renamed.
                    m_intRemoteToolTestTab = 6

                End If
                ' removing universal control tab
                TabControl1.Controls.Remove(TabUniversalControl)
            End If


            'Set the forms string values
            TabControl1.TabPages(m_intToolTestTab).Text = ResMgr.GetString("ToolTests", Globalization.CultureInfo.CurrentCulture)
            ' The tool test, angle test, data logging and sensor calibration tab indexes are not
            ' assigned in this method. They are used as they stand.
            TabControl1.TabPages(m_intAngleTestTab).Text = ResMgr.GetString("AngleTests", Globalization.CultureInfo.CurrentCulture)
            TabControl1.TabPages(m_intDataLoggingTab).Text = ResMgr.GetString("DataLogging", Globalization.CultureInfo.CurrentCulture)
            TabControl1.TabPages(m_intSensorCalTab).Text = ResMgr.GetString("SensorCalibration", Globalization.CultureInfo.CurrentCulture)
            ' A value of -1 marks a removed tab. Skipping it avoids TabPages(-1), which would
            ' throw and abort the rest of the Try.
            If Not m_intMeterCalTab = -1 Then
                TabControl1.TabPages(m_intMeterCalTab).Text = ResMgr.GetString("MeterCalibration", Globalization.CultureInfo.CurrentCulture)
            End If
            If Not m_intMeterCfgTab = -1 Then
                TabControl1.TabPages(m_intMeterCfgTab).Text = ResMgr.GetString("MeterConfiguration", Globalization.CultureInfo.CurrentCulture)
            End If
            If Not m_intRemoteToolTestTab = -1 Then
                TabControl1.TabPages(m_intRemoteToolTestTab).Text = ResMgr.GetString("RemoteToolTests", Globalization.CultureInfo.CurrentCulture)
            End If
            ' The firmware label gets only its resource prefix here. UpdateRevisionDisplay later
            ' appends the revision to the same text.
            lblOnline.Text = ResMgr.GetString("Online", Globalization.CultureInfo.CurrentCulture)
            lblFirmwareVersion.Text = ResMgr.GetString("FirmwareVersion", Globalization.CultureInfo.CurrentCulture)
            lblOperator.Text = ResMgr.GetString("OperatorID", Globalization.CultureInfo.CurrentCulture)

            btnOpen.Text = ResMgr.GetString("Open", Globalization.CultureInfo.CurrentCulture)
            btnSave.Text = ResMgr.GetString("Save", Globalization.CultureInfo.CurrentCulture)
            btnSend.Text = ResMgr.GetString("Send", Globalization.CultureInfo.CurrentCulture)
            btnDelete.Text = ResMgr.GetString("DeleteTestInMeter", Globalization.CultureInfo.CurrentCulture)
            btnDownload.Text = ResMgr.GetString("DownloadResults", Globalization.CultureInfo.CurrentCulture)
            btnClear.Text = ResMgr.GetString("ClearDataInMeter", Globalization.CultureInfo.CurrentCulture)
            btnReadSensorModel.Text = ResMgr.GetString("Read", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsTestName.Text = ResMgr.GetString("TestName", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsSensorModel.Text = ResMgr.GetString("SensorModel", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsToolSerialNo.Text = ResMgr.GetString("ToolSerialNo", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsSensorType.Text = ResMgr.GetString("ToolTestsSensorType", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsMode.Text = ResMgr.GetString("ToolTestsMode", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsUnits.Text = ResMgr.GetString("Units", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsFilter.Text = ResMgr.GetString("ToolTestsFilter", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsLowTolerance.Text = ResMgr.GetString("ToolTestsLowTolerance", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsHighTolerance.Text = ResMgr.GetString("ToolTestsHighTolerance", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsAutoClearMode.Text = ResMgr.GetString("ToolTestsAutoClearMode", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsAutoClearTime.Text = ResMgr.GetString("ToolTestsAutoClearTime", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsDirection.Text = ResMgr.GetString("ToolTestsDirection", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsSensitivity.Text = ResMgr.GetString("ToolTestsSensitivity", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsMinFirstPeak.Text = ResMgr.GetString("ToolTestsMinFirstPeak", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsPercentageOfFullScale.Text = ResMgr.GetString("ToolTestsPercentageOfFullScale", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsAngleSetupAngleThreshold.Text = ResMgr.GetString("ToolTestsAngleSetupAngleThreshold", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsAngleSetupAnglePolarity.Text = ResMgr.GetString("ToolTestsAngleSetupAnglePolarity", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsAngleSetupAngleEncoder.Text = ResMgr.GetString("ToolTestsAngleSetupAngleEncoder", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsTAModeAngleThreshold.Text = ResMgr.GetString("ToolTestsTAModeAngleThreshold", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsTorqueThreshold.Text = ResMgr.GetString("ToolTestsTorqueThreshold", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsAllowAngleRatchet.Text = ResMgr.GetString("ToolTestsAllowAngleRatchet", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsComments.Text = ResMgr.GetString("Comments", Globalization.CultureInfo.CurrentCulture)
            lblToolTestsNoOfDatapoints.Text = ResMgr.GetString("NoOfDatapoints", Globalization.CultureInfo.CurrentCulture)
            lblBoltAuditInitialThreshold.Text = ResMgr.GetString("ToolTestsInitialTorqueThreshold", Globalization.CultureInfo.CurrentCulture)
            lblBoltAuditFinalThreshold.Text = ResMgr.GetString("ToolTestsFinalTorqueThreshold", Globalization.CultureInfo.CurrentCulture)
            gbFirstPeakMode.Text = ResMgr.GetString("FirstPeakMode", Globalization.CultureInfo.CurrentCulture)
            gbAngleSetup.Text = ResMgr.GetString("AngleSetup", Globalization.CultureInfo.CurrentCulture)
            gbTAMode.Text = ResMgr.GetString("TAMode", Globalization.CultureInfo.CurrentCulture)
            gbBoltAuditMode.Text = ResMgr.GetString("BoltAudit", Globalization.CultureInfo.CurrentCulture)
            gbSpindleAuditMode.Text = ResMgr.GetString("SpindleAuditMode", Globalization.CultureInfo.CurrentCulture)
            lblSpindleAuditInitialThreshold.Text = ResMgr.GetString("ToolTestsInitialTorqueThreshold", Globalization.CultureInfo.CurrentCulture)
            lblSpindleAuditLowAngleThreshold.Text = ResMgr.GetString("ToolTestsLowAngleThreshold", Globalization.CultureInfo.CurrentCulture)
            lblSpindleAuditHighAngleThreshold.Text = ResMgr.GetString("ToolTestsHighAngleThreshold", Globalization.CultureInfo.CurrentCulture)
            EditDoubleAngleSetupAngleThreshold.TextFormatting.UnitsText = ResMgr.GetString("AuditModeAngleThresholdUnits", Globalization.CultureInfo.CurrentCulture)
            EditDoubleTA_AngleThreshold.TextFormatting.UnitsText = ResMgr.GetString("TAModeAngleThresholdUnits", Globalization.CultureInfo.CurrentCulture)

            'Add sensor types
            cbToolTestSensorType.Items.Clear()
            ' Each list is cleared and refilled in a fixed order, so a SelectedIndex read anywhere
            ' means a position in this order. For example, cbMode runs from 0 for Peak to 5 for
            ' SpindleAudit.
            cbToolTestSensorType.Items.Add(ResMgr.GetString("TorqueSensor", Globalization.CultureInfo.CurrentCulture))
            cbToolTestSensorType.Items.Add(ResMgr.GetString("ForceSensor", Globalization.CultureInfo.CurrentCulture))
            cbToolTestSensorType.SelectedIndex = 0
            cbMode.Items.Clear()
            cbMode.Items.Add(ResMgr.GetString("Peak", Globalization.CultureInfo.CurrentCulture))
            cbMode.Items.Add(ResMgr.GetString("FirstPeak", Globalization.CultureInfo.CurrentCulture))
            cbMode.Items.Add(ResMgr.GetString("Audit", Globalization.CultureInfo.CurrentCulture))
            cbMode.Items.Add(ResMgr.GetString("TorquePlusAngle", Globalization.CultureInfo.CurrentCulture))
            cbMode.Items.Add(ResMgr.GetString("BoltAudit", Globalization.CultureInfo.CurrentCulture))
            cbMode.Items.Add(ResMgr.GetString("SpindleAudit", Globalization.CultureInfo.CurrentCulture))
            cbMode.SelectedIndex = 0
            cbAutoClearMode.Items.Clear()
            cbAutoClearMode.Items.Add(ResMgr.GetString("Manual", Globalization.CultureInfo.CurrentCulture))
            cbAutoClearMode.Items.Add(ResMgr.GetString("Automatic", Globalization.CultureInfo.CurrentCulture))
            cbAutoClearMode.SelectedIndex = 0
            cbDirection.Items.Clear()
            cbDirection.Items.Add(ResMgr.GetString("CW", Globalization.CultureInfo.CurrentCulture))
            cbDirection.Items.Add(ResMgr.GetString("CCW", Globalization.CultureInfo.CurrentCulture))
            cbDirection.Items.Add(ResMgr.GetString("Both", Globalization.CultureInfo.CurrentCulture))
            cbDirection.SelectedIndex = 2
            cbAnglePolarity.Items.Clear()
            cbAnglePolarity.Items.Add(ResMgr.GetString("Reversed", Globalization.CultureInfo.CurrentCulture))
            cbAnglePolarity.Items.Add(ResMgr.GetString("Normal", Globalization.CultureInfo.CurrentCulture))
            cbAnglePolarity.SelectedIndex = 1
            ' cbAngleEncoder is not refilled, so it keeps its designer items and only its
            ' selection is reset.
            cbAngleEncoder.SelectedIndex = 0
            cbSensitivity.Items.Clear()
            cbSensitivity.Items.Add(ResMgr.GetString("Low", Globalization.CultureInfo.CurrentCulture))
            cbSensitivity.Items.Add(ResMgr.GetString("Medium", Globalization.CultureInfo.CurrentCulture))
            cbSensitivity.Items.Add(ResMgr.GetString("High", Globalization.CultureInfo.CurrentCulture))
            cbSensitivity.SelectedIndex = 0
            cbAllowAngleRatchet.Items.Clear()
            cbAllowAngleRatchet.Items.Add(ResMgr.GetString("No", Globalization.CultureInfo.CurrentCulture))
            cbAllowAngleRatchet.Items.Add(ResMgr.GetString("Yes", Globalization.CultureInfo.CurrentCulture))
            cbAllowAngleRatchet.SelectedIndex = 0
            'Datalogging
            chkResultsComments.Text = ResMgr.GetString("RequireComments", Globalization.CultureInfo.CurrentCulture)
            lblAveraging.Text = ResMgr.GetString("Averaging", Globalization.CultureInfo.CurrentCulture)
            btnStartDataLogging.Text = ResMgr.GetString("Start", Globalization.CultureInfo.CurrentCulture)
            ' The axes, label and channel are looked up by their designer names. Renaming them in
            ' the designer breaks these lookups.
            Plot1.XAxes.Item("X-Axis 1").TitleText = ResMgr.GetString("Seconds", Globalization.CultureInfo.CurrentCulture)
            Plot1.YAxes.Item("Y-Axis 1").TitleText = ResMgr.GetString("Torque", Globalization.CultureInfo.CurrentCulture)
            Plot1.Labels.Item("Label 1").Text = ResMgr.GetString("TorqueVsTime", Globalization.CultureInfo.CurrentCulture)
            Plot1.Channels.Item("Channel 1").TitleText = ResMgr.GetString("Torque", Globalization.CultureInfo.CurrentCulture)
            'Sensor Calibration Screen Items
            gbSensorType.Text = ResMgr.GetString("SensorType", Globalization.CultureInfo.CurrentCulture)
            gbTorqueSensorType.Text = ResMgr.GetString("TorqueSensorType", Globalization.CultureInfo.CurrentCulture)
            gbCalibrationType.Text = ResMgr.GetString("CalibrationType", Globalization.CultureInfo.CurrentCulture)
            rbTorqueSensor.Text = ResMgr.GetString("TorqueSensor", Globalization.CultureInfo.CurrentCulture)
            rbForceSensor.Text = ResMgr.GetString("ForceSensor", Globalization.CultureInfo.CurrentCulture)
            rbBridge.Text = ResMgr.GetString("Bridge", Globalization.CultureInfo.CurrentCulture)
            rbBrushless.Text = ResMgr.GetString("Brushless", Globalization.CultureInfo.CurrentCulture)
            rbInternal.Text = ResMgr.GetString("Internal", Globalization.CultureInfo.CurrentCulture)
            chkAngleTransducer.Text = ResMgr.GetString("AngleTransducer", Globalization.CultureInfo.CurrentCulture)
            rbCompression.Text = ResMgr.GetString("Compression_CWTorque", Globalization.CultureInfo.CurrentCulture)
            rbTension.Text = ResMgr.GetString("Tension_CCWTorque", Globalization.CultureInfo.CurrentCulture)
            rbBoth.Text = ResMgr.GetString("Both", Globalization.CultureInfo.CurrentCulture)
            rb2PointCalibration.Text = ResMgr.GetString("TwoPointCalibration", Globalization.CultureInfo.CurrentCulture)
            rb3PointCalibration.Text = ResMgr.GetString("ThreePointCalibration", Globalization.CultureInfo.CurrentCulture)
            lblSensorCalTorque.Text = ResMgr.GetString("Torque", Globalization.CultureInfo.CurrentCulture)
            lblSensorCalADCounts.Text = ResMgr.GetString("ADCounts", Globalization.CultureInfo.CurrentCulture)
            lblSensorModel.Text = ResMgr.GetString("SensorModel", Globalization.CultureInfo.CurrentCulture)
            lblFullScale.Text = ResMgr.GetString("FullScale", Globalization.CultureInfo.CurrentCulture)
            lblSerialNo.Text = ResMgr.GetString("SerialNo", Globalization.CultureInfo.CurrentCulture)
            lblSensorCalInterval.Text = ResMgr.GetString("SensorCalInterval", Globalization.CultureInfo.CurrentCulture)
            btnSensorRead.Text = ResMgr.GetString("ReadFromSensor", Globalization.CultureInfo.CurrentCulture)
            btnCalReadSensorModel.Text = ResMgr.GetString("Read", Globalization.CultureInfo.CurrentCulture)
            btnStart.Text = ResMgr.GetString("Start", Globalization.CultureInfo.CurrentCulture)
            btnPrintResults.Text = ResMgr.GetString("Print", Globalization.CultureInfo.CurrentCulture)
            btnMux.Text = ResMgr.GetString("Mux", Globalization.CultureInfo.CurrentCulture)
            rtbInstructions.Text = ResMgr.GetString("SensorCalStartInstructions", Globalization.CultureInfo.CurrentCulture)
            'Meter Calibration Screen Items
            lblMeterCalTorque.Text = ResMgr.GetString("Torque", Globalization.CultureInfo.CurrentCulture)
            lblMeterCalADCounts.Text = ResMgr.GetString("ADCounts", Globalization.CultureInfo.CurrentCulture)
            lblMeterSerialNo.Text = ResMgr.GetString("MeterSerialNo", Globalization.CultureInfo.CurrentCulture)
            btnStartMeterCal.Text = ResMgr.GetString("Start", Globalization.CultureInfo.CurrentCulture)
            btnPrintMeterCalResults.Text = ResMgr.GetString("Print", Globalization.CultureInfo.CurrentCulture)
            rtbMeterCalInstructions.Text = ResMgr.GetString("MeterCalStartInstructions", Globalization.CultureInfo.CurrentCulture)

        Catch ex As Exception
            ' A failure shows its message and leaves the form open with whatever had been set up
            ' to that point.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Form Main Load")
        End Try
    End Sub

    Private Sub FormMain_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Releases the USB link that InitUSBComm opened during load.
        CloseUSBComm()
    End Sub

    Private Sub MenuFileAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileAbout.Click
        Dim FormAbout As New AboutBox1

        FormAbout.ShowDialog(Me)
    End Sub

    Private Sub MenuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads all the user settable information stored in a configuration file 
    ''' </summary>
    ''' <returns>Returns true if the file exist and was able to be read</returns>
    ''' <remarks>Will return false if the file does not exist.  First time running the program
    ''' will initialize a cfg file and store all default information
    ''' <history>
    ''' Date        Comment
    ''' 03-08-16    Created
    ''' </history>
    ''' </remarks>
    Function ReadCfg(ByRef strFileName As String) As Boolean

        ' Used to hold the calibration-type value read from the file.
        Dim intTemp As Integer
        Dim strLine As String
        Dim strArray() As String
        Dim objStreamReader As System.IO.StreamReader = Nothing

        ' The path is formed by plain concatenation with no separator added, so strFileName must
        ' bring its own leading separator to land inside the application data folder.
        If Not System.IO.File.Exists(Application.UserAppDataPath + strFileName) Then
            Return False
        End If

        Try
            objStreamReader = System.IO.File.OpenText(Application.UserAppDataPath + strFileName)
            strLine = objStreamReader.ReadLine 'Operator ID
            ' Splitting on the two-character string of a tab followed by a semicolon leaves the
            ' value in element 0 and the written comment in element 1. For example, "10" + tab +
            ' ";Calibration stablity window in percentage" yields "10". A line without that
            ' delimiter comes back whole as element 0.
            strArray = Split(strLine, vbTab + ";")
            ' Read verbatim, so an operator ID containing a tab followed by a semicolon would come
            ' back cut short.
            EditStringOperatorID.Value.AsString = strArray(0)
            strLine = objStreamReader.ReadLine 'Calibration type
            strArray = Split(strLine, vbTab + ";")
            ' The value must fit a Short. Zero selects two-point calibration, and any other
            ' number, such as the "1" WriteCfg writes, selects three-point.
            intTemp = Short.Parse(strArray(0))
            If intTemp = 0 Then
                rb2PointCalibration.Checked = True
                rb3PointCalibration.Checked = False
            Else
                rb2PointCalibration.Checked = False
                rb3PointCalibration.Checked = True
            End If
            strLine = objStreamReader.ReadLine 'acceptable percentage change in tranducer value
            strArray = Split(strLine, vbTab + ";")
            ' Double.Parse uses the current culture, as does ToString in WriteCfg, so values
            ' round-trip only under the same culture. For example, "2,5" written with a comma
            ' decimal separator reads back as 25 where the comma is a group separator.
            dblAcceptablePercentageChange = Double.Parse(strArray(0))
            strLine = objStreamReader.ReadLine 'stability time
            strArray = Split(strLine, vbTab + ";")
            dblStabilityTime = Double.Parse(strArray(0))
            strLine = objStreamReader.ReadLine 'acceptable percentage change in meter counts value
            strArray = Split(strLine, vbTab + ";")
            ' A short file or an empty or non-numeric value makes Parse throw, and the Catch below
            ' returns False.
            intAcceptableCountsChange = Integer.Parse(strArray(0))
            strLine = objStreamReader.ReadLine 'Plot Averaging
            strArray = Split(strLine, vbTab + ";")
            ' The value goes straight into the plot averaging control without any range check
            ' here.
            ModeComboBoxPlotAvg.Value.AsInteger = Integer.Parse(strArray(0))
            strLine = objStreamReader.ReadLine 'Cytavex Torque Meter Interface directory for Tool Tests
            strArray = Split(strLine, vbTab + ";")
            ' Both directory paths are taken as written, with no check that the folders exist.
            m_strToolTestsDirectory = strArray(0)
            strLine = objStreamReader.ReadLine 'Tool Tests Results folder
            strArray = Split(strLine, vbTab + ";")
            m_strToolTestsResultsDirectory = strArray(0)
            strLine = objStreamReader.ReadLine 'Comments requires/not
            strArray = Split(strLine, vbTab + ";")
            ' Only the exact text "True", which is what Boolean.ToString writes, checks the box.
            ' "true" or any other text clears it.
            chkResultsComments.Checked = IIf("True" = strArray(0), True, False)
            objStreamReader.Close()
            ' Every setting line has been applied by this point. The stream is closed here on
            ' success and in the Catch on failure.
            Return True
        Catch ex As Exception
            ' A short or damaged file is read as a missing one, so the defaults are used and written out.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
            ' Settings applied before the failing line stay in place until load overwrites them
            ' with its defaults.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes out the configuration file used to store the user settings
    ''' </summary>
    ''' <returns>Returns true if file was able to be read.  Will return false if file
    ''' could not be written to</returns>
    ''' <remarks>Will always be able to write out but the use can pass in a file name that is 
    ''' invalid and cause an error.</remarks>
    Function WriteCfg(ByRef strFileName As String) As Boolean

        Dim objStreamWriter As System.IO.StreamWriter

        Try
            ' CreateText creates the file or truncates an existing one, so each call rewrites
            ' every setting from the current control and field values.
            objStreamWriter = System.IO.File.CreateText(Application.UserAppDataPath + strFileName)
            ' The lines are written in the same order ReadCfg reads them. Inserting or moving a
            ' line in one method shifts every later value in the other.
            objStreamWriter.WriteLine(EditStringOperatorID.Value.AsString + vbTab + ";OperatorID")
            ' Writes "0" for two-point and "1" for three-point, which ReadCfg maps back by testing
            ' for zero.
            objStreamWriter.WriteLine(IIf(rb2PointCalibration.Checked, "0", "1") + vbTab + ";Calibration method")
            ' Formatted with the current culture, which is the same culture ReadCfg parses with.
            objStreamWriter.WriteLine(dblAcceptablePercentageChange.ToString + vbTab + ";Calibration stablity window in percentage")
            objStreamWriter.WriteLine(dblStabilityTime.ToString + vbTab + ";Calibration stability time in seconds")
            objStreamWriter.WriteLine(intAcceptableCountsChange.ToString + vbTab + ";Meter Calibration stablity window in A/D counts")
            objStreamWriter.WriteLine(ModeComboBoxPlotAvg.Value.AsInteger.ToString + vbTab + ";Plot Averaging")
            ' A directory path that itself contains a tab followed by a semicolon would be cut at
            ' that point on the next read.
            objStreamWriter.WriteLine(m_strToolTestsDirectory + vbTab + ";Tool Tests Directory")
            objStreamWriter.WriteLine(m_strToolTestsResultsDirectory + vbTab + ";Tool Tests Results Directory")
            ' Boolean.ToString writes "True" or "False", which matches ReadCfg's exact comparison.
            objStreamWriter.WriteLine(chkResultsComments.Checked.ToString + vbTab + ";Tool Tests Results Comments")
            objStreamWriter.Flush()
            objStreamWriter.Close()
            Return True
        Catch ex As Exception
            ' The message box is the only report of a failed write. Callers in this file do not
            ' check the result.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Write Cfg")
            Return False
        End Try

    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping the timer during CheckMeterComm and restarting it afterwards makes the interval
        ' count from the end of each check, so ticks do not pile up behind a slow check.
        Timer1.Enabled = False
        CheckMeterComm()
        Timer1.Enabled = True
        If m_blnRealtimeRequested = True Then
            ' The flag is cleared before the click, so a request raised while the click runs is
            ' kept for the next tick. Each request produces exactly one click.
            m_blnRealtimeRequested = False
            btnRealtime.PerformClick()
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Disabling the timer after CommTimeout makes it fire once each time it is enabled.
        CommTimeout()
        Timer2.Enabled = False
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Same stop-and-restart pattern as Timer1. The timer keeps ticking while no remote test is
        ' in progress, but then does nothing.
        Timer3.Enabled = False
        If m_blnRemoteToolTestInProgress Then
            'Get the number of data points in current tool test
            GetNoOfToolTestDataPoints()
        End If
        Timer3.Enabled = True
    End Sub

    Sub UpdateRevisionDisplay(ByVal strRevision As String)
        ' The revision is appended directly to the resource text, so any space or separator must
        ' come from the resource string.
        lblFirmwareVersion.Text = ResMgr.GetString("FirmwareVersion", Globalization.CultureInfo.CurrentCulture) + strRevision
    End Sub

    Sub UpdateUSBDeviceSerialNo(ByVal strSerialNo As String)
        ' Unlike the other labels, this prefix is a fixed string and does not come from ResMgr.
        lblMeterDeviceSerialNo.Text = "Serial No: " + strSerialNo
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        BeginCalibration()
        CalibrationLogic(65536)
    End Sub

    Private Sub btnPrintResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintResults.Click
        'Send results setup to spreadsheets.
        FpSpread1.ActiveSheet.PrintInfo.Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
        FpSpread1.ActiveSheet.PrintInfo.UseSmartPrint = True
        FpSpread1.PrintSheet(0)
    End Sub

    Function GetTransducerType() As Integer
        ' The first checked radio button wins. If none is checked, the result is -1.
        If rbBridge.Checked Then
            Return BRIDGE_TRANSDUCER_TYPE
        ElseIf rbBrushless.Checked Then
            Return BRUSHLESS_TRANSDUCER_TYPE
        ElseIf rbInternal.Checked Then
            Return INTERNAL_TRANSDUCER_TYPE
        Else
            Return -1
        End If
    End Function

    Sub SetTransducerType()
        ' Whatever GetTransducerType returns, -1 included, is passed straight to
        ' SendTransducerType.
        SendTransducerType(GetTransducerType)
    End Sub

    Private Sub rbBridge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBridge.CheckedChanged
        If Not m_blnIgnoreChanges Then
            ' CheckedChanged fires on both the button losing its check and the one gaining it.
            ' Testing Checked sends one message per switch: going from Bridge to Brushless, this
            ' handler skips and rbBrushless's handler sends.
            If rbBridge.Checked Then
                SetTransducerType()
            End If
        End If
    End Sub

    Private Sub rbBrushless_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBrushless.CheckedChanged
        If Not m_blnIgnoreChanges Then
            If rbBrushless.Checked Then
                SetTransducerType()
            End If
        End If
    End Sub

    Private Sub rbInternal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInternal.CheckedChanged
        If Not m_blnIgnoreChanges Then
            If rbInternal.Checked Then
                SetTransducerType()
            End If
        End If
    End Sub

    Private Sub EditStringOperatorID_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueStringEventArgs) Handles EditStringOperatorID.ValueChanged
        If Not m_blnIgnoreChanges Then
            ' Each edit rewrites the whole file, not just the operator ID line.
            WriteCfg(CFG_FILENAME)
        End If
    End Sub

    Private Sub rb2PointCalibration_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb2PointCalibration.CheckedChanged
        ' Fires on both check and uncheck of this button, and either way the file is rewritten.
        ' WriteCfg writes "0" when it is checked and "1" otherwise.
        If Not m_blnIgnoreChanges Then
            WriteCfg(CFG_FILENAME)
        End If
    End Sub

    Private Sub btnSensorRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSensorRead.Click
        ReadCalibrationData1()
    End Sub

    Private Sub btnDelCalibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteToolCalibration.Click
        ' The model is checked first, then the serial number, then confirmation, and only an OK
        ' answer deletes. The tests are on length alone, so text made of spaces passes.
        If EditStringSensorModel.Value.AsString.Length = 0 Then
            MsgBox(ResMgr.GetString("EnterASensorModelFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, ResMgr.GetString("CalibrationError", Globalization.CultureInfo.CurrentCulture))
        ElseIf EditStringSensorSerialNo.Value.AsString.Length = 0 Then
            MsgBox(ResMgr.GetString("EnterASensorSerialNumberFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, ResMgr.GetString("CalibrationError", Globalization.CultureInfo.CurrentCulture))
        ElseIf MsgBoxResult.Ok = MsgBox(ResMgr.GetString("AreYouSure", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.OkCancel + MsgBoxStyle.Question, ResMgr.GetString("DeleteCalibration", Globalization.CultureInfo.CurrentCulture)) Then
            DeleteCalibration(EditStringSensorModel.Value.AsString, EditStringSensorSerialNo.Value.AsString)
        End If
    End Sub

End Class
