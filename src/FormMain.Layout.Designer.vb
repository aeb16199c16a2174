Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Dim ModeComboBoxItem1 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem3 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem4 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem5 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem6 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem7 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem8 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem9 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem10 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem2 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem
        Dim PlotChannelTrace1 As Iocomp.Classes.PlotChannelTrace = New Iocomp.Classes.PlotChannelTrace
        Dim PlotDataCursorXY1 As Iocomp.Classes.PlotDataCursorXY = New Iocomp.Classes.PlotDataCursorXY
        Dim PlotDataView1 As Iocomp.Classes.PlotDataView = New Iocomp.Classes.PlotDataView
        Dim PlotLabelBasic1 As Iocomp.Classes.PlotLabelBasic = New Iocomp.Classes.PlotLabelBasic
        Dim PlotLegendBasic1 As Iocomp.Classes.PlotLegendBasic = New Iocomp.Classes.PlotLegendBasic
        Dim PlotXAxis1 As Iocomp.Classes.PlotXAxis = New Iocomp.Classes.PlotXAxis
        Dim PlotYAxis1 As Iocomp.Classes.PlotYAxis = New Iocomp.Classes.PlotYAxis
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabToolTests = New System.Windows.Forms.TabPage
        Me.EditIntegerToolTestsNoOfDatapoints = New Iocomp.Instrumentation.Standard.EditInteger
        Me.lblToolTestsNoOfDatapoints = New System.Windows.Forms.Label
        Me.btnReadSensorModel = New System.Windows.Forms.Button
        Me.chkResultsComments = New System.Windows.Forms.CheckBox
        Me.cbToolTestSensorType = New System.Windows.Forms.ComboBox
        Me.lblToolTestsSensorType = New System.Windows.Forms.Label
        Me.EditStringToolTestsToolSerialNo = New Iocomp.Instrumentation.Standard.EditString
        Me.lblToolTestsToolSerialNo = New System.Windows.Forms.Label
        Me.btnDownload = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.lblToolTestsComments = New System.Windows.Forms.Label
        Me.rtbToolTestComments = New System.Windows.Forms.RichTextBox
        Me.EditStringToolTestName = New Iocomp.Instrumentation.Standard.EditString
        Me.lblToolTestsTestName = New System.Windows.Forms.Label
        Me.EditStringToolTestsSensorModel = New Iocomp.Instrumentation.Standard.EditString
        Me.lblToolTestsSensorModel = New System.Windows.Forms.Label
        Me.cbDirection = New System.Windows.Forms.ComboBox
        Me.lblToolTestsDirection = New System.Windows.Forms.Label
        Me.gbFirstPeakMode = New System.Windows.Forms.GroupBox
        Me.lblToolTestsPercentageOfFullScale = New System.Windows.Forms.Label
        Me.NumericUpDownMinFirstPeak = New System.Windows.Forms.NumericUpDown
        Me.lblToolTestsMinFirstPeak = New System.Windows.Forms.Label
        Me.cbSensitivity = New System.Windows.Forms.ComboBox
        Me.lblToolTestsSensitivity = New System.Windows.Forms.Label
        Me.cbAutoClearTime = New System.Windows.Forms.ComboBox
        Me.lblToolTestsAutoClearTime = New System.Windows.Forms.Label
        Me.cbAutoClearMode = New System.Windows.Forms.ComboBox
        Me.lblToolTestsAutoClearMode = New System.Windows.Forms.Label
        Me.EditDoubleHighTolerance = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblToolTestsHighTolerance = New System.Windows.Forms.Label
        Me.EditDoubleLowTolerance = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblToolTestsLowTolerance = New System.Windows.Forms.Label
        Me.cbFilter = New System.Windows.Forms.ComboBox
        Me.lblToolTestsFilter = New System.Windows.Forms.Label
        Me.cbToolTestUnits = New System.Windows.Forms.ComboBox
        Me.lblToolTestsUnits = New System.Windows.Forms.Label
        Me.cbMode = New System.Windows.Forms.ComboBox
        Me.lblToolTestsMode = New System.Windows.Forms.Label
        Me.TabAngleTests = New System.Windows.Forms.TabPage
        Me.gbSpindleAuditMode = New System.Windows.Forms.GroupBox
        Me.lblSpindleAuditHighAngleThreshold = New System.Windows.Forms.Label
        Me.EditDoubleSpindleAuditHighAngleThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblSpindleAuditLowAngleThreshold = New System.Windows.Forms.Label
        Me.EditDoubleSpindleAuditLowAngleThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.EditDoubleSpindleAuditInitialTorqueThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblSpindleAuditInitialThreshold = New System.Windows.Forms.Label
        Me.gbBoltAuditMode = New System.Windows.Forms.GroupBox
        Me.EditDoubleBoltAuditFinalThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblBoltAuditFinalThreshold = New System.Windows.Forms.Label
        Me.EditDoubleBoltAuditInitialThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblBoltAuditInitialThreshold = New System.Windows.Forms.Label
        Me.gbAngleSetup = New System.Windows.Forms.GroupBox
        Me.cbAngleEncoder = New System.Windows.Forms.ComboBox
        Me.lblToolTestsAngleSetupAngleEncoder = New System.Windows.Forms.Label
        Me.lblToolTestsAngleSetupAngleThreshold = New System.Windows.Forms.Label
        Me.EditDoubleAngleSetupAngleThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.cbAnglePolarity = New System.Windows.Forms.ComboBox
        Me.lblToolTestsAngleSetupAnglePolarity = New System.Windows.Forms.Label
        Me.gbTAMode = New System.Windows.Forms.GroupBox
        Me.cbAllowAngleRatchet = New System.Windows.Forms.ComboBox
        Me.lblToolTestsAllowAngleRatchet = New System.Windows.Forms.Label
        Me.EditDoubleTA_TorqueThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblToolTestsTorqueThreshold = New System.Windows.Forms.Label
        Me.EditDoubleTA_AngleThreshold = New Iocomp.Instrumentation.Standard.EditDouble
        Me.lblToolTestsTAModeAngleThreshold = New System.Windows.Forms.Label
        Me.TabDataLogging = New System.Windows.Forms.TabPage
        Me.btnRealtime = New System.Windows.Forms.Button
        Me.ModeComboBoxPlotAvg = New Iocomp.Instrumentation.Standard.ModeComboBox
        Me.lblAveraging = New System.Windows.Forms.Label
        Me.btnStartDataLogging = New System.Windows.Forms.Button
        Me.Plot1 = New Iocomp.Instrumentation.Plotting.Plot
        Me.PlotToolBarStandard1 = New Iocomp.Instrumentation.Plotting.PlotToolBarStandard
        Me.PlotToolBarButton1 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton2 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton3 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton4 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton5 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton6 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton7 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton8 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton9 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton10 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton11 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton12 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton13 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton14 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton15 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton16 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton17 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton18 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton19 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton20 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton21 = New Iocomp.Classes.PlotToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabSensorCalibration = New System.Windows.Forms.TabPage
        Me.btnDeleteToolCalibration = New System.Windows.Forms.Button
        Me.btnUpdateCalInterval = New System.Windows.Forms.Button
        Me.NumericUpDownSensorCalInterval = New System.Windows.Forms.NumericUpDown
        Me.lblSensorCalInterval = New System.Windows.Forms.Label
        Me.btnCalReadSensorModel = New System.Windows.Forms.Button
        Me.gbCalibrationType = New System.Windows.Forms.GroupBox
        Me.rbTension = New System.Windows.Forms.RadioButton
        Me.rbCompression = New System.Windows.Forms.RadioButton
        Me.rbBoth = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rb2PointCalibration = New System.Windows.Forms.RadioButton
        Me.rb3PointCalibration = New System.Windows.Forms.RadioButton
        Me.gbTorqueSensorType = New System.Windows.Forms.GroupBox
        Me.rbBridge = New System.Windows.Forms.RadioButton
        Me.rbBrushless = New System.Windows.Forms.RadioButton
        Me.chkAngleTransducer = New System.Windows.Forms.CheckBox
        Me.rbInternal = New System.Windows.Forms.RadioButton
        Me.gbSensorType = New System.Windows.Forms.GroupBox
        Me.rbTorqueSensor = New System.Windows.Forms.RadioButton
        Me.rbForceSensor = New System.Windows.Forms.RadioButton
        Me.btnMux = New System.Windows.Forms.Button
        Me.SevenSegmentIntegerADCounts = New Iocomp.Instrumentation.Standard.SevenSegmentInteger
        Me.DisplayStringTorque = New Iocomp.Instrumentation.Standard.DisplayString
        Me.lblSensorCalTorque = New System.Windows.Forms.Label
        Me.btnPrintResults = New System.Windows.Forms.Button
        Me.EditStringSensorSerialNo = New Iocomp.Instrumentation.Standard.EditString
        Me.lblSerialNo = New System.Windows.Forms.Label
        Me.lblSensorCalADCounts = New System.Windows.Forms.Label
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.cbUnits = New System.Windows.Forms.ComboBox
        Me.EditDoubleFullScale = New Iocomp.Instrumentation.Standard.EditDouble
        Me.EditStringSensorModel = New Iocomp.Instrumentation.Standard.EditString
        Me.lblFullScale = New System.Windows.Forms.Label
        Me.lblSensorModel = New System.Windows.Forms.Label
        Me.btnStart = New System.Windows.Forms.Button
        Me.rtbInstructions = New System.Windows.Forms.RichTextBox
        Me.btnSensorRead = New System.Windows.Forms.Button
        Me.TabMeterCalibration = New System.Windows.Forms.TabPage
        Me.btnReadMeterSerialNo = New System.Windows.Forms.Button
        Me.btnChangeMeterSerialNo = New System.Windows.Forms.Button
        Me.btnChangeCorrectionFactor = New System.Windows.Forms.Button
        Me.DisplayDoubleMeterCorrectionFactor = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.Label5 = New System.Windows.Forms.Label
        Me.SevenSegmentIntegerMeterCalADCounts = New Iocomp.Instrumentation.Standard.SevenSegmentInteger
        Me.DisplayStringMeterCalTorque = New Iocomp.Instrumentation.Standard.DisplayString
        Me.lblMeterCalTorque = New System.Windows.Forms.Label
        Me.EditStringMeterSerialNo = New Iocomp.Instrumentation.Standard.EditString
        Me.lblMeterSerialNo = New System.Windows.Forms.Label
        Me.lblMeterCalADCounts = New System.Windows.Forms.Label
        Me.FpSpread2 = New FarPoint.Win.Spread.FpSpread
        Me.SheetView1 = New FarPoint.Win.Spread.SheetView
        Me.btnStartMeterCal = New System.Windows.Forms.Button
        Me.rtbMeterCalInstructions = New System.Windows.Forms.RichTextBox
        Me.btnPrintMeterCalResults = New System.Windows.Forms.Button
        Me.TabMeterConfiguration = New System.Windows.Forms.TabPage
        Me.btnSendCfg = New System.Windows.Forms.Button
        Me.btnReadCfg = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckedListBoxMeterCfg = New System.Windows.Forms.CheckedListBox
        Me.TabRemoteToolTests = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.SwitchLeverLTTSensor = New Iocomp.Instrumentation.Professional.SwitchLever
        Me.Label10 = New System.Windows.Forms.Label
        Me.SevenSegmentIntegerRemoteToolTestDataPoints = New Iocomp.Instrumentation.Standard.SevenSegmentInteger
        Me.DisplayStringRemoteToolTestResponse = New Iocomp.Instrumentation.Standard.DisplayString
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnStopTest = New System.Windows.Forms.Button
        Me.btnStartTest = New System.Windows.Forms.Button
        Me.btnSelectTest = New System.Windows.Forms.Button
        Me.EditStringRemoteToolTestToolSerialNo = New Iocomp.Instrumentation.Standard.EditString
        Me.Label6 = New System.Windows.Forms.Label
        Me.EditStringRemoteToolTestTestName = New Iocomp.Instrumentation.Standard.EditString
        Me.Label7 = New System.Windows.Forms.Label
        Me.EditStringRemoteToolTestSensorModel = New Iocomp.Instrumentation.Standard.EditString
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabUniversalControl = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumericUpDownMeterMinFirstPeak = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbMeterSensitivity = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cbMeterDirection = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbLTTSensorPosition = New System.Windows.Forms.ComboBox
        Me.lblLTTSensor = New System.Windows.Forms.Label
        Me.cbMeterUnits = New System.Windows.Forms.ComboBox
        Me.lblUnits = New System.Windows.Forms.Label
        Me.cbMuxPosition = New System.Windows.Forms.ComboBox
        Me.lblMuxPosition = New System.Windows.Forms.Label
        Me.cbMeterFilter = New System.Windows.Forms.ComboBox
        Me.lblFilter = New System.Windows.Forms.Label
        Me.cbMeterMode = New System.Windows.Forms.ComboBox
        Me.lblMeterMode = New System.Windows.Forms.Label
        Me.lblFirmwareVersion = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuFileExit = New System.Windows.Forms.MenuItem
        Me.MenuFileAbout = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.LedCommunications = New Iocomp.Instrumentation.Standard.Led
        Me.lblOnline = New System.Windows.Forms.Label
        Me.lblOperator = New System.Windows.Forms.Label
        Me.EditStringOperatorID = New Iocomp.Instrumentation.Standard.EditString
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.lblMeterDeviceSerialNo = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabToolTests.SuspendLayout()
        Me.gbFirstPeakMode.SuspendLayout()
        CType(Me.NumericUpDownMinFirstPeak, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAngleTests.SuspendLayout()
        Me.gbSpindleAuditMode.SuspendLayout()
        Me.gbBoltAuditMode.SuspendLayout()
        Me.gbAngleSetup.SuspendLayout()
        Me.gbTAMode.SuspendLayout()
        Me.TabDataLogging.SuspendLayout()
        Me.TabSensorCalibration.SuspendLayout()
        CType(Me.NumericUpDownSensorCalInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCalibrationType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gbTorqueSensorType.SuspendLayout()
        Me.gbSensorType.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMeterCalibration.SuspendLayout()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SheetView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMeterConfiguration.SuspendLayout()
        Me.TabRemoteToolTests.SuspendLayout()
        Me.TabUniversalControl.SuspendLayout()
        CType(Me.NumericUpDownMeterMinFirstPeak, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabToolTests)
        Me.TabControl1.Controls.Add(Me.TabAngleTests)
        Me.TabControl1.Controls.Add(Me.TabDataLogging)
        Me.TabControl1.Controls.Add(Me.TabSensorCalibration)
        Me.TabControl1.Controls.Add(Me.TabMeterCalibration)
        Me.TabControl1.Controls.Add(Me.TabMeterConfiguration)
        Me.TabControl1.Controls.Add(Me.TabRemoteToolTests)
        Me.TabControl1.Controls.Add(Me.TabUniversalControl)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabToolTests
        '
        Me.TabToolTests.Controls.Add(Me.EditIntegerToolTestsNoOfDatapoints)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsNoOfDatapoints)
        Me.TabToolTests.Controls.Add(Me.btnReadSensorModel)
        Me.TabToolTests.Controls.Add(Me.chkResultsComments)
        Me.TabToolTests.Controls.Add(Me.cbToolTestSensorType)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsSensorType)
        Me.TabToolTests.Controls.Add(Me.EditStringToolTestsToolSerialNo)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsToolSerialNo)
        Me.TabToolTests.Controls.Add(Me.btnDownload)
        Me.TabToolTests.Controls.Add(Me.btnClear)
        Me.TabToolTests.Controls.Add(Me.btnSave)
        Me.TabToolTests.Controls.Add(Me.btnDelete)
        Me.TabToolTests.Controls.Add(Me.btnSend)
        Me.TabToolTests.Controls.Add(Me.btnOpen)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsComments)
        Me.TabToolTests.Controls.Add(Me.rtbToolTestComments)
        Me.TabToolTests.Controls.Add(Me.EditStringToolTestName)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsTestName)
        Me.TabToolTests.Controls.Add(Me.EditStringToolTestsSensorModel)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsSensorModel)
        Me.TabToolTests.Controls.Add(Me.cbDirection)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsDirection)
        Me.TabToolTests.Controls.Add(Me.gbFirstPeakMode)
        Me.TabToolTests.Controls.Add(Me.cbAutoClearTime)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsAutoClearTime)
        Me.TabToolTests.Controls.Add(Me.cbAutoClearMode)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsAutoClearMode)
        Me.TabToolTests.Controls.Add(Me.EditDoubleHighTolerance)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsHighTolerance)
        Me.TabToolTests.Controls.Add(Me.EditDoubleLowTolerance)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsLowTolerance)
        Me.TabToolTests.Controls.Add(Me.cbFilter)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsFilter)
        Me.TabToolTests.Controls.Add(Me.cbToolTestUnits)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsUnits)
        Me.TabToolTests.Controls.Add(Me.cbMode)
        Me.TabToolTests.Controls.Add(Me.lblToolTestsMode)
        resources.ApplyResources(Me.TabToolTests, "TabToolTests")
        Me.TabToolTests.Name = "TabToolTests"
        Me.TabToolTests.UseVisualStyleBackColor = True
        '
        'EditIntegerToolTestsNoOfDatapoints
        '
        Me.EditIntegerToolTestsNoOfDatapoints.LoadingBegin()
        resources.ApplyResources(Me.EditIntegerToolTestsNoOfDatapoints, "EditIntegerToolTestsNoOfDatapoints")
        Me.EditIntegerToolTestsNoOfDatapoints.Name = "EditIntegerToolTestsNoOfDatapoints"
        Me.EditIntegerToolTestsNoOfDatapoints.Value.Max = CType(255, Long)
        Me.EditIntegerToolTestsNoOfDatapoints.LoadingEnd()
        '
        'lblToolTestsNoOfDatapoints
        '
        resources.ApplyResources(Me.lblToolTestsNoOfDatapoints, "lblToolTestsNoOfDatapoints")
        Me.lblToolTestsNoOfDatapoints.Name = "lblToolTestsNoOfDatapoints"
        '
        'btnReadSensorModel
        '
        resources.ApplyResources(Me.btnReadSensorModel, "btnReadSensorModel")
        Me.btnReadSensorModel.Name = "btnReadSensorModel"
        Me.btnReadSensorModel.UseVisualStyleBackColor = True
        '
        'chkResultsComments
        '
        resources.ApplyResources(Me.chkResultsComments, "chkResultsComments")
        Me.chkResultsComments.Name = "chkResultsComments"
        Me.chkResultsComments.UseVisualStyleBackColor = True
        '
        'cbToolTestSensorType
        '
        Me.cbToolTestSensorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbToolTestSensorType.Items.AddRange(New Object() {resources.GetString("cbToolTestSensorType.Items"), resources.GetString("cbToolTestSensorType.Items1")})
        resources.ApplyResources(Me.cbToolTestSensorType, "cbToolTestSensorType")
        Me.cbToolTestSensorType.Name = "cbToolTestSensorType"
        '
        'lblToolTestsSensorType
        '
        resources.ApplyResources(Me.lblToolTestsSensorType, "lblToolTestsSensorType")
        Me.lblToolTestsSensorType.Name = "lblToolTestsSensorType"
        '
        'EditStringToolTestsToolSerialNo
        '
        Me.EditStringToolTestsToolSerialNo.LoadingBegin()
        resources.ApplyResources(Me.EditStringToolTestsToolSerialNo, "EditStringToolTestsToolSerialNo")
        Me.EditStringToolTestsToolSerialNo.Name = "EditStringToolTestsToolSerialNo"
        Me.EditStringToolTestsToolSerialNo.Value.AsString = ""
        Me.EditStringToolTestsToolSerialNo.LoadingEnd()
        '
        'lblToolTestsToolSerialNo
        '
        resources.ApplyResources(Me.lblToolTestsToolSerialNo, "lblToolTestsToolSerialNo")
        Me.lblToolTestsToolSerialNo.Name = "lblToolTestsToolSerialNo"
        '
        'btnDownload
        '
        resources.ApplyResources(Me.btnDownload, "btnDownload")
        Me.btnDownload.Name = "btnDownload"
        '
        'btnClear
        '
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.Name = "btnClear"
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        '
        'btnSend
        '
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.Name = "btnSend"
        '
        'btnOpen
        '
        resources.ApplyResources(Me.btnOpen, "btnOpen")
        Me.btnOpen.Name = "btnOpen"
        '
        'lblToolTestsComments
        '
        resources.ApplyResources(Me.lblToolTestsComments, "lblToolTestsComments")
        Me.lblToolTestsComments.Name = "lblToolTestsComments"
        '
        'rtbToolTestComments
        '
        resources.ApplyResources(Me.rtbToolTestComments, "rtbToolTestComments")
        Me.rtbToolTestComments.Name = "rtbToolTestComments"
        '
        'EditStringToolTestName
        '
        Me.EditStringToolTestName.LoadingBegin()
        resources.ApplyResources(Me.EditStringToolTestName, "EditStringToolTestName")
        Me.EditStringToolTestName.Name = "EditStringToolTestName"
        Me.EditStringToolTestName.Value.AsString = ""
        Me.EditStringToolTestName.LoadingEnd()
        '
        'lblToolTestsTestName
        '
        resources.ApplyResources(Me.lblToolTestsTestName, "lblToolTestsTestName")
        Me.lblToolTestsTestName.Name = "lblToolTestsTestName"
        '
        'EditStringToolTestsSensorModel
        '
        Me.EditStringToolTestsSensorModel.LoadingBegin()
        resources.ApplyResources(Me.EditStringToolTestsSensorModel, "EditStringToolTestsSensorModel")
        Me.EditStringToolTestsSensorModel.Name = "EditStringToolTestsSensorModel"
        Me.EditStringToolTestsSensorModel.Value.AsString = ""
        Me.EditStringToolTestsSensorModel.LoadingEnd()
        '
        'lblToolTestsSensorModel
        '
        resources.ApplyResources(Me.lblToolTestsSensorModel, "lblToolTestsSensorModel")
        Me.lblToolTestsSensorModel.Name = "lblToolTestsSensorModel"
        '
        'cbDirection
        '
        Me.cbDirection.Items.AddRange(New Object() {resources.GetString("cbDirection.Items"), resources.GetString("cbDirection.Items1"), resources.GetString("cbDirection.Items2")})
        resources.ApplyResources(Me.cbDirection, "cbDirection")
        Me.cbDirection.Name = "cbDirection"
        '
        'lblToolTestsDirection
        '
        resources.ApplyResources(Me.lblToolTestsDirection, "lblToolTestsDirection")
        Me.lblToolTestsDirection.Name = "lblToolTestsDirection"
        '
        'gbFirstPeakMode
        '
        Me.gbFirstPeakMode.Controls.Add(Me.lblToolTestsPercentageOfFullScale)
        Me.gbFirstPeakMode.Controls.Add(Me.NumericUpDownMinFirstPeak)
        Me.gbFirstPeakMode.Controls.Add(Me.lblToolTestsMinFirstPeak)
        Me.gbFirstPeakMode.Controls.Add(Me.cbSensitivity)
        Me.gbFirstPeakMode.Controls.Add(Me.lblToolTestsSensitivity)
        resources.ApplyResources(Me.gbFirstPeakMode, "gbFirstPeakMode")
        Me.gbFirstPeakMode.Name = "gbFirstPeakMode"
        Me.gbFirstPeakMode.TabStop = False
        '
        'lblToolTestsPercentageOfFullScale
        '
        resources.ApplyResources(Me.lblToolTestsPercentageOfFullScale, "lblToolTestsPercentageOfFullScale")
        Me.lblToolTestsPercentageOfFullScale.Name = "lblToolTestsPercentageOfFullScale"
        '
        'NumericUpDownMinFirstPeak
        '
        resources.ApplyResources(Me.NumericUpDownMinFirstPeak, "NumericUpDownMinFirstPeak")
        Me.NumericUpDownMinFirstPeak.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownMinFirstPeak.Name = "NumericUpDownMinFirstPeak"
        Me.NumericUpDownMinFirstPeak.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblToolTestsMinFirstPeak
        '
        resources.ApplyResources(Me.lblToolTestsMinFirstPeak, "lblToolTestsMinFirstPeak")
        Me.lblToolTestsMinFirstPeak.Name = "lblToolTestsMinFirstPeak"
        '
        'cbSensitivity
        '
        Me.cbSensitivity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSensitivity.Items.AddRange(New Object() {resources.GetString("cbSensitivity.Items"), resources.GetString("cbSensitivity.Items1"), resources.GetString("cbSensitivity.Items2")})
        resources.ApplyResources(Me.cbSensitivity, "cbSensitivity")
        Me.cbSensitivity.Name = "cbSensitivity"
        '
        'lblToolTestsSensitivity
        '
        resources.ApplyResources(Me.lblToolTestsSensitivity, "lblToolTestsSensitivity")
        Me.lblToolTestsSensitivity.Name = "lblToolTestsSensitivity"
        '
        'cbAutoClearTime
        '
        Me.cbAutoClearTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAutoClearTime.Items.AddRange(New Object() {resources.GetString("cbAutoClearTime.Items"), resources.GetString("cbAutoClearTime.Items1"), resources.GetString("cbAutoClearTime.Items2"), resources.GetString("cbAutoClearTime.Items3"), resources.GetString("cbAutoClearTime.Items4")})
        resources.ApplyResources(Me.cbAutoClearTime, "cbAutoClearTime")
        Me.cbAutoClearTime.Name = "cbAutoClearTime"
        '
        'lblToolTestsAutoClearTime
        '
        resources.ApplyResources(Me.lblToolTestsAutoClearTime, "lblToolTestsAutoClearTime")
        Me.lblToolTestsAutoClearTime.Name = "lblToolTestsAutoClearTime"
        '
        'cbAutoClearMode
        '
        Me.cbAutoClearMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAutoClearMode.Items.AddRange(New Object() {resources.GetString("cbAutoClearMode.Items"), resources.GetString("cbAutoClearMode.Items1")})
        resources.ApplyResources(Me.cbAutoClearMode, "cbAutoClearMode")
        Me.cbAutoClearMode.Name = "cbAutoClearMode"
        '
        'lblToolTestsAutoClearMode
        '
        resources.ApplyResources(Me.lblToolTestsAutoClearMode, "lblToolTestsAutoClearMode")
        Me.lblToolTestsAutoClearMode.Name = "lblToolTestsAutoClearMode"
        '
        'EditDoubleHighTolerance
        '
        Me.EditDoubleHighTolerance.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleHighTolerance, "EditDoubleHighTolerance")
        Me.EditDoubleHighTolerance.Name = "EditDoubleHighTolerance"
        Me.EditDoubleHighTolerance.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleHighTolerance.LoadingEnd()
        '
        'lblToolTestsHighTolerance
        '
        resources.ApplyResources(Me.lblToolTestsHighTolerance, "lblToolTestsHighTolerance")
        Me.lblToolTestsHighTolerance.Name = "lblToolTestsHighTolerance"
        '
        'EditDoubleLowTolerance
        '
        Me.EditDoubleLowTolerance.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleLowTolerance, "EditDoubleLowTolerance")
        Me.EditDoubleLowTolerance.Name = "EditDoubleLowTolerance"
        Me.EditDoubleLowTolerance.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleLowTolerance.LoadingEnd()
        '
        'lblToolTestsLowTolerance
        '
        resources.ApplyResources(Me.lblToolTestsLowTolerance, "lblToolTestsLowTolerance")
        Me.lblToolTestsLowTolerance.Name = "lblToolTestsLowTolerance"
        '
        'cbFilter
        '
        Me.cbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilter.Items.AddRange(New Object() {resources.GetString("cbFilter.Items"), resources.GetString("cbFilter.Items1"), resources.GetString("cbFilter.Items2"), resources.GetString("cbFilter.Items3"), resources.GetString("cbFilter.Items4")})
        resources.ApplyResources(Me.cbFilter, "cbFilter")
        Me.cbFilter.Name = "cbFilter"
        '
        'lblToolTestsFilter
        '
        resources.ApplyResources(Me.lblToolTestsFilter, "lblToolTestsFilter")
        Me.lblToolTestsFilter.Name = "lblToolTestsFilter"
        '
        'cbToolTestUnits
        '
        Me.cbToolTestUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbToolTestUnits.Items.AddRange(New Object() {resources.GetString("cbToolTestUnits.Items"), resources.GetString("cbToolTestUnits.Items1"), resources.GetString("cbToolTestUnits.Items2"), resources.GetString("cbToolTestUnits.Items3"), resources.GetString("cbToolTestUnits.Items4"), resources.GetString("cbToolTestUnits.Items5"), resources.GetString("cbToolTestUnits.Items6")})
        resources.ApplyResources(Me.cbToolTestUnits, "cbToolTestUnits")
        Me.cbToolTestUnits.Name = "cbToolTestUnits"
        '
        'lblToolTestsUnits
        '
        resources.ApplyResources(Me.lblToolTestsUnits, "lblToolTestsUnits")
        Me.lblToolTestsUnits.Name = "lblToolTestsUnits"
        '
        'cbMode
        '
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.Items.AddRange(New Object() {resources.GetString("cbMode.Items"), resources.GetString("cbMode.Items1"), resources.GetString("cbMode.Items2"), resources.GetString("cbMode.Items3"), resources.GetString("cbMode.Items4")})
        resources.ApplyResources(Me.cbMode, "cbMode")
        Me.cbMode.Name = "cbMode"
        '
        'lblToolTestsMode
        '
        resources.ApplyResources(Me.lblToolTestsMode, "lblToolTestsMode")
        Me.lblToolTestsMode.Name = "lblToolTestsMode"
        '
        'TabAngleTests
        '
        Me.TabAngleTests.Controls.Add(Me.gbSpindleAuditMode)
        Me.TabAngleTests.Controls.Add(Me.gbBoltAuditMode)
        Me.TabAngleTests.Controls.Add(Me.gbAngleSetup)
        Me.TabAngleTests.Controls.Add(Me.gbTAMode)
        resources.ApplyResources(Me.TabAngleTests, "TabAngleTests")
        Me.TabAngleTests.Name = "TabAngleTests"
        Me.TabAngleTests.UseVisualStyleBackColor = True
        '
        'gbSpindleAuditMode
        '
        Me.gbSpindleAuditMode.Controls.Add(Me.lblSpindleAuditHighAngleThreshold)
        Me.gbSpindleAuditMode.Controls.Add(Me.EditDoubleSpindleAuditHighAngleThreshold)
        Me.gbSpindleAuditMode.Controls.Add(Me.lblSpindleAuditLowAngleThreshold)
        Me.gbSpindleAuditMode.Controls.Add(Me.EditDoubleSpindleAuditLowAngleThreshold)
        Me.gbSpindleAuditMode.Controls.Add(Me.EditDoubleSpindleAuditInitialTorqueThreshold)
        Me.gbSpindleAuditMode.Controls.Add(Me.lblSpindleAuditInitialThreshold)
        resources.ApplyResources(Me.gbSpindleAuditMode, "gbSpindleAuditMode")
        Me.gbSpindleAuditMode.Name = "gbSpindleAuditMode"
        Me.gbSpindleAuditMode.TabStop = False
        '
        'lblSpindleAuditHighAngleThreshold
        '
        resources.ApplyResources(Me.lblSpindleAuditHighAngleThreshold, "lblSpindleAuditHighAngleThreshold")
        Me.lblSpindleAuditHighAngleThreshold.Name = "lblSpindleAuditHighAngleThreshold"
        '
        'EditDoubleSpindleAuditHighAngleThreshold
        '
        Me.EditDoubleSpindleAuditHighAngleThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleSpindleAuditHighAngleThreshold, "EditDoubleSpindleAuditHighAngleThreshold")
        Me.EditDoubleSpindleAuditHighAngleThreshold.Name = "EditDoubleSpindleAuditHighAngleThreshold"
        Me.EditDoubleSpindleAuditHighAngleThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleSpindleAuditHighAngleThreshold.TextFormatting.UnitsText = " degrees"
        Me.EditDoubleSpindleAuditHighAngleThreshold.LoadingEnd()
        '
        'lblSpindleAuditLowAngleThreshold
        '
        resources.ApplyResources(Me.lblSpindleAuditLowAngleThreshold, "lblSpindleAuditLowAngleThreshold")
        Me.lblSpindleAuditLowAngleThreshold.Name = "lblSpindleAuditLowAngleThreshold"
        '
        'EditDoubleSpindleAuditLowAngleThreshold
        '
        Me.EditDoubleSpindleAuditLowAngleThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleSpindleAuditLowAngleThreshold, "EditDoubleSpindleAuditLowAngleThreshold")
        Me.EditDoubleSpindleAuditLowAngleThreshold.Name = "EditDoubleSpindleAuditLowAngleThreshold"
        Me.EditDoubleSpindleAuditLowAngleThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleSpindleAuditLowAngleThreshold.TextFormatting.UnitsText = " degrees"
        Me.EditDoubleSpindleAuditLowAngleThreshold.LoadingEnd()
        '
        'EditDoubleSpindleAuditInitialTorqueThreshold
        '
        Me.EditDoubleSpindleAuditInitialTorqueThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleSpindleAuditInitialTorqueThreshold, "EditDoubleSpindleAuditInitialTorqueThreshold")
        Me.EditDoubleSpindleAuditInitialTorqueThreshold.Name = "EditDoubleSpindleAuditInitialTorqueThreshold"
        Me.EditDoubleSpindleAuditInitialTorqueThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleSpindleAuditInitialTorqueThreshold.TextFormatting.UnitsText = " "
        Me.EditDoubleSpindleAuditInitialTorqueThreshold.LoadingEnd()
        '
        'lblSpindleAuditInitialThreshold
        '
        resources.ApplyResources(Me.lblSpindleAuditInitialThreshold, "lblSpindleAuditInitialThreshold")
        Me.lblSpindleAuditInitialThreshold.Name = "lblSpindleAuditInitialThreshold"
        '
        'gbBoltAuditMode
        '
        Me.gbBoltAuditMode.Controls.Add(Me.EditDoubleBoltAuditFinalThreshold)
        Me.gbBoltAuditMode.Controls.Add(Me.lblBoltAuditFinalThreshold)
        Me.gbBoltAuditMode.Controls.Add(Me.EditDoubleBoltAuditInitialThreshold)
        Me.gbBoltAuditMode.Controls.Add(Me.lblBoltAuditInitialThreshold)
        resources.ApplyResources(Me.gbBoltAuditMode, "gbBoltAuditMode")
        Me.gbBoltAuditMode.Name = "gbBoltAuditMode"
        Me.gbBoltAuditMode.TabStop = False
        '
        'EditDoubleBoltAuditFinalThreshold
        '
        Me.EditDoubleBoltAuditFinalThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleBoltAuditFinalThreshold, "EditDoubleBoltAuditFinalThreshold")
        Me.EditDoubleBoltAuditFinalThreshold.Name = "EditDoubleBoltAuditFinalThreshold"
        Me.EditDoubleBoltAuditFinalThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleBoltAuditFinalThreshold.LoadingEnd()
        '
        'lblBoltAuditFinalThreshold
        '
        resources.ApplyResources(Me.lblBoltAuditFinalThreshold, "lblBoltAuditFinalThreshold")
        Me.lblBoltAuditFinalThreshold.Name = "lblBoltAuditFinalThreshold"
        '
        'EditDoubleBoltAuditInitialThreshold
        '
        Me.EditDoubleBoltAuditInitialThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleBoltAuditInitialThreshold, "EditDoubleBoltAuditInitialThreshold")
        Me.EditDoubleBoltAuditInitialThreshold.Name = "EditDoubleBoltAuditInitialThreshold"
        Me.EditDoubleBoltAuditInitialThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleBoltAuditInitialThreshold.TextFormatting.UnitsText = " "
        Me.EditDoubleBoltAuditInitialThreshold.LoadingEnd()
        '
        'lblBoltAuditInitialThreshold
        '
        resources.ApplyResources(Me.lblBoltAuditInitialThreshold, "lblBoltAuditInitialThreshold")
        Me.lblBoltAuditInitialThreshold.Name = "lblBoltAuditInitialThreshold"
        '
        'gbAngleSetup
        '
        Me.gbAngleSetup.Controls.Add(Me.cbAngleEncoder)
        Me.gbAngleSetup.Controls.Add(Me.lblToolTestsAngleSetupAngleEncoder)
        Me.gbAngleSetup.Controls.Add(Me.lblToolTestsAngleSetupAngleThreshold)
        Me.gbAngleSetup.Controls.Add(Me.EditDoubleAngleSetupAngleThreshold)
        Me.gbAngleSetup.Controls.Add(Me.cbAnglePolarity)
        Me.gbAngleSetup.Controls.Add(Me.lblToolTestsAngleSetupAnglePolarity)
        resources.ApplyResources(Me.gbAngleSetup, "gbAngleSetup")
        Me.gbAngleSetup.Name = "gbAngleSetup"
        Me.gbAngleSetup.TabStop = False
        '
        'cbAngleEncoder
        '
        Me.cbAngleEncoder.FormattingEnabled = True
        Me.cbAngleEncoder.Items.AddRange(New Object() {resources.GetString("cbAngleEncoder.Items"), resources.GetString("cbAngleEncoder.Items1")})
        resources.ApplyResources(Me.cbAngleEncoder, "cbAngleEncoder")
        Me.cbAngleEncoder.Name = "cbAngleEncoder"
        '
        'lblToolTestsAngleSetupAngleEncoder
        '
        resources.ApplyResources(Me.lblToolTestsAngleSetupAngleEncoder, "lblToolTestsAngleSetupAngleEncoder")
        Me.lblToolTestsAngleSetupAngleEncoder.Name = "lblToolTestsAngleSetupAngleEncoder"
        '
        'lblToolTestsAngleSetupAngleThreshold
        '
        resources.ApplyResources(Me.lblToolTestsAngleSetupAngleThreshold, "lblToolTestsAngleSetupAngleThreshold")
        Me.lblToolTestsAngleSetupAngleThreshold.Name = "lblToolTestsAngleSetupAngleThreshold"
        '
        'EditDoubleAngleSetupAngleThreshold
        '
        Me.EditDoubleAngleSetupAngleThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleAngleSetupAngleThreshold, "EditDoubleAngleSetupAngleThreshold")
        Me.EditDoubleAngleSetupAngleThreshold.Name = "EditDoubleAngleSetupAngleThreshold"
        Me.EditDoubleAngleSetupAngleThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleAngleSetupAngleThreshold.TextFormatting.UnitsText = " degrees"
        Me.EditDoubleAngleSetupAngleThreshold.Value.AsDouble = 2
        Me.EditDoubleAngleSetupAngleThreshold.Value.Max = 5
        Me.EditDoubleAngleSetupAngleThreshold.Value.Min = 0.25
        Me.EditDoubleAngleSetupAngleThreshold.LoadingEnd()
        '
        'cbAnglePolarity
        '
        Me.cbAnglePolarity.FormattingEnabled = True
        Me.cbAnglePolarity.Items.AddRange(New Object() {resources.GetString("cbAnglePolarity.Items"), resources.GetString("cbAnglePolarity.Items1")})
        resources.ApplyResources(Me.cbAnglePolarity, "cbAnglePolarity")
        Me.cbAnglePolarity.Name = "cbAnglePolarity"
        '
        'lblToolTestsAngleSetupAnglePolarity
        '
        resources.ApplyResources(Me.lblToolTestsAngleSetupAnglePolarity, "lblToolTestsAngleSetupAnglePolarity")
        Me.lblToolTestsAngleSetupAnglePolarity.Name = "lblToolTestsAngleSetupAnglePolarity"
        '
        'gbTAMode
        '
        Me.gbTAMode.Controls.Add(Me.cbAllowAngleRatchet)
        Me.gbTAMode.Controls.Add(Me.lblToolTestsAllowAngleRatchet)
        Me.gbTAMode.Controls.Add(Me.EditDoubleTA_TorqueThreshold)
        Me.gbTAMode.Controls.Add(Me.lblToolTestsTorqueThreshold)
        Me.gbTAMode.Controls.Add(Me.EditDoubleTA_AngleThreshold)
        Me.gbTAMode.Controls.Add(Me.lblToolTestsTAModeAngleThreshold)
        resources.ApplyResources(Me.gbTAMode, "gbTAMode")
        Me.gbTAMode.Name = "gbTAMode"
        Me.gbTAMode.TabStop = False
        '
        'cbAllowAngleRatchet
        '
        Me.cbAllowAngleRatchet.Items.AddRange(New Object() {resources.GetString("cbAllowAngleRatchet.Items"), resources.GetString("cbAllowAngleRatchet.Items1")})
        resources.ApplyResources(Me.cbAllowAngleRatchet, "cbAllowAngleRatchet")
        Me.cbAllowAngleRatchet.Name = "cbAllowAngleRatchet"
        '
        'lblToolTestsAllowAngleRatchet
        '
        resources.ApplyResources(Me.lblToolTestsAllowAngleRatchet, "lblToolTestsAllowAngleRatchet")
        Me.lblToolTestsAllowAngleRatchet.Name = "lblToolTestsAllowAngleRatchet"
        '
        'EditDoubleTA_TorqueThreshold
        '
        Me.EditDoubleTA_TorqueThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleTA_TorqueThreshold, "EditDoubleTA_TorqueThreshold")
        Me.EditDoubleTA_TorqueThreshold.Name = "EditDoubleTA_TorqueThreshold"
        Me.EditDoubleTA_TorqueThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleTA_TorqueThreshold.LoadingEnd()
        '
        'lblToolTestsTorqueThreshold
        '
        resources.ApplyResources(Me.lblToolTestsTorqueThreshold, "lblToolTestsTorqueThreshold")
        Me.lblToolTestsTorqueThreshold.Name = "lblToolTestsTorqueThreshold"
        '
        'EditDoubleTA_AngleThreshold
        '
        Me.EditDoubleTA_AngleThreshold.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleTA_AngleThreshold, "EditDoubleTA_AngleThreshold")
        Me.EditDoubleTA_AngleThreshold.Name = "EditDoubleTA_AngleThreshold"
        Me.EditDoubleTA_AngleThreshold.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleTA_AngleThreshold.TextFormatting.UnitsText = " degrees"
        Me.EditDoubleTA_AngleThreshold.Value.AsDouble = 1
        Me.EditDoubleTA_AngleThreshold.Value.Max = 999
        Me.EditDoubleTA_AngleThreshold.Value.Min = 0.25
        Me.EditDoubleTA_AngleThreshold.LoadingEnd()
        '
        'lblToolTestsTAModeAngleThreshold
        '
        resources.ApplyResources(Me.lblToolTestsTAModeAngleThreshold, "lblToolTestsTAModeAngleThreshold")
        Me.lblToolTestsTAModeAngleThreshold.Name = "lblToolTestsTAModeAngleThreshold"
        '
        'TabDataLogging
        '
        Me.TabDataLogging.Controls.Add(Me.btnRealtime)
        Me.TabDataLogging.Controls.Add(Me.ModeComboBoxPlotAvg)
        Me.TabDataLogging.Controls.Add(Me.lblAveraging)
        Me.TabDataLogging.Controls.Add(Me.btnStartDataLogging)
        Me.TabDataLogging.Controls.Add(Me.Plot1)
        Me.TabDataLogging.Controls.Add(Me.PlotToolBarStandard1)
        resources.ApplyResources(Me.TabDataLogging, "TabDataLogging")
        Me.TabDataLogging.Name = "TabDataLogging"
        Me.TabDataLogging.UseVisualStyleBackColor = True
        '
        'btnRealtime
        '
        resources.ApplyResources(Me.btnRealtime, "btnRealtime")
        Me.btnRealtime.Name = "btnRealtime"
        Me.btnRealtime.UseVisualStyleBackColor = True
        '
        'ModeComboBoxPlotAvg
        '
        Me.ModeComboBoxPlotAvg.LoadingBegin()
        ModeComboBoxItem1.Text = " 10 msec"
        ModeComboBoxItem1.Value = 1
        ModeComboBoxItem3.Text = " 20 msec"
        ModeComboBoxItem3.Value = 2
        ModeComboBoxItem4.Text = " 30 msec"
        ModeComboBoxItem4.Value = 3
        ModeComboBoxItem5.Text = " 40 msec"
        ModeComboBoxItem5.Value = 4
        ModeComboBoxItem6.Text = " 50 msec"
        ModeComboBoxItem6.Value = 5
        ModeComboBoxItem7.Text = " 60 msec"
        ModeComboBoxItem7.Value = 6
        ModeComboBoxItem8.Text = " 70 msec"
        ModeComboBoxItem8.Value = 7
        ModeComboBoxItem9.Text = " 80 msec"
        ModeComboBoxItem9.Value = 8
        ModeComboBoxItem10.Text = " 90 msec"
        ModeComboBoxItem10.Value = 9
        ModeComboBoxItem2.Text = " 100 msec"
        ModeComboBoxItem2.Value = 10
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem1)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem3)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem4)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem5)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem6)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem7)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem8)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem9)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem10)
        Me.ModeComboBoxPlotAvg.Items.Add(ModeComboBoxItem2)
        resources.ApplyResources(Me.ModeComboBoxPlotAvg, "ModeComboBoxPlotAvg")
        Me.ModeComboBoxPlotAvg.Name = "ModeComboBoxPlotAvg"
        Me.ModeComboBoxPlotAvg.Value.AsDouble = 1
        Me.ModeComboBoxPlotAvg.LoadingEnd()
        '
        'lblAveraging
        '
        resources.ApplyResources(Me.lblAveraging, "lblAveraging")
        Me.lblAveraging.Name = "lblAveraging"
        '
        'btnStartDataLogging
        '
        resources.ApplyResources(Me.btnStartDataLogging, "btnStartDataLogging")
        Me.btnStartDataLogging.Name = "btnStartDataLogging"
        '
        'Plot1
        '
        Me.Plot1.LoadingBegin()
        PlotChannelTrace1.Color = System.Drawing.Color.Red
        PlotChannelTrace1.Name = "Channel 1"
        PlotChannelTrace1.TitleText = "Torque"
        Me.Plot1.Channels.Add(PlotChannelTrace1)
        PlotDataCursorXY1.Hint.Fill.Pen.Color = System.Drawing.SystemColors.InfoText
        PlotDataCursorXY1.Name = "Data-Cursor 1"
        PlotDataCursorXY1.TitleText = "Data-Cursor 1"
        Me.Plot1.DataCursors.Add(PlotDataCursorXY1)
        PlotDataView1.Color = System.Drawing.Color.White
        PlotDataView1.DockOrder = 0
        PlotDataView1.Name = "Data-View 1"
        PlotDataView1.TitleText = "Data-View 1"
        Me.Plot1.DataViews.Add(PlotDataView1)
        PlotLabelBasic1.DockOrder = 0
        PlotLabelBasic1.Name = "Label 1"
        PlotLabelBasic1.Text = "Torque vs Time"
        PlotLabelBasic1.TitleText = "Label 1"
        Me.Plot1.Labels.Add(PlotLabelBasic1)
        PlotLegendBasic1.DockOrder = 0
        PlotLegendBasic1.Name = "Legend 1"
        PlotLegendBasic1.TitleText = "Legend 1"
        Me.Plot1.Legends.Add(PlotLegendBasic1)
        resources.ApplyResources(Me.Plot1, "Plot1")
        Me.Plot1.Name = "Plot1"
        PlotXAxis1.Color = System.Drawing.Color.White
        PlotXAxis1.DockOrder = 0
        PlotXAxis1.Name = "X-Axis 1"
        PlotXAxis1.ScaleRange.Span = 10
        PlotXAxis1.Title.Text = "Seconds"
        PlotXAxis1.Title.Visible = True
        Me.Plot1.XAxes.Add(PlotXAxis1)
        PlotYAxis1.Color = System.Drawing.Color.White
        PlotYAxis1.DockOrder = 0
        PlotYAxis1.Name = "Y-Axis 1"
        PlotYAxis1.Title.Text = "Torque"
        PlotYAxis1.Title.Visible = True
        Me.Plot1.YAxes.Add(PlotYAxis1)
        Me.Plot1.LoadingEnd()
        '
        'PlotToolBarStandard1
        '
        Me.PlotToolBarStandard1.LoadingBegin()
        resources.ApplyResources(Me.PlotToolBarStandard1, "PlotToolBarStandard1")
        Me.PlotToolBarStandard1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.PlotToolBarButton1, Me.PlotToolBarButton2, Me.PlotToolBarButton3, Me.PlotToolBarButton4, Me.PlotToolBarButton5, Me.PlotToolBarButton6, Me.PlotToolBarButton7, Me.PlotToolBarButton8, Me.PlotToolBarButton9, Me.PlotToolBarButton10, Me.PlotToolBarButton11, Me.PlotToolBarButton12, Me.PlotToolBarButton13, Me.PlotToolBarButton14, Me.PlotToolBarButton15, Me.PlotToolBarButton16, Me.PlotToolBarButton17, Me.PlotToolBarButton18, Me.PlotToolBarButton19, Me.PlotToolBarButton20, Me.PlotToolBarButton21})
        Me.PlotToolBarStandard1.ImageList = Me.ImageList1
        Me.PlotToolBarStandard1.Name = "PlotToolBarStandard1"
        Me.PlotToolBarStandard1.Plot = Me.Plot1
        Me.PlotToolBarStandard1.LoadingEnd()
        '
        'PlotToolBarButton1
        '
        Me.PlotToolBarButton1.LoadingBegin()
        resources.ApplyResources(Me.PlotToolBarButton1, "PlotToolBarButton1")
        Me.PlotToolBarButton1.Name = "PlotToolBarButton1"
        Me.PlotToolBarButton1.LoadingEnd()
        '
        'PlotToolBarButton2
        '
        Me.PlotToolBarButton2.LoadingBegin()
        Me.PlotToolBarButton2.Command = Iocomp.Types.PlotToolBarCommandStyle.RestoreView
        resources.ApplyResources(Me.PlotToolBarButton2, "PlotToolBarButton2")
        Me.PlotToolBarButton2.Name = "PlotToolBarButton2"
        Me.PlotToolBarButton2.LoadingEnd()
        '
        'PlotToolBarButton3
        '
        Me.PlotToolBarButton3.LoadingBegin()
        Me.PlotToolBarButton3.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        resources.ApplyResources(Me.PlotToolBarButton3, "PlotToolBarButton3")
        Me.PlotToolBarButton3.Name = "PlotToolBarButton3"
        Me.PlotToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton3.LoadingEnd()
        '
        'PlotToolBarButton4
        '
        Me.PlotToolBarButton4.LoadingBegin()
        Me.PlotToolBarButton4.Command = Iocomp.Types.PlotToolBarCommandStyle.DataCursorsModeNone
        resources.ApplyResources(Me.PlotToolBarButton4, "PlotToolBarButton4")
        Me.PlotToolBarButton4.Name = "PlotToolBarButton4"
        Me.PlotToolBarButton4.Pushed = True
        Me.PlotToolBarButton4.LoadingEnd()
        '
        'PlotToolBarButton5
        '
        Me.PlotToolBarButton5.LoadingBegin()
        Me.PlotToolBarButton5.Command = Iocomp.Types.PlotToolBarCommandStyle.DataCursorsModeXY
        resources.ApplyResources(Me.PlotToolBarButton5, "PlotToolBarButton5")
        Me.PlotToolBarButton5.Name = "PlotToolBarButton5"
        Me.PlotToolBarButton5.LoadingEnd()
        '
        'PlotToolBarButton6
        '
        Me.PlotToolBarButton6.LoadingBegin()
        Me.PlotToolBarButton6.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        resources.ApplyResources(Me.PlotToolBarButton6, "PlotToolBarButton6")
        Me.PlotToolBarButton6.Name = "PlotToolBarButton6"
        Me.PlotToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton6.LoadingEnd()
        '
        'PlotToolBarButton7
        '
        Me.PlotToolBarButton7.LoadingBegin()
        Me.PlotToolBarButton7.Command = Iocomp.Types.PlotToolBarCommandStyle.DataCursorsRestoreView
        resources.ApplyResources(Me.PlotToolBarButton7, "PlotToolBarButton7")
        Me.PlotToolBarButton7.Name = "PlotToolBarButton7"
        Me.PlotToolBarButton7.LoadingEnd()
        '
        'PlotToolBarButton8
        '
        Me.PlotToolBarButton8.LoadingBegin()
        Me.PlotToolBarButton8.Command = Iocomp.Types.PlotToolBarCommandStyle.DataCursorsCopy
        resources.ApplyResources(Me.PlotToolBarButton8, "PlotToolBarButton8")
        Me.PlotToolBarButton8.Name = "PlotToolBarButton8"
        Me.PlotToolBarButton8.LoadingEnd()
        '
        'PlotToolBarButton9
        '
        Me.PlotToolBarButton9.LoadingBegin()
        Me.PlotToolBarButton9.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        resources.ApplyResources(Me.PlotToolBarButton9, "PlotToolBarButton9")
        Me.PlotToolBarButton9.Name = "PlotToolBarButton9"
        Me.PlotToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton9.LoadingEnd()
        '
        'PlotToolBarButton10
        '
        Me.PlotToolBarButton10.LoadingBegin()
        Me.PlotToolBarButton10.Command = Iocomp.Types.PlotToolBarCommandStyle.Panning
        resources.ApplyResources(Me.PlotToolBarButton10, "PlotToolBarButton10")
        Me.PlotToolBarButton10.Name = "PlotToolBarButton10"
        Me.PlotToolBarButton10.Pushed = True
        Me.PlotToolBarButton10.LoadingEnd()
        '
        'PlotToolBarButton11
        '
        Me.PlotToolBarButton11.LoadingBegin()
        Me.PlotToolBarButton11.Command = Iocomp.Types.PlotToolBarCommandStyle.RestoreAxisView
        resources.ApplyResources(Me.PlotToolBarButton11, "PlotToolBarButton11")
        Me.PlotToolBarButton11.Name = "PlotToolBarButton11"
        Me.PlotToolBarButton11.LoadingEnd()
        '
        'PlotToolBarButton12
        '
        Me.PlotToolBarButton12.LoadingBegin()
        Me.PlotToolBarButton12.Command = Iocomp.Types.PlotToolBarCommandStyle.ZoomAxisCopy
        resources.ApplyResources(Me.PlotToolBarButton12, "PlotToolBarButton12")
        Me.PlotToolBarButton12.Name = "PlotToolBarButton12"
        Me.PlotToolBarButton12.LoadingEnd()
        '
        'PlotToolBarButton13
        '
        Me.PlotToolBarButton13.LoadingBegin()
        Me.PlotToolBarButton13.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        resources.ApplyResources(Me.PlotToolBarButton13, "PlotToolBarButton13")
        Me.PlotToolBarButton13.Name = "PlotToolBarButton13"
        Me.PlotToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton13.LoadingEnd()
        '
        'PlotToolBarButton14
        '
        Me.PlotToolBarButton14.LoadingBegin()
        Me.PlotToolBarButton14.Command = Iocomp.Types.PlotToolBarCommandStyle.ViewProperties
        resources.ApplyResources(Me.PlotToolBarButton14, "PlotToolBarButton14")
        Me.PlotToolBarButton14.Name = "PlotToolBarButton14"
        Me.PlotToolBarButton14.LoadingEnd()
        '
        'PlotToolBarButton15
        '
        Me.PlotToolBarButton15.LoadingBegin()
        Me.PlotToolBarButton15.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        resources.ApplyResources(Me.PlotToolBarButton15, "PlotToolBarButton15")
        Me.PlotToolBarButton15.Name = "PlotToolBarButton15"
        Me.PlotToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton15.LoadingEnd()
        '
        'PlotToolBarButton16
        '
        Me.PlotToolBarButton16.LoadingBegin()
        Me.PlotToolBarButton16.Command = Iocomp.Types.PlotToolBarCommandStyle.BinnedDataModeMinMax
        resources.ApplyResources(Me.PlotToolBarButton16, "PlotToolBarButton16")
        Me.PlotToolBarButton16.Name = "PlotToolBarButton16"
        Me.PlotToolBarButton16.LoadingEnd()
        '
        'PlotToolBarButton17
        '
        Me.PlotToolBarButton17.LoadingBegin()
        Me.PlotToolBarButton17.Command = Iocomp.Types.PlotToolBarCommandStyle.BinnedDataModeAvg
        resources.ApplyResources(Me.PlotToolBarButton17, "PlotToolBarButton17")
        Me.PlotToolBarButton17.Name = "PlotToolBarButton17"
        Me.PlotToolBarButton17.LoadingEnd()
        '
        'PlotToolBarButton18
        '
        Me.PlotToolBarButton18.LoadingBegin()
        Me.PlotToolBarButton18.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        resources.ApplyResources(Me.PlotToolBarButton18, "PlotToolBarButton18")
        Me.PlotToolBarButton18.Name = "PlotToolBarButton18"
        Me.PlotToolBarButton18.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton18.LoadingEnd()
        '
        'PlotToolBarButton19
        '
        Me.PlotToolBarButton19.LoadingBegin()
        Me.PlotToolBarButton19.Command = Iocomp.Types.PlotToolBarCommandStyle.BufferOn
        resources.ApplyResources(Me.PlotToolBarButton19, "PlotToolBarButton19")
        Me.PlotToolBarButton19.Name = "PlotToolBarButton19"
        Me.PlotToolBarButton19.LoadingEnd()
        '
        'PlotToolBarButton20
        '
        Me.PlotToolBarButton20.LoadingBegin()
        Me.PlotToolBarButton20.Command = Iocomp.Types.PlotToolBarCommandStyle.BufferOff
        resources.ApplyResources(Me.PlotToolBarButton20, "PlotToolBarButton20")
        Me.PlotToolBarButton20.Name = "PlotToolBarButton20"
        Me.PlotToolBarButton20.LoadingEnd()
        '
        'PlotToolBarButton21
        '
        Me.PlotToolBarButton21.LoadingBegin()
        Me.PlotToolBarButton21.Command = Iocomp.Types.PlotToolBarCommandStyle.ShowLegends
        resources.ApplyResources(Me.PlotToolBarButton21, "PlotToolBarButton21")
        Me.PlotToolBarButton21.Name = "PlotToolBarButton21"
        Me.PlotToolBarButton21.LoadingEnd()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "")
        Me.ImageList1.Images.SetKeyName(13, "")
        '
        'TabSensorCalibration
        '
        Me.TabSensorCalibration.Controls.Add(Me.btnDeleteToolCalibration)
        Me.TabSensorCalibration.Controls.Add(Me.btnUpdateCalInterval)
        Me.TabSensorCalibration.Controls.Add(Me.NumericUpDownSensorCalInterval)
        Me.TabSensorCalibration.Controls.Add(Me.lblSensorCalInterval)
        Me.TabSensorCalibration.Controls.Add(Me.btnCalReadSensorModel)
        Me.TabSensorCalibration.Controls.Add(Me.gbCalibrationType)
        Me.TabSensorCalibration.Controls.Add(Me.gbTorqueSensorType)
        Me.TabSensorCalibration.Controls.Add(Me.gbSensorType)
        Me.TabSensorCalibration.Controls.Add(Me.btnMux)
        Me.TabSensorCalibration.Controls.Add(Me.SevenSegmentIntegerADCounts)
        Me.TabSensorCalibration.Controls.Add(Me.DisplayStringTorque)
        Me.TabSensorCalibration.Controls.Add(Me.lblSensorCalTorque)
        Me.TabSensorCalibration.Controls.Add(Me.btnPrintResults)
        Me.TabSensorCalibration.Controls.Add(Me.EditStringSensorSerialNo)
        Me.TabSensorCalibration.Controls.Add(Me.lblSerialNo)
        Me.TabSensorCalibration.Controls.Add(Me.lblSensorCalADCounts)
        Me.TabSensorCalibration.Controls.Add(Me.FpSpread1)
        Me.TabSensorCalibration.Controls.Add(Me.cbUnits)
        Me.TabSensorCalibration.Controls.Add(Me.EditDoubleFullScale)
        Me.TabSensorCalibration.Controls.Add(Me.EditStringSensorModel)
        Me.TabSensorCalibration.Controls.Add(Me.lblFullScale)
        Me.TabSensorCalibration.Controls.Add(Me.lblSensorModel)
        Me.TabSensorCalibration.Controls.Add(Me.btnStart)
        Me.TabSensorCalibration.Controls.Add(Me.rtbInstructions)
        Me.TabSensorCalibration.Controls.Add(Me.btnSensorRead)
        resources.ApplyResources(Me.TabSensorCalibration, "TabSensorCalibration")
        Me.TabSensorCalibration.Name = "TabSensorCalibration"
        Me.TabSensorCalibration.UseVisualStyleBackColor = True
        '
        'btnDeleteToolCalibration
        '
        resources.ApplyResources(Me.btnDeleteToolCalibration, "btnDeleteToolCalibration")
        Me.btnDeleteToolCalibration.Name = "btnDeleteToolCalibration"
        '
        'btnUpdateCalInterval
        '
        resources.ApplyResources(Me.btnUpdateCalInterval, "btnUpdateCalInterval")
        Me.btnUpdateCalInterval.Name = "btnUpdateCalInterval"
        Me.btnUpdateCalInterval.UseVisualStyleBackColor = True
        '
        'NumericUpDownSensorCalInterval
        '
        resources.ApplyResources(Me.NumericUpDownSensorCalInterval, "NumericUpDownSensorCalInterval")
        Me.NumericUpDownSensorCalInterval.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDownSensorCalInterval.Name = "NumericUpDownSensorCalInterval"
        Me.NumericUpDownSensorCalInterval.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'lblSensorCalInterval
        '
        resources.ApplyResources(Me.lblSensorCalInterval, "lblSensorCalInterval")
        Me.lblSensorCalInterval.Name = "lblSensorCalInterval"
        '
        'btnCalReadSensorModel
        '
        resources.ApplyResources(Me.btnCalReadSensorModel, "btnCalReadSensorModel")
        Me.btnCalReadSensorModel.Name = "btnCalReadSensorModel"
        Me.btnCalReadSensorModel.UseVisualStyleBackColor = True
        '
        'gbCalibrationType
        '
        Me.gbCalibrationType.Controls.Add(Me.rbTension)
        Me.gbCalibrationType.Controls.Add(Me.rbCompression)
        Me.gbCalibrationType.Controls.Add(Me.rbBoth)
        Me.gbCalibrationType.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.gbCalibrationType, "gbCalibrationType")
        Me.gbCalibrationType.Name = "gbCalibrationType"
        Me.gbCalibrationType.TabStop = False
        '
        'rbTension
        '
        resources.ApplyResources(Me.rbTension, "rbTension")
        Me.rbTension.Name = "rbTension"
        Me.rbTension.TabStop = True
        '
        'rbCompression
        '
        resources.ApplyResources(Me.rbCompression, "rbCompression")
        Me.rbCompression.Name = "rbCompression"
        Me.rbCompression.TabStop = True
        '
        'rbBoth
        '
        resources.ApplyResources(Me.rbBoth, "rbBoth")
        Me.rbBoth.Name = "rbBoth"
        Me.rbBoth.TabStop = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb2PointCalibration)
        Me.Panel1.Controls.Add(Me.rb3PointCalibration)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'rb2PointCalibration
        '
        resources.ApplyResources(Me.rb2PointCalibration, "rb2PointCalibration")
        Me.rb2PointCalibration.Name = "rb2PointCalibration"
        Me.rb2PointCalibration.TabStop = True
        '
        'rb3PointCalibration
        '
        resources.ApplyResources(Me.rb3PointCalibration, "rb3PointCalibration")
        Me.rb3PointCalibration.Name = "rb3PointCalibration"
        '
        'gbTorqueSensorType
        '
        Me.gbTorqueSensorType.Controls.Add(Me.rbBridge)
        Me.gbTorqueSensorType.Controls.Add(Me.rbBrushless)
        Me.gbTorqueSensorType.Controls.Add(Me.chkAngleTransducer)
        Me.gbTorqueSensorType.Controls.Add(Me.rbInternal)
        resources.ApplyResources(Me.gbTorqueSensorType, "gbTorqueSensorType")
        Me.gbTorqueSensorType.Name = "gbTorqueSensorType"
        Me.gbTorqueSensorType.TabStop = False
        '
        'rbBridge
        '
        resources.ApplyResources(Me.rbBridge, "rbBridge")
        Me.rbBridge.Name = "rbBridge"
        Me.rbBridge.TabStop = True
        '
        'rbBrushless
        '
        resources.ApplyResources(Me.rbBrushless, "rbBrushless")
        Me.rbBrushless.Name = "rbBrushless"
        '
        'chkAngleTransducer
        '
        resources.ApplyResources(Me.chkAngleTransducer, "chkAngleTransducer")
        Me.chkAngleTransducer.Name = "chkAngleTransducer"
        '
        'rbInternal
        '
        resources.ApplyResources(Me.rbInternal, "rbInternal")
        Me.rbInternal.Name = "rbInternal"
        '
        'gbSensorType
        '
        Me.gbSensorType.Controls.Add(Me.rbTorqueSensor)
        Me.gbSensorType.Controls.Add(Me.rbForceSensor)
        resources.ApplyResources(Me.gbSensorType, "gbSensorType")
        Me.gbSensorType.Name = "gbSensorType"
        Me.gbSensorType.TabStop = False
        '
        'rbTorqueSensor
        '
        resources.ApplyResources(Me.rbTorqueSensor, "rbTorqueSensor")
        Me.rbTorqueSensor.Name = "rbTorqueSensor"
        Me.rbTorqueSensor.TabStop = True
        Me.rbTorqueSensor.UseVisualStyleBackColor = True
        '
        'rbForceSensor
        '
        resources.ApplyResources(Me.rbForceSensor, "rbForceSensor")
        Me.rbForceSensor.Name = "rbForceSensor"
        Me.rbForceSensor.TabStop = True
        Me.rbForceSensor.UseVisualStyleBackColor = True
        '
        'btnMux
        '
        resources.ApplyResources(Me.btnMux, "btnMux")
        Me.btnMux.Name = "btnMux"
        Me.btnMux.UseVisualStyleBackColor = True
        '
        'SevenSegmentIntegerADCounts
        '
        Me.SevenSegmentIntegerADCounts.LoadingBegin()
        resources.ApplyResources(Me.SevenSegmentIntegerADCounts, "SevenSegmentIntegerADCounts")
        Me.SevenSegmentIntegerADCounts.Name = "SevenSegmentIntegerADCounts"
        Me.SevenSegmentIntegerADCounts.Segment.ShowOffSegments = False
        Me.SevenSegmentIntegerADCounts.LoadingEnd()
        '
        'DisplayStringTorque
        '
        Me.DisplayStringTorque.LoadingBegin()
        resources.ApplyResources(Me.DisplayStringTorque, "DisplayStringTorque")
        Me.DisplayStringTorque.Name = "DisplayStringTorque"
        Me.DisplayStringTorque.Value.AsString = ""
        Me.DisplayStringTorque.LoadingEnd()
        '
        'lblSensorCalTorque
        '
        resources.ApplyResources(Me.lblSensorCalTorque, "lblSensorCalTorque")
        Me.lblSensorCalTorque.Name = "lblSensorCalTorque"
        '
        'btnPrintResults
        '
        resources.ApplyResources(Me.btnPrintResults, "btnPrintResults")
        Me.btnPrintResults.Name = "btnPrintResults"
        '
        'EditStringSensorSerialNo
        '
        Me.EditStringSensorSerialNo.LoadingBegin()
        resources.ApplyResources(Me.EditStringSensorSerialNo, "EditStringSensorSerialNo")
        Me.EditStringSensorSerialNo.Name = "EditStringSensorSerialNo"
        Me.EditStringSensorSerialNo.Value.AsString = ""
        Me.EditStringSensorSerialNo.LoadingEnd()
        '
        'lblSerialNo
        '
        resources.ApplyResources(Me.lblSerialNo, "lblSerialNo")
        Me.lblSerialNo.Name = "lblSerialNo"
        '
        'lblSensorCalADCounts
        '
        resources.ApplyResources(Me.lblSensorCalADCounts, "lblSensorCalADCounts")
        Me.lblSensorCalADCounts.Name = "lblSensorCalADCounts"
        '
        'FpSpread1
        '
        resources.ApplyResources(Me.FpSpread1, "FpSpread1")
        Me.FpSpread1.BackColor = System.Drawing.SystemColors.Control
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 7)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 19
        Me.FpSpread1_Sheet1.RowCount = 0
        Me.FpSpread1_Sheet1.ActiveColumnIndex = -1
        Me.FpSpread1_Sheet1.ActiveRowIndex = -1
        Me.FpSpread1_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Professional1
        Me.FpSpread1_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.White
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "TimeStamp"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Operator"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Sensor Model"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Serial No."
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "Max. Value"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "Units"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "Pos. Slope 1"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "Pos. Offset 1"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "Pos. Slope 2"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "Pos. Offset 2"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "Pos. Breakpoint"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "Neg. Slope 1"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "Neg. Offset 1"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 13).Value = "Neg. Slope 2"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 14).Value = "Neg. Offset 2"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 15).Value = "Neg. Breakpoint"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 16).Value = "Pos. Deadband"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 17).Value = "Neg. Deadband"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 18).Value = "Zero Point"
        Me.FpSpread1_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ColumnHeader.Rows.Get(0).Height = 43.0!
        Me.FpSpread1_Sheet1.Columns.Get(0).Label = "TimeStamp"
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 79.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).Label = "Sensor Model"
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 75.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Label = "Serial No."
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 73.0!
        Me.FpSpread1_Sheet1.Columns.Get(6).Label = "Pos. Slope 1"
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 53.0!
        Me.FpSpread1_Sheet1.Columns.Get(7).Label = "Pos. Offset 1"
        Me.FpSpread1_Sheet1.Columns.Get(7).Width = 57.0!
        Me.FpSpread1_Sheet1.Columns.Get(9).Label = "Pos. Offset 2"
        Me.FpSpread1_Sheet1.Columns.Get(9).Width = 62.0!
        Me.FpSpread1_Sheet1.Columns.Get(10).Label = "Pos. Breakpoint"
        Me.FpSpread1_Sheet1.Columns.Get(10).Width = 74.0!
        Me.FpSpread1_Sheet1.Columns.Get(11).Label = "Neg. Slope 1"
        Me.FpSpread1_Sheet1.Columns.Get(11).Width = 55.0!
        Me.FpSpread1_Sheet1.Columns.Get(12).Label = "Neg. Offset 1"
        Me.FpSpread1_Sheet1.Columns.Get(12).Width = 51.0!
        Me.FpSpread1_Sheet1.Columns.Get(13).Label = "Neg. Slope 2"
        Me.FpSpread1_Sheet1.Columns.Get(13).Width = 51.0!
        Me.FpSpread1_Sheet1.Columns.Get(15).Label = "Neg. Breakpoint"
        Me.FpSpread1_Sheet1.Columns.Get(15).Width = 77.0!
        Me.FpSpread1_Sheet1.Columns.Get(16).Label = "Pos. Deadband"
        Me.FpSpread1_Sheet1.Columns.Get(16).Width = 70.0!
        Me.FpSpread1_Sheet1.Columns.Get(17).Label = "Neg. Deadband"
        Me.FpSpread1_Sheet1.Columns.Get(17).Width = 73.0!
        Me.FpSpread1_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.White
        Me.FpSpread1_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Black
        Me.FpSpread1_Sheet1.DefaultStyle.Locked = False
        Me.FpSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = True
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.FpSpread1_Sheet1.SheetCornerStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FpSpread1_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.White
        Me.FpSpread1_Sheet1.SheetCornerStyle.Locked = False
        Me.FpSpread1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cbUnits
        '
        Me.cbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnits.Items.AddRange(New Object() {resources.GetString("cbUnits.Items"), resources.GetString("cbUnits.Items1"), resources.GetString("cbUnits.Items2"), resources.GetString("cbUnits.Items3"), resources.GetString("cbUnits.Items4"), resources.GetString("cbUnits.Items5"), resources.GetString("cbUnits.Items6")})
        resources.ApplyResources(Me.cbUnits, "cbUnits")
        Me.cbUnits.Name = "cbUnits"
        '
        'EditDoubleFullScale
        '
        Me.EditDoubleFullScale.LoadingBegin()
        resources.ApplyResources(Me.EditDoubleFullScale, "EditDoubleFullScale")
        Me.EditDoubleFullScale.Name = "EditDoubleFullScale"
        Me.EditDoubleFullScale.LoadingEnd()
        '
        'EditStringSensorModel
        '
        Me.EditStringSensorModel.LoadingBegin()
        resources.ApplyResources(Me.EditStringSensorModel, "EditStringSensorModel")
        Me.EditStringSensorModel.Name = "EditStringSensorModel"
        Me.EditStringSensorModel.Value.AsString = ""
        Me.EditStringSensorModel.LoadingEnd()
        '
        'lblFullScale
        '
        resources.ApplyResources(Me.lblFullScale, "lblFullScale")
        Me.lblFullScale.Name = "lblFullScale"
        '
        'lblSensorModel
        '
        resources.ApplyResources(Me.lblSensorModel, "lblSensorModel")
        Me.lblSensorModel.Name = "lblSensorModel"
        '
        'btnStart
        '
        resources.ApplyResources(Me.btnStart, "btnStart")
        Me.btnStart.Name = "btnStart"
        '
        'rtbInstructions
        '
        resources.ApplyResources(Me.rtbInstructions, "rtbInstructions")
        Me.rtbInstructions.Name = "rtbInstructions"
        Me.rtbInstructions.ReadOnly = True
        Me.rtbInstructions.TabStop = False
        '
        'btnSensorRead
        '
        resources.ApplyResources(Me.btnSensorRead, "btnSensorRead")
        Me.btnSensorRead.Name = "btnSensorRead"
        '
        'TabMeterCalibration
        '
        Me.TabMeterCalibration.Controls.Add(Me.btnReadMeterSerialNo)
        Me.TabMeterCalibration.Controls.Add(Me.btnChangeMeterSerialNo)
        Me.TabMeterCalibration.Controls.Add(Me.btnChangeCorrectionFactor)
        Me.TabMeterCalibration.Controls.Add(Me.DisplayDoubleMeterCorrectionFactor)
        Me.TabMeterCalibration.Controls.Add(Me.Label5)
        Me.TabMeterCalibration.Controls.Add(Me.SevenSegmentIntegerMeterCalADCounts)
        Me.TabMeterCalibration.Controls.Add(Me.DisplayStringMeterCalTorque)
        Me.TabMeterCalibration.Controls.Add(Me.lblMeterCalTorque)
        Me.TabMeterCalibration.Controls.Add(Me.EditStringMeterSerialNo)
        Me.TabMeterCalibration.Controls.Add(Me.lblMeterSerialNo)
        Me.TabMeterCalibration.Controls.Add(Me.lblMeterCalADCounts)
        Me.TabMeterCalibration.Controls.Add(Me.FpSpread2)
        Me.TabMeterCalibration.Controls.Add(Me.btnStartMeterCal)
        Me.TabMeterCalibration.Controls.Add(Me.rtbMeterCalInstructions)
        Me.TabMeterCalibration.Controls.Add(Me.btnPrintMeterCalResults)
        resources.ApplyResources(Me.TabMeterCalibration, "TabMeterCalibration")
        Me.TabMeterCalibration.Name = "TabMeterCalibration"
        Me.TabMeterCalibration.UseVisualStyleBackColor = True
        '
        'btnReadMeterSerialNo
        '
        resources.ApplyResources(Me.btnReadMeterSerialNo, "btnReadMeterSerialNo")
        Me.btnReadMeterSerialNo.Name = "btnReadMeterSerialNo"
        '
        'btnChangeMeterSerialNo
        '
        resources.ApplyResources(Me.btnChangeMeterSerialNo, "btnChangeMeterSerialNo")
        Me.btnChangeMeterSerialNo.Name = "btnChangeMeterSerialNo"
        '
        'btnChangeCorrectionFactor
        '
        resources.ApplyResources(Me.btnChangeCorrectionFactor, "btnChangeCorrectionFactor")
        Me.btnChangeCorrectionFactor.Name = "btnChangeCorrectionFactor"
        '
        'DisplayDoubleMeterCorrectionFactor
        '
        Me.DisplayDoubleMeterCorrectionFactor.LoadingBegin()
        resources.ApplyResources(Me.DisplayDoubleMeterCorrectionFactor, "DisplayDoubleMeterCorrectionFactor")
        Me.DisplayDoubleMeterCorrectionFactor.Name = "DisplayDoubleMeterCorrectionFactor"
        Me.DisplayDoubleMeterCorrectionFactor.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoubleMeterCorrectionFactor.LoadingEnd()
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'SevenSegmentIntegerMeterCalADCounts
        '
        Me.SevenSegmentIntegerMeterCalADCounts.LoadingBegin()
        resources.ApplyResources(Me.SevenSegmentIntegerMeterCalADCounts, "SevenSegmentIntegerMeterCalADCounts")
        Me.SevenSegmentIntegerMeterCalADCounts.Name = "SevenSegmentIntegerMeterCalADCounts"
        Me.SevenSegmentIntegerMeterCalADCounts.Segment.ShowOffSegments = False
        Me.SevenSegmentIntegerMeterCalADCounts.LoadingEnd()
        '
        'DisplayStringMeterCalTorque
        '
        Me.DisplayStringMeterCalTorque.LoadingBegin()
        resources.ApplyResources(Me.DisplayStringMeterCalTorque, "DisplayStringMeterCalTorque")
        Me.DisplayStringMeterCalTorque.Name = "DisplayStringMeterCalTorque"
        Me.DisplayStringMeterCalTorque.Value.AsString = ""
        Me.DisplayStringMeterCalTorque.LoadingEnd()
        '
        'lblMeterCalTorque
        '
        resources.ApplyResources(Me.lblMeterCalTorque, "lblMeterCalTorque")
        Me.lblMeterCalTorque.Name = "lblMeterCalTorque"
        '
        'EditStringMeterSerialNo
        '
        Me.EditStringMeterSerialNo.LoadingBegin()
        resources.ApplyResources(Me.EditStringMeterSerialNo, "EditStringMeterSerialNo")
        Me.EditStringMeterSerialNo.Name = "EditStringMeterSerialNo"
        Me.EditStringMeterSerialNo.Value.AsString = ""
        Me.EditStringMeterSerialNo.LoadingEnd()
        '
        'lblMeterSerialNo
        '
        resources.ApplyResources(Me.lblMeterSerialNo, "lblMeterSerialNo")
        Me.lblMeterSerialNo.Name = "lblMeterSerialNo"
        '
        'lblMeterCalADCounts
        '
        resources.ApplyResources(Me.lblMeterCalADCounts, "lblMeterCalADCounts")
        Me.lblMeterCalADCounts.Name = "lblMeterCalADCounts"
        '
        'FpSpread2
        '
        resources.ApplyResources(Me.FpSpread2, "FpSpread2")
        Me.FpSpread2.BackColor = System.Drawing.SystemColors.Control
        Me.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView1})
        Me.FpSpread2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread2.SetActiveViewport(0, -1, -1)
        '
        'SheetView1
        '
        Me.SheetView1.Reset()
        Me.SheetView1.SheetName = "Sheet1"
        Me.SheetView1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.SheetView1.ColumnCount = 9
        Me.SheetView1.RowCount = 0
        Me.SheetView1.ActiveColumnIndex = -1
        Me.SheetView1.ActiveRowIndex = -1
        Me.SheetView1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Professional1
        Me.SheetView1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.SheetView1.ColumnFooter.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SheetView1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.SheetView1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SheetView1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.SheetView1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.SheetView1.ColumnFooterSheetCornerStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SheetView1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.White
        Me.SheetView1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SheetView1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.SheetView1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ColumnHeader.Cells.Get(0, 0).Value = "TimeStamp"
        Me.SheetView1.ColumnHeader.Cells.Get(0, 1).Value = "Operator"
        Me.SheetView1.ColumnHeader.Cells.Get(0, 2).Value = "Serial No."
        Me.SheetView1.ColumnHeader.Cells.Get(0, 3).Value = "Bridge Zero Reading"
        Me.SheetView1.ColumnHeader.Cells.Get(0, 4).Value = "Bridge FS Reading"
        Me.SheetView1.ColumnHeader.Cells.Get(0, 5).Value = "Bridge Gain"
        Me.SheetView1.ColumnHeader.Cells.Get(0, 6).Value = "Brushless Zero Reading"
        Me.SheetView1.ColumnHeader.Cells.Get(0, 7).Value = "Brushless FS Reading"
        Me.SheetView1.ColumnHeader.Cells.Get(0, 8).Value = "Brushless Gain"
        Me.SheetView1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.SheetView1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SheetView1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.SheetView1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SheetView1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.SheetView1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ColumnHeader.Rows.Get(0).Height = 43.0!
        Me.SheetView1.Columns.Get(0).Label = "TimeStamp"
        Me.SheetView1.Columns.Get(0).Width = 79.0!
        Me.SheetView1.Columns.Get(2).Label = "Serial No."
        Me.SheetView1.Columns.Get(2).Width = 73.0!
        Me.SheetView1.Columns.Get(3).Label = "Bridge Zero Reading"
        Me.SheetView1.Columns.Get(3).Width = 87.0!
        Me.SheetView1.Columns.Get(4).Label = "Bridge FS Reading"
        Me.SheetView1.Columns.Get(4).Width = 90.0!
        Me.SheetView1.Columns.Get(6).Label = "Brushless Zero Reading"
        Me.SheetView1.Columns.Get(6).Width = 111.0!
        Me.SheetView1.Columns.Get(7).Label = "Brushless FS Reading"
        Me.SheetView1.Columns.Get(7).Width = 101.0!
        Me.SheetView1.Columns.Get(8).Label = "Brushless Gain"
        Me.SheetView1.Columns.Get(8).Width = 70.0!
        Me.SheetView1.DefaultStyle.BackColor = System.Drawing.Color.White
        Me.SheetView1.DefaultStyle.ForeColor = System.Drawing.Color.Black
        Me.SheetView1.DefaultStyle.Locked = False
        Me.SheetView1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SheetView1.DefaultStyle.Parent = "DataAreaDefault"
        Me.SheetView1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.SheetView1.RowHeader.Columns.Default.Resizable = True
        Me.SheetView1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.SheetView1.RowHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SheetView1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.White
        Me.SheetView1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SheetView1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.SheetView1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.SheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.SheetView1.SheetCornerStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SheetView1.SheetCornerStyle.ForeColor = System.Drawing.Color.White
        Me.SheetView1.SheetCornerStyle.Locked = False
        Me.SheetView1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.SheetView1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.SheetView1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.VisualStyles = FarPoint.Win.VisualStyles.[On]
        Me.SheetView1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnStartMeterCal
        '
        resources.ApplyResources(Me.btnStartMeterCal, "btnStartMeterCal")
        Me.btnStartMeterCal.Name = "btnStartMeterCal"
        '
        'rtbMeterCalInstructions
        '
        resources.ApplyResources(Me.rtbMeterCalInstructions, "rtbMeterCalInstructions")
        Me.rtbMeterCalInstructions.Name = "rtbMeterCalInstructions"
        Me.rtbMeterCalInstructions.ReadOnly = True
        Me.rtbMeterCalInstructions.TabStop = False
        '
        'btnPrintMeterCalResults
        '
        resources.ApplyResources(Me.btnPrintMeterCalResults, "btnPrintMeterCalResults")
        Me.btnPrintMeterCalResults.Name = "btnPrintMeterCalResults"
        '
        'TabMeterConfiguration
        '
        Me.TabMeterConfiguration.Controls.Add(Me.btnSendCfg)
        Me.TabMeterConfiguration.Controls.Add(Me.btnReadCfg)
        Me.TabMeterConfiguration.Controls.Add(Me.Label1)
        Me.TabMeterConfiguration.Controls.Add(Me.CheckedListBoxMeterCfg)
        resources.ApplyResources(Me.TabMeterConfiguration, "TabMeterConfiguration")
        Me.TabMeterConfiguration.Name = "TabMeterConfiguration"
        Me.TabMeterConfiguration.UseVisualStyleBackColor = True
        '
        'btnSendCfg
        '
        resources.ApplyResources(Me.btnSendCfg, "btnSendCfg")
        Me.btnSendCfg.Name = "btnSendCfg"
        Me.btnSendCfg.UseVisualStyleBackColor = True
        '
        'btnReadCfg
        '
        resources.ApplyResources(Me.btnReadCfg, "btnReadCfg")
        Me.btnReadCfg.Name = "btnReadCfg"
        Me.btnReadCfg.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'CheckedListBoxMeterCfg
        '
        Me.CheckedListBoxMeterCfg.FormattingEnabled = True
        Me.CheckedListBoxMeterCfg.Items.AddRange(New Object() {resources.GetString("CheckedListBoxMeterCfg.Items"), resources.GetString("CheckedListBoxMeterCfg.Items1")})
        resources.ApplyResources(Me.CheckedListBoxMeterCfg, "CheckedListBoxMeterCfg")
        Me.CheckedListBoxMeterCfg.Name = "CheckedListBoxMeterCfg"
        '
        'TabRemoteToolTests
        '
        Me.TabRemoteToolTests.Controls.Add(Me.Label13)
        Me.TabRemoteToolTests.Controls.Add(Me.Label12)
        Me.TabRemoteToolTests.Controls.Add(Me.Label11)
        Me.TabRemoteToolTests.Controls.Add(Me.SwitchLeverLTTSensor)
        Me.TabRemoteToolTests.Controls.Add(Me.Label10)
        Me.TabRemoteToolTests.Controls.Add(Me.SevenSegmentIntegerRemoteToolTestDataPoints)
        Me.TabRemoteToolTests.Controls.Add(Me.DisplayStringRemoteToolTestResponse)
        Me.TabRemoteToolTests.Controls.Add(Me.Label9)
        Me.TabRemoteToolTests.Controls.Add(Me.btnStopTest)
        Me.TabRemoteToolTests.Controls.Add(Me.btnStartTest)
        Me.TabRemoteToolTests.Controls.Add(Me.btnSelectTest)
        Me.TabRemoteToolTests.Controls.Add(Me.EditStringRemoteToolTestToolSerialNo)
        Me.TabRemoteToolTests.Controls.Add(Me.Label6)
        Me.TabRemoteToolTests.Controls.Add(Me.EditStringRemoteToolTestTestName)
        Me.TabRemoteToolTests.Controls.Add(Me.Label7)
        Me.TabRemoteToolTests.Controls.Add(Me.EditStringRemoteToolTestSensorModel)
        Me.TabRemoteToolTests.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.TabRemoteToolTests, "TabRemoteToolTests")
        Me.TabRemoteToolTests.Name = "TabRemoteToolTests"
        Me.TabRemoteToolTests.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'SwitchLeverLTTSensor
        '
        Me.SwitchLeverLTTSensor.LoadingBegin()
        Me.SwitchLeverLTTSensor.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.SwitchLeverLTTSensor, "SwitchLeverLTTSensor")
        Me.SwitchLeverLTTSensor.Name = "SwitchLeverLTTSensor"
        Me.SwitchLeverLTTSensor.Switch.ColorBase = System.Drawing.Color.DarkGray
        Me.SwitchLeverLTTSensor.Switch.ColorLever = System.Drawing.Color.DarkGray
        Me.SwitchLeverLTTSensor.LoadingEnd()
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'SevenSegmentIntegerRemoteToolTestDataPoints
        '
        Me.SevenSegmentIntegerRemoteToolTestDataPoints.LoadingBegin()
        Me.SevenSegmentIntegerRemoteToolTestDataPoints.DigitCount = 3
        resources.ApplyResources(Me.SevenSegmentIntegerRemoteToolTestDataPoints, "SevenSegmentIntegerRemoteToolTestDataPoints")
        Me.SevenSegmentIntegerRemoteToolTestDataPoints.Name = "SevenSegmentIntegerRemoteToolTestDataPoints"
        Me.SevenSegmentIntegerRemoteToolTestDataPoints.Segment.ShowOffSegments = False
        Me.SevenSegmentIntegerRemoteToolTestDataPoints.LoadingEnd()
        '
        'DisplayStringRemoteToolTestResponse
        '
        Me.DisplayStringRemoteToolTestResponse.LoadingBegin()
        resources.ApplyResources(Me.DisplayStringRemoteToolTestResponse, "DisplayStringRemoteToolTestResponse")
        Me.DisplayStringRemoteToolTestResponse.Name = "DisplayStringRemoteToolTestResponse"
        Me.DisplayStringRemoteToolTestResponse.Value.AsString = "XXX"
        Me.DisplayStringRemoteToolTestResponse.LoadingEnd()
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'btnStopTest
        '
        resources.ApplyResources(Me.btnStopTest, "btnStopTest")
        Me.btnStopTest.Name = "btnStopTest"
        Me.btnStopTest.UseVisualStyleBackColor = True
        '
        'btnStartTest
        '
        resources.ApplyResources(Me.btnStartTest, "btnStartTest")
        Me.btnStartTest.Name = "btnStartTest"
        Me.btnStartTest.UseVisualStyleBackColor = True
        '
        'btnSelectTest
        '
        resources.ApplyResources(Me.btnSelectTest, "btnSelectTest")
        Me.btnSelectTest.Name = "btnSelectTest"
        Me.btnSelectTest.UseVisualStyleBackColor = True
        '
        'EditStringRemoteToolTestToolSerialNo
        '
        Me.EditStringRemoteToolTestToolSerialNo.LoadingBegin()
        resources.ApplyResources(Me.EditStringRemoteToolTestToolSerialNo, "EditStringRemoteToolTestToolSerialNo")
        Me.EditStringRemoteToolTestToolSerialNo.Name = "EditStringRemoteToolTestToolSerialNo"
        Me.EditStringRemoteToolTestToolSerialNo.Value.AsString = ""
        Me.EditStringRemoteToolTestToolSerialNo.LoadingEnd()
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'EditStringRemoteToolTestTestName
        '
        Me.EditStringRemoteToolTestTestName.LoadingBegin()
        resources.ApplyResources(Me.EditStringRemoteToolTestTestName, "EditStringRemoteToolTestTestName")
        Me.EditStringRemoteToolTestTestName.Name = "EditStringRemoteToolTestTestName"
        Me.EditStringRemoteToolTestTestName.Value.AsString = ""
        Me.EditStringRemoteToolTestTestName.LoadingEnd()
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'EditStringRemoteToolTestSensorModel
        '
        Me.EditStringRemoteToolTestSensorModel.LoadingBegin()
        resources.ApplyResources(Me.EditStringRemoteToolTestSensorModel, "EditStringRemoteToolTestSensorModel")
        Me.EditStringRemoteToolTestSensorModel.Name = "EditStringRemoteToolTestSensorModel"
        Me.EditStringRemoteToolTestSensorModel.Value.AsString = ""
        Me.EditStringRemoteToolTestSensorModel.LoadingEnd()
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TabUniversalControl
        '
        Me.TabUniversalControl.Controls.Add(Me.Label3)
        Me.TabUniversalControl.Controls.Add(Me.NumericUpDownMeterMinFirstPeak)
        Me.TabUniversalControl.Controls.Add(Me.Label4)
        Me.TabUniversalControl.Controls.Add(Me.cbMeterSensitivity)
        Me.TabUniversalControl.Controls.Add(Me.Label14)
        Me.TabUniversalControl.Controls.Add(Me.cbMeterDirection)
        Me.TabUniversalControl.Controls.Add(Me.Label2)
        Me.TabUniversalControl.Controls.Add(Me.cbLTTSensorPosition)
        Me.TabUniversalControl.Controls.Add(Me.lblLTTSensor)
        Me.TabUniversalControl.Controls.Add(Me.cbMeterUnits)
        Me.TabUniversalControl.Controls.Add(Me.lblUnits)
        Me.TabUniversalControl.Controls.Add(Me.cbMuxPosition)
        Me.TabUniversalControl.Controls.Add(Me.lblMuxPosition)
        Me.TabUniversalControl.Controls.Add(Me.cbMeterFilter)
        Me.TabUniversalControl.Controls.Add(Me.lblFilter)
        Me.TabUniversalControl.Controls.Add(Me.cbMeterMode)
        Me.TabUniversalControl.Controls.Add(Me.lblMeterMode)
        resources.ApplyResources(Me.TabUniversalControl, "TabUniversalControl")
        Me.TabUniversalControl.Name = "TabUniversalControl"
        Me.TabUniversalControl.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'NumericUpDownMeterMinFirstPeak
        '
        resources.ApplyResources(Me.NumericUpDownMeterMinFirstPeak, "NumericUpDownMeterMinFirstPeak")
        Me.NumericUpDownMeterMinFirstPeak.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownMeterMinFirstPeak.Name = "NumericUpDownMeterMinFirstPeak"
        Me.NumericUpDownMeterMinFirstPeak.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cbMeterSensitivity
        '
        Me.cbMeterSensitivity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeterSensitivity.Items.AddRange(New Object() {resources.GetString("cbMeterSensitivity.Items"), resources.GetString("cbMeterSensitivity.Items1"), resources.GetString("cbMeterSensitivity.Items2")})
        resources.ApplyResources(Me.cbMeterSensitivity, "cbMeterSensitivity")
        Me.cbMeterSensitivity.Name = "cbMeterSensitivity"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'cbMeterDirection
        '
        Me.cbMeterDirection.Items.AddRange(New Object() {resources.GetString("cbMeterDirection.Items"), resources.GetString("cbMeterDirection.Items1"), resources.GetString("cbMeterDirection.Items2")})
        resources.ApplyResources(Me.cbMeterDirection, "cbMeterDirection")
        Me.cbMeterDirection.Name = "cbMeterDirection"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cbLTTSensorPosition
        '
        Me.cbLTTSensorPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLTTSensorPosition.FormattingEnabled = True
        Me.cbLTTSensorPosition.Items.AddRange(New Object() {resources.GetString("cbLTTSensorPosition.Items"), resources.GetString("cbLTTSensorPosition.Items1")})
        resources.ApplyResources(Me.cbLTTSensorPosition, "cbLTTSensorPosition")
        Me.cbLTTSensorPosition.Name = "cbLTTSensorPosition"
        '
        'lblLTTSensor
        '
        resources.ApplyResources(Me.lblLTTSensor, "lblLTTSensor")
        Me.lblLTTSensor.Name = "lblLTTSensor"
        '
        'cbMeterUnits
        '
        Me.cbMeterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeterUnits.FormattingEnabled = True
        Me.cbMeterUnits.Items.AddRange(New Object() {resources.GetString("cbMeterUnits.Items"), resources.GetString("cbMeterUnits.Items1"), resources.GetString("cbMeterUnits.Items2"), resources.GetString("cbMeterUnits.Items3"), resources.GetString("cbMeterUnits.Items4"), resources.GetString("cbMeterUnits.Items5"), resources.GetString("cbMeterUnits.Items6")})
        resources.ApplyResources(Me.cbMeterUnits, "cbMeterUnits")
        Me.cbMeterUnits.Name = "cbMeterUnits"
        '
        'lblUnits
        '
        resources.ApplyResources(Me.lblUnits, "lblUnits")
        Me.lblUnits.Name = "lblUnits"
        '
        'cbMuxPosition
        '
        Me.cbMuxPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMuxPosition.FormattingEnabled = True
        Me.cbMuxPosition.Items.AddRange(New Object() {resources.GetString("cbMuxPosition.Items"), resources.GetString("cbMuxPosition.Items1"), resources.GetString("cbMuxPosition.Items2"), resources.GetString("cbMuxPosition.Items3")})
        resources.ApplyResources(Me.cbMuxPosition, "cbMuxPosition")
        Me.cbMuxPosition.Name = "cbMuxPosition"
        '
        'lblMuxPosition
        '
        resources.ApplyResources(Me.lblMuxPosition, "lblMuxPosition")
        Me.lblMuxPosition.Name = "lblMuxPosition"
        '
        'cbMeterFilter
        '
        Me.cbMeterFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeterFilter.FormattingEnabled = True
        Me.cbMeterFilter.Items.AddRange(New Object() {resources.GetString("cbMeterFilter.Items"), resources.GetString("cbMeterFilter.Items1"), resources.GetString("cbMeterFilter.Items2"), resources.GetString("cbMeterFilter.Items3"), resources.GetString("cbMeterFilter.Items4")})
        resources.ApplyResources(Me.cbMeterFilter, "cbMeterFilter")
        Me.cbMeterFilter.Name = "cbMeterFilter"
        '
        'lblFilter
        '
        resources.ApplyResources(Me.lblFilter, "lblFilter")
        Me.lblFilter.Name = "lblFilter"
        '
        'cbMeterMode
        '
        Me.cbMeterMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeterMode.FormattingEnabled = True
        Me.cbMeterMode.Items.AddRange(New Object() {resources.GetString("cbMeterMode.Items"), resources.GetString("cbMeterMode.Items1"), resources.GetString("cbMeterMode.Items2")})
        resources.ApplyResources(Me.cbMeterMode, "cbMeterMode")
        Me.cbMeterMode.Name = "cbMeterMode"
        '
        'lblMeterMode
        '
        resources.ApplyResources(Me.lblMeterMode, "lblMeterMode")
        Me.lblMeterMode.Name = "lblMeterMode"
        '
        'lblFirmwareVersion
        '
        resources.ApplyResources(Me.lblFirmwareVersion, "lblFirmwareVersion")
        Me.lblFirmwareVersion.Name = "lblFirmwareVersion"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFileExit, Me.MenuFileAbout})
        resources.ApplyResources(Me.MenuFile, "MenuFile")
        '
        'MenuFileExit
        '
        Me.MenuFileExit.Index = 0
        resources.ApplyResources(Me.MenuFileExit, "MenuFileExit")
        '
        'MenuFileAbout
        '
        Me.MenuFileAbout.Index = 1
        resources.ApplyResources(Me.MenuFileAbout, "MenuFileAbout")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'LedCommunications
        '
        Me.LedCommunications.LoadingBegin()
        Me.LedCommunications.Indicator.ColorActive = System.Drawing.Color.Red
        resources.ApplyResources(Me.LedCommunications, "LedCommunications")
        Me.LedCommunications.Name = "LedCommunications"
        Me.LedCommunications.Value.AsBoolean = True
        Me.LedCommunications.LoadingEnd()
        '
        'lblOnline
        '
        resources.ApplyResources(Me.lblOnline, "lblOnline")
        Me.lblOnline.Name = "lblOnline"
        '
        'lblOperator
        '
        resources.ApplyResources(Me.lblOperator, "lblOperator")
        Me.lblOperator.Name = "lblOperator"
        '
        'EditStringOperatorID
        '
        Me.EditStringOperatorID.LoadingBegin()
        resources.ApplyResources(Me.EditStringOperatorID, "EditStringOperatorID")
        Me.EditStringOperatorID.Name = "EditStringOperatorID"
        Me.EditStringOperatorID.Value.AsString = "Homer Simpson"
        Me.EditStringOperatorID.LoadingEnd()
        '
        'lblMeterDeviceSerialNo
        '
        resources.ApplyResources(Me.lblMeterDeviceSerialNo, "lblMeterDeviceSerialNo")
        Me.lblMeterDeviceSerialNo.Name = "lblMeterDeviceSerialNo"
        '
        'FormMain
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblMeterDeviceSerialNo)
        Me.Controls.Add(Me.EditStringOperatorID)
        Me.Controls.Add(Me.lblOperator)
        Me.Controls.Add(Me.lblOnline)
        Me.Controls.Add(Me.lblFirmwareVersion)
        Me.Controls.Add(Me.LedCommunications)
        Me.Controls.Add(Me.TabControl1)
        Me.Menu = Me.MainMenu1
        Me.Name = "FormMain"
        Me.TabControl1.ResumeLayout(False)
        Me.TabToolTests.ResumeLayout(False)
        Me.TabToolTests.PerformLayout()
        Me.gbFirstPeakMode.ResumeLayout(False)
        Me.gbFirstPeakMode.PerformLayout()
        CType(Me.NumericUpDownMinFirstPeak, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAngleTests.ResumeLayout(False)
        Me.gbSpindleAuditMode.ResumeLayout(False)
        Me.gbSpindleAuditMode.PerformLayout()
        Me.gbBoltAuditMode.ResumeLayout(False)
        Me.gbBoltAuditMode.PerformLayout()
        Me.gbAngleSetup.ResumeLayout(False)
        Me.gbAngleSetup.PerformLayout()
        Me.gbTAMode.ResumeLayout(False)
        Me.gbTAMode.PerformLayout()
        Me.TabDataLogging.ResumeLayout(False)
        Me.TabDataLogging.PerformLayout()
        Me.TabSensorCalibration.ResumeLayout(False)
        Me.TabSensorCalibration.PerformLayout()
        CType(Me.NumericUpDownSensorCalInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCalibrationType.ResumeLayout(False)
        Me.gbCalibrationType.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbTorqueSensorType.ResumeLayout(False)
        Me.gbTorqueSensorType.PerformLayout()
        Me.gbSensorType.ResumeLayout(False)
        Me.gbSensorType.PerformLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMeterCalibration.ResumeLayout(False)
        Me.TabMeterCalibration.PerformLayout()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SheetView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMeterConfiguration.ResumeLayout(False)
        Me.TabMeterConfiguration.PerformLayout()
        Me.TabRemoteToolTests.ResumeLayout(False)
        Me.TabRemoteToolTests.PerformLayout()
        Me.TabUniversalControl.ResumeLayout(False)
        Me.TabUniversalControl.PerformLayout()
        CType(Me.NumericUpDownMeterMinFirstPeak, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
