Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
    Friend Class TorqueMeterResource

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorqueMeterInterface_Program.TorqueMeterResource", GetType(TorqueMeterResource).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property ADCounts() As String
            Get
                Return ResourceManager.GetString("ADCounts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllToolTestsSent() As String
            Get
                Return ResourceManager.GetString("AllToolTestsSent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AngleSetup() As String
            Get
                Return ResourceManager.GetString("AngleSetup", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AngleTests() As String
            Get
                Return ResourceManager.GetString("AngleTests", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AngleTransducer() As String
            Get
                Return ResourceManager.GetString("AngleTransducer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreYouSure() As String
            Get
                Return ResourceManager.GetString("AreYouSure", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Audit() As String
            Get
                Return ResourceManager.GetString("Audit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AuditMode() As String
            Get
                Return ResourceManager.GetString("AuditMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AuditModeAngleThresholdUnits() As String
            Get
                Return ResourceManager.GetString("AuditModeAngleThresholdUnits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Automatic() As String
            Get
                Return ResourceManager.GetString("Automatic", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Averaging() As String
            Get
                Return ResourceManager.GetString("Averaging", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BoltAudit() As String
            Get
                Return ResourceManager.GetString("BoltAudit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Both() As String
            Get
                Return ResourceManager.GetString("Both", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Breakpoint() As String
            Get
                Return ResourceManager.GetString("Breakpoint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bridge() As String
            Get
                Return ResourceManager.GetString("Bridge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Brushless() As String
            Get
                Return ResourceManager.GetString("Brushless", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalibrationComplete() As String
            Get
                Return ResourceManager.GetString("CalibrationComplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalibrationData() As String
            Get
                Return ResourceManager.GetString("CalibrationData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalibrationDeletedFromMeterMemory() As String
            Get
                Return ResourceManager.GetString("CalibrationDeletedFromMeterMemory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalibrationDeletedFromToolMemory() As String
            Get
                Return ResourceManager.GetString("CalibrationDeletedFromToolMemory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalibrationError() As String
            Get
                Return ResourceManager.GetString("CalibrationError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalibrationProcessStopped() As String
            Get
                Return ResourceManager.GetString("CalibrationProcessStopped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalibrationType() As String
            Get
                Return ResourceManager.GetString("CalibrationType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CCW() As String
            Get
                Return ResourceManager.GetString("CCW", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearDataInMeter() As String
            Get
                Return ResourceManager.GetString("ClearDataInMeter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Comments() As String
            Get
                Return ResourceManager.GetString("Comments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CommunicationsError() As String
            Get
                Return ResourceManager.GetString("CommunicationsError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Compression_CWTorque() As String
            Get
                Return ResourceManager.GetString("Compression_CWTorque", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectMeterCalibrationFixture() As String
            Get
                Return ResourceManager.GetString("ConnectMeterCalibrationFixture", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Continue1() As String
            Get
                Return ResourceManager.GetString("Continue1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CW() As String
            Get
                Return ResourceManager.GetString("CW", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DataLogging() As String
            Get
                Return ResourceManager.GetString("DataLogging", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Deadband() As String
            Get
                Return ResourceManager.GetString("Deadband", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteCalibration() As String
            Get
                Return ResourceManager.GetString("DeleteCalibration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteTestInMeter() As String
            Get
                Return ResourceManager.GetString("DeleteTestInMeter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteToolTest() As String
            Get
                Return ResourceManager.GetString("DeleteToolTest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeviceOpenFailed() As String
            Get
                Return ResourceManager.GetString("DeviceOpenFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadResults() As String
            Get
                Return ResourceManager.GetString("DownloadResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterAFullscaleSensorValueFirst() As String
            Get
                Return ResourceManager.GetString("EnterAFullscaleSensorValueFirst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterAMeterSerialNumberFirst() As String
            Get
                Return ResourceManager.GetString("EnterAMeterSerialNumberFirst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterASensorModelFirst() As String
            Get
                Return ResourceManager.GetString("EnterASensorModelFirst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterASensorSerialNumberFirst() As String
            Get
                Return ResourceManager.GetString("EnterASensorSerialNumberFirst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterASerialNumberFirst() As String
            Get
                Return ResourceManager.GetString("EnterASerialNumberFirst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterPassword() As String
            Get
                Return ResourceManager.GetString("EnterPassword", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterResultsComments() As String
            Get
                Return ResourceManager.GetString("EnterResultsComments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterTestName() As String
            Get
                Return ResourceManager.GetString("EnterTestName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnterToolSerialNumber() As String
            Get
                Return ResourceManager.GetString("EnterToolSerialNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Error1() As String
            Get
                Return ResourceManager.GetString("Error1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCollectingStreamingData() As String
            Get
                Return ResourceManager.GetString("ErrorCollectingStreamingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOpeningToolTestFile() As String
            Get
                Return ResourceManager.GetString("ErrorOpeningToolTestFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorProgrammingMux1Wire() As String
            Get
                Return ResourceManager.GetString("ErrorProgrammingMux1Wire", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorReadingMeterCalibrationData() As String
            Get
                Return ResourceManager.GetString("ErrorReadingMeterCalibrationData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorReadingSensorCalibrationData1FromSensor() As String
            Get
                Return ResourceManager.GetString("ErrorReadingSensorCalibrationData1FromSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorReadingSensorCalibrationData2FromSensor() As String
            Get
                Return ResourceManager.GetString("ErrorReadingSensorCalibrationData2FromSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorStoringCalibrationData() As String
            Get
                Return ResourceManager.GetString("ErrorStoringCalibrationData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorStoringToolTest() As String
            Get
                Return ResourceManager.GetString("ErrorStoringToolTest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Exit1() As String
            Get
                Return ResourceManager.GetString("Exit1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileOpenError() As String
            Get
                Return ResourceManager.GetString("FileOpenError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileSaveError() As String
            Get
                Return ResourceManager.GetString("FileSaveError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FirmwareVersion() As String
            Get
                Return ResourceManager.GetString("FirmwareVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FirstPeak() As String
            Get
                Return ResourceManager.GetString("FirstPeak", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FirstPeakMode() As String
            Get
                Return ResourceManager.GetString("FirstPeakMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ForceSensor() As String
            Get
                Return ResourceManager.GetString("ForceSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FullScale() As String
            Get
                Return ResourceManager.GetString("FullScale", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GetDeviceDescriptionFailed() As String
            Get
                Return ResourceManager.GetString("GetDeviceDescriptionFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GetNoOfDevicesFailed() As String
            Get
                Return ResourceManager.GetString("GetNoOfDevicesFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property High() As String
            Get
                Return ResourceManager.GetString("High", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Internal() As String
            Get
                Return ResourceManager.GetString("Internal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidCommandResponseFromMeter() As String
            Get
                Return ResourceManager.GetString("InvalidCommandResponseFromMeter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidPassword() As String
            Get
                Return ResourceManager.GetString("InvalidPassword", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Low() As String
            Get
                Return ResourceManager.GetString("Low", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Manual() As String
            Get
                Return ResourceManager.GetString("Manual", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MatchingToolCalibrationNotFound() As String
            Get
                Return ResourceManager.GetString("MatchingToolCalibrationNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MatchingToolTestNotFound() As String
            Get
                Return ResourceManager.GetString("MatchingToolTestNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeasuringPleaseWait() As String
            Get
                Return ResourceManager.GetString("MeasuringPleaseWait", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Medium() As String
            Get
                Return ResourceManager.GetString("Medium", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterCalibration() As String
            Get
                Return ResourceManager.GetString("MeterCalibration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterCalibrationError() As String
            Get
                Return ResourceManager.GetString("MeterCalibrationError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterCalibrationProcessStopped() As String
            Get
                Return ResourceManager.GetString("MeterCalibrationProcessStopped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterCalStartInstructions() As String
            Get
                Return ResourceManager.GetString("MeterCalStartInstructions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterConfiguration() As String
            Get
                Return ResourceManager.GetString("MeterConfiguration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterCorrectionFactor() As String
            Get
                Return ResourceManager.GetString("MeterCorrectionFactor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterIsNotOnline() As String
            Get
                Return ResourceManager.GetString("MeterIsNotOnline", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeterSerialNo() As String
            Get
                Return ResourceManager.GetString("MeterSerialNo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Model() As String
            Get
                Return ResourceManager.GetString("Model", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Mux() As String
            Get
                Return ResourceManager.GetString("Mux", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Mux1Wire() As String
            Get
                Return ResourceManager.GetString("Mux1Wire", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Mux1WireProgrammedSuccessfully() As String
            Get
                Return ResourceManager.GetString("Mux1WireProgrammedSuccessfully", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MuxIsNotConnectedToMeter() As String
            Get
                Return ResourceManager.GetString("MuxIsNotConnectedToMeter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MuxProgrammingError() As String
            Get
                Return ResourceManager.GetString("MuxProgrammingError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Neg() As String
            Get
                Return ResourceManager.GetString("Neg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoOfDatapoints() As String
            Get
                Return ResourceManager.GetString("NoOfDatapoints", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoResponseFromMeter() As String
            Get
                Return ResourceManager.GetString("NoResponseFromMeter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoResultsInMeter() As String
            Get
                Return ResourceManager.GetString("NoResultsInMeter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Normal() As String
            Get
                Return ResourceManager.GetString("Normal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTestsInMeter() As String
            Get
                Return ResourceManager.GetString("NoTestsInMeter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoTorqueMeterDeviceFound() As String
            Get
                Return ResourceManager.GetString("NoTorqueMeterDeviceFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Offset() As String
            Get
                Return ResourceManager.GetString("Offset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Online() As String
            Get
                Return ResourceManager.GetString("Online", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OperatorID() As String
            Get
                Return ResourceManager.GetString("OperatorID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Peak() As String
            Get
                Return ResourceManager.GetString("Peak", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place100CCWTorqueOnSensor() As String
            Get
                Return ResourceManager.GetString("Place100CCWTorqueOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place100CompressionForceOnSensor() As String
            Get
                Return ResourceManager.GetString("Place100CompressionForceOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place100CWTorqueOnSensor() As String
            Get
                Return ResourceManager.GetString("Place100CWTorqueOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place100TensionForceOnSensor() As String
            Get
                Return ResourceManager.GetString("Place100TensionForceOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place10CCWTorqueOnSensor() As String
            Get
                Return ResourceManager.GetString("Place10CCWTorqueOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place10CompressionForceOnSensor() As String
            Get
                Return ResourceManager.GetString("Place10CompressionForceOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place10CWTorqueOnSensor() As String
            Get
                Return ResourceManager.GetString("Place10CWTorqueOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place10TensionForceOnSensor() As String
            Get
                Return ResourceManager.GetString("Place10TensionForceOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place50CCWTorqueOnSensor() As String
            Get
                Return ResourceManager.GetString("Place50CCWTorqueOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place50CompressionForceOnSensor() As String
            Get
                Return ResourceManager.GetString("Place50CompressionForceOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place50CWTorqueOnSensor() As String
            Get
                Return ResourceManager.GetString("Place50CWTorqueOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Place50TensionForceOnSensor() As String
            Get
                Return ResourceManager.GetString("Place50TensionForceOnSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pos() As String
            Get
                Return ResourceManager.GetString("Pos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PressContinueButtonWhenReady() As String
            Get
                Return ResourceManager.GetString("PressContinueButtonWhenReady", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PressStartButtonToBeginAnotherCalibration() As String
            Get
                Return ResourceManager.GetString("PressStartButtonToBeginAnotherCalibration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Print() As String
            Get
                Return ResourceManager.GetString("Print", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Read() As String
            Get
                Return ResourceManager.GetString("Read", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReadFromSensor() As String
            Get
                Return ResourceManager.GetString("ReadFromSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReadSensorModel() As String
            Get
                Return ResourceManager.GetString("ReadSensorModel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoteToolTests() As String
            Get
                Return ResourceManager.GetString("RemoteToolTests", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RequireComments() As String
            Get
                Return ResourceManager.GetString("RequireComments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetDeviceFailed() As String
            Get
                Return ResourceManager.GetString("ResetDeviceFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Reversed() As String
            Get
                Return ResourceManager.GetString("Reversed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Save() As String
            Get
                Return ResourceManager.GetString("Save", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Seconds() As String
            Get
                Return ResourceManager.GetString("Seconds", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Send() As String
            Get
                Return ResourceManager.GetString("Send", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SendToolTest() As String
            Get
                Return ResourceManager.GetString("SendToolTest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorCalibration() As String
            Get
                Return ResourceManager.GetString("SensorCalibration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorCalInterval() As String
            Get
                Return ResourceManager.GetString("SensorCalInterval", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorCalStartInstructions() As String
            Get
                Return ResourceManager.GetString("SensorCalStartInstructions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorError() As String
            Get
                Return ResourceManager.GetString("SensorError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorModel() As String
            Get
                Return ResourceManager.GetString("SensorModel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorNotAvailable() As String
            Get
                Return ResourceManager.GetString("SensorNotAvailable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorSerialNo() As String
            Get
                Return ResourceManager.GetString("SensorSerialNo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorType() As String
            Get
                Return ResourceManager.GetString("SensorType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SensorUpdated() As String
            Get
                Return ResourceManager.GetString("SensorUpdated", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SerialNo() As String
            Get
                Return ResourceManager.GetString("SerialNo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetBaudrateFailed() As String
            Get
                Return ResourceManager.GetString("SetBaudrateFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetDataCharacteristicsFailed() As String
            Get
                Return ResourceManager.GetString("SetDataCharacteristicsFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetFlowControlFailed() As String
            Get
                Return ResourceManager.GetString("SetFlowControlFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetLatencyTimerFailed() As String
            Get
                Return ResourceManager.GetString("SetLatencyTimerFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetSwitchToReferencePosition() As String
            Get
                Return ResourceManager.GetString("SetSwitchToReferencePosition", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetSwitchToZeroPosition() As String
            Get
                Return ResourceManager.GetString("SetSwitchToZeroPosition", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SetTimeoutsFailed() As String
            Get
                Return ResourceManager.GetString("SetTimeoutsFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Slope() As String
            Get
                Return ResourceManager.GetString("Slope", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpindleAudit() As String
            Get
                Return ResourceManager.GetString("SpindleAudit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpindleAuditMode() As String
            Get
                Return ResourceManager.GetString("SpindleAuditMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Start() As String
            Get
                Return ResourceManager.GetString("Start", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartingDatapoint() As String
            Get
                Return ResourceManager.GetString("StartingDatapoint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Stop1() As String
            Get
                Return ResourceManager.GetString("Stop1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StoringCalibrationData() As String
            Get
                Return ResourceManager.GetString("StoringCalibrationData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TAMode() As String
            Get
                Return ResourceManager.GetString("TAMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TAModeAngleThresholdUnits() As String
            Get
                Return ResourceManager.GetString("TAModeAngleThresholdUnits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tension_CCWTorque() As String
            Get
                Return ResourceManager.GetString("Tension_CCWTorque", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TestName() As String
            Get
                Return ResourceManager.GetString("TestName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ThreePointCalibration() As String
            Get
                Return ResourceManager.GetString("ThreePointCalibration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TimeStamp() As String
            Get
                Return ResourceManager.GetString("TimeStamp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolSerialNo() As String
            Get
                Return ResourceManager.GetString("ToolSerialNo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestDeletedFromMeterMemory() As String
            Get
                Return ResourceManager.GetString("ToolTestDeletedFromMeterMemory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestError() As String
            Get
                Return ResourceManager.GetString("ToolTestError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTests() As String
            Get
                Return ResourceManager.GetString("ToolTests", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsAllowAngleRatchet() As String
            Get
                Return ResourceManager.GetString("ToolTestsAllowAngleRatchet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsAngleSetupAngleEncoder() As String
            Get
                Return ResourceManager.GetString("ToolTestsAngleSetupAngleEncoder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsAngleSetupAnglePolarity() As String
            Get
                Return ResourceManager.GetString("ToolTestsAngleSetupAnglePolarity", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsAngleSetupAngleThreshold() As String
            Get
                Return ResourceManager.GetString("ToolTestsAngleSetupAngleThreshold", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsAutoClearMode() As String
            Get
                Return ResourceManager.GetString("ToolTestsAutoClearMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsAutoClearTime() As String
            Get
                Return ResourceManager.GetString("ToolTestsAutoClearTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsDirection() As String
            Get
                Return ResourceManager.GetString("ToolTestsDirection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsFilter() As String
            Get
                Return ResourceManager.GetString("ToolTestsFilter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsFinalTorqueThreshold() As String
            Get
                Return ResourceManager.GetString("ToolTestsFinalTorqueThreshold", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsHighAngleThreshold() As String
            Get
                Return ResourceManager.GetString("ToolTestsHighAngleThreshold", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsHighTolerance() As String
            Get
                Return ResourceManager.GetString("ToolTestsHighTolerance", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsInitialTorqueThreshold() As String
            Get
                Return ResourceManager.GetString("ToolTestsInitialTorqueThreshold", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsLowAngleThreshold() As String
            Get
                Return ResourceManager.GetString("ToolTestsLowAngleThreshold", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsLowTolerance() As String
            Get
                Return ResourceManager.GetString("ToolTestsLowTolerance", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsMinFirstPeak() As String
            Get
                Return ResourceManager.GetString("ToolTestsMinFirstPeak", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsMode() As String
            Get
                Return ResourceManager.GetString("ToolTestsMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsPercentageOfFullScale() As String
            Get
                Return ResourceManager.GetString("ToolTestsPercentageOfFullScale", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsSensitivity() As String
            Get
                Return ResourceManager.GetString("ToolTestsSensitivity", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsSensorType() As String
            Get
                Return ResourceManager.GetString("ToolTestsSensorType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsTAModeAngleThreshold() As String
            Get
                Return ResourceManager.GetString("ToolTestsTAModeAngleThreshold", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestStored() As String
            Get
                Return ResourceManager.GetString("ToolTestStored", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolTestsTorqueThreshold() As String
            Get
                Return ResourceManager.GetString("ToolTestsTorqueThreshold", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Torque() As String
            Get
                Return ResourceManager.GetString("Torque", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TorquePlusAngle() As String
            Get
                Return ResourceManager.GetString("TorquePlusAngle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TorqueSensor() As String
            Get
                Return ResourceManager.GetString("TorqueSensor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TorqueSensorType() As String
            Get
                Return ResourceManager.GetString("TorqueSensorType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TorqueVsTime() As String
            Get
                Return ResourceManager.GetString("TorqueVsTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TwoPointCalibration() As String
            Get
                Return ResourceManager.GetString("TwoPointCalibration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Units() As String
            Get
                Return ResourceManager.GetString("Units", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromDeleteCalibration() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromDeleteCalibration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromDeleteToolTest() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromDeleteToolTest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromGetSensorModel() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromGetSensorModel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromGetToolTestHeader() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromGetToolTestHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromGetToolTestName() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromGetToolTestName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromGetToolTestResults() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromGetToolTestResults", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromWriteMeterCfg() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromWriteMeterCfg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromWriteMux1Wire() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromWriteMux1Wire", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnknownResponseFromWriteToolTest() As String
            Get
                Return ResourceManager.GetString("UnknownResponseFromWriteToolTest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Version() As String
            Get
                Return ResourceManager.GetString("Version", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WriteMeterCfg() As String
            Get
                Return ResourceManager.GetString("WriteMeterCfg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WriteMeterCfgFailure() As String
            Get
                Return ResourceManager.GetString("WriteMeterCfgFailure", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WriteMeterCfgSuccess() As String
            Get
                Return ResourceManager.GetString("WriteMeterCfgSuccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WriteMeterCorrectionFactorFailure() As String
            Get
                Return ResourceManager.GetString("WriteMeterCorrectionFactorFailure", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WriteMeterCorrectionFactorSuccess() As String
            Get
                Return ResourceManager.GetString("WriteMeterCorrectionFactorSuccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZeroPoint() As String
            Get
                Return ResourceManager.GetString("ZeroPoint", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
