''' <summary>
''' Runs a sensor calibration as a state machine driven by button presses and incoming AD readings,
''' then fits line segments to the captured readings and sends the result to the meter.
''' BeginCalibration arms the machine. Each later call to CalibrationLogic advances one step, and
''' ProcessCalibrationData forwards a reading only while blnWaitingForData is set. The module-level
''' fields CalibrationState, intReadings, intLastReading and CalibrationData carry the run from step
''' to step. When the last load point is stable, CompleteCalibration calls CalcCalibrationValues,
''' shows and stores the results, and writes the data to the meter in two packets acknowledged in
''' turn.
''' </summary>
Module Calibration_Logic

    ''' <summary>
    ''' Holds everything sent to the meter in a calibration write. Slopes and offsets map normalized
    ''' AD counts to torque or force for the positive and negative sides, with two line segments per
    ''' side.
    ''' </summary>
    Public Structure CALIBRATION_DATA
        Dim Version As Byte
        Dim TimeStamp As String
        Dim SensorModel As String
        Dim SerialNo As String
        Dim SensorType As Byte
        Dim AngleTransducer As Byte
        ''' <summary>
        ''' Full scale after CvtToNm. CalcCalibrationValues reads it for the deadband, so it must be
        ''' set before that call.
        ''' </summary>
        Dim Range As Single
        ''' <summary>
        ''' Holds an index in UNITS order. Force sensors have NO_OF_TORQUE_SENSOR_UNITS added, so
        ''' force combo index 0 becomes LBF (7).
        ''' </summary>
        Dim Units As Byte
        Dim PosSlope1 As Single
        Dim PosOffset1 As Single
        Dim PosSlope2 As Single
        Dim PosOffset2 As Single
        ''' <summary>
        ''' Holds the raw AD count captured at the 10% point in two-point runs, or at the 50% point
        ''' in three-point runs.
        ''' </summary>
        Dim PosBreakpoint As Integer
        Dim NegSlope1 As Single
        Dim NegOffset1 As Single
        Dim NegSlope2 As Single
        Dim NegOffset2 As Single
        Dim NegBreakpoint As Integer
        Dim PosDeadbandCounts As Integer
        Dim NegDeadbandCounts As Integer
        ''' <summary>
        ''' Holds the AD count midway between the counts at which the positive and negative fits
        ''' give zero.
        ''' </summary>
        Dim ZeroPoint As Integer
    End Structure

    ''' <summary>
    ''' Each load point has a WAITING state, entered on a button press, and then a MEASURING state
    ''' fed by readings until one is stable.
    ''' </summary>
    Private Enum CALIBRATION_STATES
        IDLE
        INIT
        WAITING_FOR_METER_CALIBRATION
        WAITING_FOR_POS_10_PERCENT
        MEASURING_POS_10_PERCENT
        WAITING_FOR_POS_50_PERCENT
        MEASURING_POS_50_PERCENT
        WAITING_FOR_POS_100_PERCENT
        MEASURING_POS_100_PERCENT
        WAITING_FOR_NEG_10_PERCENT
        MEASURING_NEG_10_PERCENT
        WAITING_FOR_NEG_50_PERCENT
        MEASURING_NEG_50_PERCENT
        WAITING_FOR_NEG_100_PERCENT
        MEASURING_NEG_100_PERCENT
        WRITING_CALIBRATION_DATA1
        WRITING_CALIBRATION_DATA2
    End Enum

    ''' <summary>
    ''' Order matters because cbUnits.SelectedIndex is used directly as a UNITS value: torque units
    ''' take 0 to 6, and force units follow from 7.
    ''' </summary>
    Private Enum UNITS
        LBF_IN
        LBF_FT
        OZF_IN
        KGF_CM
        KGF_M
        N_M
        CN_M
        LBF
        KN
    End Enum

    ''' <summary>
    ''' Column indices of the results sheet filled by DisplayCalibrationResults; one row is added
    ''' per finished calibration.
    ''' </summary>
    Private Const RESULTS_TIMESTAMP_COL As Integer = 0
    Private Const RESULTS_OPERATOR_COL As Integer = 1
    Private Const RESULTS_SENSOR_MODEL_COL As Integer = 2
    Private Const RESULTS_SENSOR_SERIAL_NO_COL As Integer = 3
    Private Const RESULTS_FULL_SCALE_COL As Integer = 4
    Private Const RESULTS_UNITS_COL As Integer = 5
    Private Const RESULTS_POS_SLOPE1_COL As Integer = 6
    Private Const RESULTS_POS_OFFSET1_COL As Integer = 7
    Private Const RESULTS_POS_SLOPE2_COL As Integer = 8
    Private Const RESULTS_POS_OFFSET2_COL As Integer = 9
    Private Const RESULTS_POS_BREAKPOINT_COL As Integer = 10
    Private Const RESULTS_NEG_SLOPE1_COL As Integer = 11
    Private Const RESULTS_NEG_OFFSET1_COL As Integer = 12
    Private Const RESULTS_NEG_SLOPE2_COL As Integer = 13
    Private Const RESULTS_NEG_OFFSET2_COL As Integer = 14
    Private Const RESULTS_NEG_BREAKPOINT_COL As Integer = 15
    Private Const RESULTS_POS_DEADBAND_COL As Integer = 16
    Private Const RESULTS_NEG_DEADBAND_COL As Integer = 17
    Private Const RESULTS_ZERO_POINT_COL As Integer = 18

    ''' <summary>
    ''' Slots in intReadings, which CalcCalibrationValues reads by these indices.
    ''' </summary>
    Private Const POS_10_PERCENT_READING As Integer = 0
    Private Const POS_50_PERCENT_READING As Integer = 1
    Private Const POS_100_PERCENT_READING As Integer = 2
    Private Const NEG_10_PERCENT_READING As Integer = 3
    Private Const NEG_50_PERCENT_READING As Integer = 4
    Private Const NEG_100_PERCENT_READING As Integer = 5

    ''' <summary>
    ''' Multiplied directly by Range, so 0.02 gives a band of 2% of full scale on each side of zero.
    ''' </summary>
    Private Const DEADBAND_RANGE As Double = 0.02       ' Percentage of rated range

    Private Const MAX_CAL_READINGS As Integer = 6

    ''' <summary>
    ''' The passwords are kept as their PBKDF2 hashes (HMAC-SHA1 over PASSWORD_SALT, 10000 rounds,
    ''' 20 bytes in Base64), which FormPassword compares with the hash of the typed text.
    ''' </summary>
    Public Const PASSWORD_SALT As String = "TorqueMeterCal"
    Public Const SYSTEM_PASSWORD As String = "/dT+PkodLIef6g3ahmu4jjBVV8E="
    Public Const MUX_CAL_PASSWORD As String = "VISqq5BCUgZ3lhkIwvTdrRZDQPr="
    Public Const CAL_UPDATE_PASSWORD As String = "VByjgvyBc2aMKpkeKjVD0e3dw6K="
    Public Const CORRECTION_FACTOR_PASSWORD As String = "w1KcXoO0d+aSVYunOMzU9l4RZVV="
    Public Const METER_CALIBRATION_PASSWORD As String = "Skf/tyGoIBbhzFlcyRdS4qK3kf4="

    ''' <summary>
    ''' These codes are matched by NormalizedADCounts and stored in CalibrationData.SensorType.
    ''' </summary>
    Public Const BRIDGE_TRANSDUCER_TYPE As Integer = 0
    Public Const BRUSHLESS_TRANSDUCER_TYPE As Integer = 1
    Public Const INTERNAL_TRANSDUCER_TYPE As Integer = 2

    ''' <summary>
    ''' Offset added to the units index of a force sensor so that it lands on the force entries of
    ''' UNITS.
    ''' </summary>
    Public Const NO_OF_TORQUE_SENSOR_UNITS As Integer = 7

    ''' <summary>
    ''' Passed to CvtToNm to choose torque or force unit indices.
    ''' </summary>
    Public Const TORQUE_SENSOR As Integer = 0
    Public Const FORCE_SENSOR As Integer = 1

#Region "Private Variables"

    ''' <summary>
    ''' IDLE means no calibration is running; any other value counts as in progress.
    ''' </summary>
    Private CalibrationState As CALIBRATION_STATES = CALIBRATION_STATES.IDLE
    ''' <summary>
    ''' Gate for ProcessCalibrationData. Only while this is True does a reading reach
    ''' CalibrationLogic.
    ''' </summary>
    Private blnWaitingForData As Boolean = False

    Public CalibrationData As CALIBRATION_DATA
    ''' <summary>
    ''' Kept at module level, so slots not filled in this run still hold values from an earlier run,
    ''' or zero.
    ''' </summary>
    Private intReadings(MAX_CAL_READINGS - 1) As Integer
    ''' <summary>
    ''' Previous reading, used by StableReadingPercentage. It is not cleared between load points, so
    ''' the first reading of a step is compared with the last reading of the step before.
    ''' </summary>
    Public intLastReading As Integer
    Private strCalTime As String
    ''' <summary>
    ''' Time of the first reading in the current stable run.
    ''' </summary>
    Public dteStableReadingTime As Date

    Public blnStableReading As Boolean = False
    ''' <summary>
    ''' Cleared by BeginCalibration. It is checked after the meter calibration request and when that
    ''' reply arrives.
    ''' </summary>
    Public blnAbortCalibration As Boolean = False

    Public dblAcceptablePercentageChange As Double = 10.0   ' The maximum percentage change (in either direction) that would be classed as a stable reading
    Public dblStabilityTime As Double = 5.0     ' Minimum time in seconds that the value must be stable for (with normal PID settings).

#End Region

#Region "Routines"


    ' Generates a timestamp for use on calibration sheets and internal logging
    Public Function GetUSTimeStamp() As String

        Dim OriginalCulture As System.Globalization.CultureInfo

        ' The thread culture is switched to en-US only around the ToString call, so the text
        ' always has US month/day order, and the user's culture is restored afterwards.
        OriginalCulture = System.Threading.Thread.CurrentThread.CurrentCulture
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-us")
        GetUSTimeStamp = (Now.ToString)
        System.Threading.Thread.CurrentThread.CurrentCulture = OriginalCulture

    End Function


    ' Convert a Time Stamp recorded in one culture setting to whatever the current culture setting is
    Public Function ConvertTimeStamp(ByVal strTimeStamp As String) As String

        Dim TempDate() As String

        Try
            ' A missing stamp is replaced by the current time formatted in the current culture,
            ' and that text then goes through the same swap below.
            If strTimeStamp Is Nothing Or strTimeStamp = String.Empty Then
                strTimeStamp = Now.ToString
            End If

            ' Only a US English culture keeps the text as it is; every other culture gets its
            ' first two fields swapped.
            If Globalization.CultureInfo.CurrentCulture.EnglishName <> "English (United States)" Then
                ' MM/DD/YYYY to DD/MM/YYYY
                TempDate = Split(strTimeStamp, "/", -1, CompareMethod.Binary)
                ' Splits only on "/", so the third field keeps the year together with any time
                ' part; for example "A/B/C hh:mm" becomes "B/A/C hh:mm".
                strTimeStamp = TempDate(1) & "/" & TempDate(0) & "/" & TempDate(2)
            End If

        Catch ex As Exception
            ' Input with fewer than two "/" separators fails on the array index and lands here;
            ' the stamp is then returned unchanged.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ConvertTimeStamp")
        End Try

        ConvertTimeStamp = strTimeStamp

    End Function

    ' Are we calibrating the sensor?
    Public Function CalibrationInProgress() As Boolean

        ' The write states also count as in progress, so this stays True until the second write is
        ' acknowledged or the run is reset.
        If CALIBRATION_STATES.IDLE <> CalibrationState Then
            Return True
        Else
            Return False
        End If

    End Function

    ' Begin calibration
    Public Sub BeginCalibration()

        ' Only moves IDLE to INIT and does no other work; the password prompt appears on the next
        ' CalibrationLogic call. Calls made while a run is active are ignored.
        If CALIBRATION_STATES.IDLE = CalibrationState Then
            CalibrationState = CALIBRATION_STATES.INIT
            blnAbortCalibration = False
        End If

    End Sub

    ' Reset calibration flags and data
    Public Sub ResetCalibration(ByVal DisplayAbortMsg As Boolean)
        Try
            ' Cleared first so that readings arriving from now on are dropped by
            ' ProcessCalibrationData.
            blnWaitingForData = False
            If DisplayAbortMsg Then
                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("CalibrationProcessStopped", Globalization.CultureInfo.CurrentCulture)
            End If
            ' Appended rather than assigned. When DisplayAbortMsg is False, callers set their own
            ' message first, and that message stays above this line.
            FormMain.rtbInstructions.Text &= vbCrLf & _
                                             FormMain.ResMgr.GetString("PressStartButtonToBeginAnotherCalibration", Globalization.CultureInfo.CurrentCulture)
            FormMain.btnStart.Text = FormMain.ResMgr.GetString("Start", Globalization.CultureInfo.CurrentCulture)
            FormMain.btnSensorRead.Enabled = True
            FormMain.EditStringSensorModel.Enabled = True
            FormMain.EditStringSensorSerialNo.Enabled = True
            FormMain.EditDoubleFullScale.Enabled = True
            FormMain.cbUnits.Enabled = True
            ' The transducer-type and angle controls are re-enabled only for torque sensors; for
            ' force sensors they are left as they are.
            If FormMain.rbTorqueSensor.Checked = True Then
                FormMain.rbBridge.Enabled = True
                FormMain.rbBrushless.Enabled = True
                FormMain.rbInternal.Enabled = True
                FormMain.chkAngleTransducer.Enabled = True
            End If
            FormMain.rb2PointCalibration.Enabled = True
            FormMain.rb3PointCalibration.Enabled = True
            FormMain.rbTorqueSensor.Enabled = True
            FormMain.rbForceSensor.Enabled = True
            FormMain.rbCompression.Enabled = True
            FormMain.rbTension.Enabled = True
            FormMain.rbBoth.Enabled = True

            ' Returning to IDLE lets BeginCalibration start a new run.
            CalibrationState = CALIBRATION_STATES.IDLE

            ' Takes the meter out of calibration mode, matching SendCalibrationMode(1) in the INIT
            ' step.
            USB_Comm.SendCalibrationMode(0)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Reset Calibration")
        End Try

    End Sub

    ' Return a value already normalized for either new or old hardware
    Public Function NormalizedADCounts(ByVal intSensorType As Integer, ByVal RawADCounts As Integer) As Single

        ' Subtracts the meter's stored offset for the transducer type, then multiplies by its
        ' gain. For example, raw 12000 with offset 2000 and gain 1.5 gives 15000.
        Select Case intSensorType
            ' Bridge Transducer
            Case BRIDGE_TRANSDUCER_TYPE
                Return ((RawADCounts - Meter_Calibration.MeterCalibrationData.BridgeOffset) * Meter_Calibration.MeterCalibrationData.BridgeGain)
                ' Brushless Transducer
            Case BRUSHLESS_TRANSDUCER_TYPE
                Return ((RawADCounts - Meter_Calibration.MeterCalibrationData.BrushlessOffset) * Meter_Calibration.MeterCalibrationData.BrushlessGain)
                ' Internal Transducer
            Case INTERNAL_TRANSDUCER_TYPE
                ' Internal transducers use the raw count with no meter correction.
                Return RawADCounts
            ' Any other type reaches the end of the function, which returns Single's default of 0.
            Case Else
        End Select

    End Function


    ' Send all the captured data ready for storage in the meter
    Private Sub CompleteCalibration()

        ' Steps run in a fixed order: compute the values, fill the descriptive fields, display,
        ' store in the database, and only then write to the meter.
        Try
            ' Last stage - Store the data in the meter.  
            CalibrationData.Range = CSng(CvtToNm(FormMain.EditDoubleFullScale.Value.AsDouble, _
                                                  FormMain.cbUnits.SelectedIndex, CInt(IIf(FormMain.rbTorqueSensor.Checked,
                                                TORQUE_SENSOR, FORCE_SENSOR))))
            ' Range has to be set first, because the deadband calculation inside
            ' CalcCalibrationValues reads CalibrationData.Range. Values that cannot be computed, such
            ' as from two equal readings, stop the calibration before anything is stored or sent.
            If Not CalcCalibrationValues() Then
                ' Calls ResetCalibration(True) so that nothing is written when the fit fails.
                ResetCalibration(True)
                Exit Sub
            End If
            ' Uses the US-format stamp for the meter, while the sheet and database get strCalTime
            ' in the current culture.
            CalibrationData.TimeStamp = GetUSTimeStamp()
            CalibrationData.SensorModel = FormMain.EditStringSensorModel.Value.AsString
            CalibrationData.SerialNo = FormMain.EditStringSensorSerialNo.Value.AsString
            CalibrationData.SensorType = CByte(FormMain.GetTransducerType())
            CalibrationData.AngleTransducer = CByte(IIf(FormMain.chkAngleTransducer.Checked, 1, 0))
            ' Force units are stored with NO_OF_TORQUE_SENSOR_UNITS added, so the stored byte
            ' follows UNITS order for both sensor kinds.
            If FormMain.rbTorqueSensor.Checked Then
                CalibrationData.Units = CByte(FormMain.cbUnits.SelectedIndex)
            Else
                CalibrationData.Units = CByte(FormMain.cbUnits.SelectedIndex + NO_OF_TORQUE_SENSOR_UNITS)
            End If
            FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("StoringCalibrationData", Globalization.CultureInfo.CurrentCulture)
            ' Must run before StoreCalibrationResults, because it sets strCalTime, which that
            ' routine saves.
            DisplayCalibrationResults()
            StoreCalibrationResults()

            ' The state is set before sending so that the acknowledgement is handled by the
            ' WRITING_CALIBRATION_DATA1 case.
            CalibrationState = CALIBRATION_STATES.WRITING_CALIBRATION_DATA1
            USB_Comm.SendCalibrationData1(CalibrationData)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Complete Calibration")
        End Try

    End Sub

    ' Main part of calibration routine that should be called when calibration is started, when a raw AD reading has been received and to cancel calibration.
    Public Sub CalibrationLogic(ByVal NewADCounts As Integer)

        Dim frmPassword As FormPassword

        Try
            ' Each call does the work of the current state and then usually moves to the next one.
            ' NewADCounts means a reading, a meter reply or a write acknowledgement, depending on
            ' the state; button-driven states ignore it.
            Select Case CalibrationState
                Case CALIBRATION_STATES.IDLE
                    ' Calibration isn't running so nothing else to do here.
                Case CALIBRATION_STATES.INIT

                    ' Asks for the system password before anything is sent to the meter.
                    frmPassword = New FormPassword(SYSTEM_PASSWORD)
                    frmPassword.ShowDialog()
                    ' If the dialog is cancelled or a field check fails, the state stays INIT, so
                    ' the next press asks for the password again.
                    If System.Windows.Forms.DialogResult.OK = frmPassword.DialogResult Then
                        ' Sensor model, serial number and a non-zero full scale are required
                        ' because CompleteCalibration copies them into CalibrationData and the fit
                        ' divides the full scale into load points.
                        If FormMain.EditStringSensorModel.Value.AsString.Length = 0 Then
                            MsgBox(FormMain.ResMgr.GetString("EnterASensorModelFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, _
                                   FormMain.ResMgr.GetString("CalibrationError", Globalization.CultureInfo.CurrentCulture))
                        ElseIf FormMain.EditStringSensorSerialNo.Value.AsString.Length = 0 Then
                            MsgBox(FormMain.ResMgr.GetString("EnterASensorSerialNumberFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, _
                                   FormMain.ResMgr.GetString("CalibrationError", Globalization.CultureInfo.CurrentCulture))
                        ElseIf FormMain.EditDoubleFullScale.Value.AsDouble = 0 Then
                            MsgBox(FormMain.ResMgr.GetString("EnterAFullscaleSensorValueFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, _
                                   FormMain.ResMgr.GetString("CalibrationError", Globalization.CultureInfo.CurrentCulture))
                        Else
                            ' Puts the meter into calibration mode and sets the transducer type
                            ' before requesting the meter calibration.
                            USB_Comm.SendCalibrationMode(1)
                            FormMain.SetTransducerType()
                            ' Set before GetMeterCalibration so that its reply is handled by the
                            ' WAITING_FOR_METER_CALIBRATION case.
                            CalibrationState = CALIBRATION_STATES.WAITING_FOR_METER_CALIBRATION
                            USB_Comm.GetMeterCalibration()
                            ' The input controls are locked only if the run was not aborted during
                            ' the request.
                            If blnAbortCalibration = False Then
                                ' Prevent the user from changing any settings whilst we are calibrating...
                                FormMain.btnSensorRead.Enabled = False
                                FormMain.EditStringSensorModel.Enabled = False
                                FormMain.EditStringSensorSerialNo.Enabled = False
                                FormMain.EditDoubleFullScale.Enabled = False
                                FormMain.cbUnits.Enabled = False
                                FormMain.rbBridge.Enabled = False
                                FormMain.rbBrushless.Enabled = False
                                FormMain.rbInternal.Enabled = False
                                FormMain.rb2PointCalibration.Enabled = False
                                FormMain.rb3PointCalibration.Enabled = False
                                FormMain.chkAngleTransducer.Enabled = False
                                FormMain.rbTorqueSensor.Enabled = False
                                FormMain.rbForceSensor.Enabled = False
                                FormMain.rbCompression.Enabled = False
                                FormMain.rbTension.Enabled = False
                                FormMain.rbBoth.Enabled = False
                            End If
                        End If
                    End If
                    ' The dialog is disposed whether or not it was accepted.
                    frmPassword.Dispose()
                Case CALIBRATION_STATES.WAITING_FOR_METER_CALIBRATION
                    ' This should only execute when we get back a reply with the meter calibration data
                    If 0 = NewADCounts Then
                        ' Should never happen
                        MsgBox(FormMain.ResMgr.GetString("ErrorReadingMeterCalibrationData", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Error")
                        ' A meter calibration reply of 0 is treated as a failed read and ends the
                        ' run.
                        ResetCalibration(True)
                    Else
                        If blnAbortCalibration Then
                            ResetCalibration(True)
                        Else
                            ' Compression and Both start on the positive side; Tension goes
                            ' straight to the negative side. If none of the three is checked, the
                            ' state stays the same.
                            If FormMain.rbCompression.Checked Or FormMain.rbBoth.Checked Then
                                If FormMain.rbTorqueSensor.Checked Then
                                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place10CWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                                Else
                                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place10CompressionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                                End If
                                CalibrationState = CALIBRATION_STATES.WAITING_FOR_POS_10_PERCENT
                            ElseIf FormMain.rbTension.Checked Then
                                If FormMain.rbTorqueSensor.Checked Then
                                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place10CCWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                                Else
                                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place10TensionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                                End If
                                CalibrationState = CALIBRATION_STATES.WAITING_FOR_NEG_10_PERCENT
                            End If
                            ' The button now reads Continue. The operator applies the load and
                            ' presses it, which runs the WAITING case below.
                            FormMain.rtbInstructions.Text &= vbCrLf & FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                            FormMain.btnStart.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                        End If
                    End If
                ' Runs on the Continue press. It resets the stability tracking and arms
                ' blnWaitingForData so that the next reading is forwarded.
                Case CALIBRATION_STATES.WAITING_FOR_POS_10_PERCENT
                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                    FormMain.btnStart.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                    ' Clearing this restarts the stability timer for the new load point.
                    blnStableReading = False
                    blnWaitingForData = True

                    CalibrationState = CALIBRATION_STATES.MEASURING_POS_10_PERCENT
                Case CALIBRATION_STATES.MEASURING_POS_10_PERCENT
                    ' The value &H10000 lies outside the reading range and ends the run with the
                    ' abort message.
                    If &H10000 = NewADCounts Then
                        ResetCalibration(True)
                    ElseIf StableReadingPercentage(NewADCounts) Then
                        Beep()
                        ' Raw counts are stored here; CalcCalibrationValues normalizes them later.
                        intReadings(POS_10_PERCENT_READING) = NewADCounts
                        ' Two-point runs skip the 50% point, so the 10% reading becomes the
                        ' positive breakpoint and the next load is 100%.
                        If FormMain.rb2PointCalibration.Checked Then
                            ' Two-point calibration so set the breakpoint to this value
                            CalibrationData.PosBreakpoint = NewADCounts
                            If FormMain.rbTorqueSensor.Checked Then
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100CWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                            Else
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100CompressionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                            End If
                            CalibrationState = CALIBRATION_STATES.WAITING_FOR_POS_100_PERCENT
                        Else
                            If FormMain.rbTorqueSensor.Checked Then
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place50CWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                            Else
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place50CompressionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                            End If
                            CalibrationState = CALIBRATION_STATES.WAITING_FOR_POS_50_PERCENT
                        End If
                        FormMain.rtbInstructions.Text &= vbCrLf & FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                        FormMain.btnStart.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                    Else
                        ' Re-arms the gate because ProcessCalibrationData cleared it before this
                        ' call.
                        blnWaitingForData = True
                    End If
                Case CALIBRATION_STATES.WAITING_FOR_POS_50_PERCENT
                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                    FormMain.btnStart.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                    blnStableReading = False
                    blnWaitingForData = True

                    CalibrationState = CALIBRATION_STATES.MEASURING_POS_50_PERCENT
                Case CALIBRATION_STATES.MEASURING_POS_50_PERCENT
                    If &H10000 = NewADCounts Then
                        ResetCalibration(True)
                    ElseIf StableReadingPercentage(NewADCounts) Then
                        Beep()
                        intReadings(POS_50_PERCENT_READING) = NewADCounts  ' This is also the breakpoint since we are doing a 3 Pt Calibration
                        ' In three-point runs the 50% reading is the breakpoint between the first
                        ' and second segments.
                        CalibrationData.PosBreakpoint = NewADCounts
                        If FormMain.rbTorqueSensor.Checked Then
                            FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100CWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                        Else
                            FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100CompressionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                        End If
                        FormMain.rtbInstructions.Text &= vbCrLf & FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                        FormMain.btnStart.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                        CalibrationState = CALIBRATION_STATES.WAITING_FOR_POS_100_PERCENT
                    Else
                        blnWaitingForData = True
                    End If
                Case CALIBRATION_STATES.WAITING_FOR_POS_100_PERCENT
                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                    FormMain.btnStart.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                    blnStableReading = False
                    blnWaitingForData = True

                    CalibrationState = CALIBRATION_STATES.MEASURING_POS_100_PERCENT
                Case CALIBRATION_STATES.MEASURING_POS_100_PERCENT
                    If &H10000 = NewADCounts Then
                        ResetCalibration(True)
                    ElseIf StableReadingPercentage(NewADCounts) Then
                        Beep()
                        intReadings(POS_100_PERCENT_READING) = NewADCounts

                        ' Compression-only runs finish after the positive 100% point. Both
                        ' continues to the negative side, and Tension-only runs never enter this
                        ' state.
                        If FormMain.rbCompression.Checked Then
                            ' Compression only - end the calibration here (new for v2.5; previously it would go and get the negative readings)
                            CompleteCalibration()
                        Else
                            ' If rbBoth, move on to the negative readings
                            If FormMain.rbTorqueSensor.Checked Then
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place10CCWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                            Else
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place10TensionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                            End If
                            FormMain.rtbInstructions.Text &= vbCrLf & FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                            FormMain.btnStart.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                            CalibrationState = CALIBRATION_STATES.WAITING_FOR_NEG_10_PERCENT
                        End If
                    Else
                        blnWaitingForData = True
                    End If
                Case CALIBRATION_STATES.WAITING_FOR_NEG_10_PERCENT
                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                    FormMain.btnStart.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                    blnStableReading = False
                    blnWaitingForData = True

                    CalibrationState = CALIBRATION_STATES.MEASURING_NEG_10_PERCENT
                ' Mirrors the positive 10% step for the negative side; in two-point runs the 10%
                ' reading becomes NegBreakpoint.
                Case CALIBRATION_STATES.MEASURING_NEG_10_PERCENT
                    If &H10000 = NewADCounts Then   ' No stable reading received within the timeout
                        ResetCalibration(True)
                    ElseIf StableReadingPercentage(NewADCounts) Then
                        Beep()
                        intReadings(NEG_10_PERCENT_READING) = NewADCounts
                        If FormMain.rb2PointCalibration.Checked Then
                            CalibrationData.NegBreakpoint = NewADCounts
                            If FormMain.rbTorqueSensor.Checked Then
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100CCWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                            Else
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100TensionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                            End If
                            CalibrationState = CALIBRATION_STATES.WAITING_FOR_NEG_100_PERCENT
                        Else
                            If FormMain.rbTorqueSensor.Checked Then
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place50CCWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                            Else
                                FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place50TensionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                            End If
                            CalibrationState = CALIBRATION_STATES.WAITING_FOR_NEG_50_PERCENT
                        End If
                        FormMain.rtbInstructions.Text &= vbCrLf & FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                        FormMain.btnStart.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                    Else
                        blnWaitingForData = True
                    End If
                Case CALIBRATION_STATES.WAITING_FOR_NEG_50_PERCENT
                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                    FormMain.btnStart.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                    blnStableReading = False
                    blnWaitingForData = True

                    CalibrationState = CALIBRATION_STATES.MEASURING_NEG_50_PERCENT
                Case CALIBRATION_STATES.MEASURING_NEG_50_PERCENT
                    If &H10000 = NewADCounts Then   ' No stable reading received within the timeout
                        ResetCalibration(True)
                    ElseIf StableReadingPercentage(NewADCounts) Then
                        Beep()
                        intReadings(NEG_50_PERCENT_READING) = NewADCounts  ' This is also the breakpoint since we are doing a 3 Pt Calibration
                        ' In three-point runs the negative 50% reading becomes the breakpoint
                        ' between the two negative segments.
                        CalibrationData.NegBreakpoint = NewADCounts
                        If FormMain.rbTorqueSensor.Checked Then
                            FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100CCWTorqueOnSensor", Globalization.CultureInfo.CurrentCulture)
                        Else
                            FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("Place100TensionForceOnSensor", Globalization.CultureInfo.CurrentCulture)
                        End If
                        FormMain.rtbInstructions.Text &= vbCrLf & FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                        FormMain.btnStart.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                        CalibrationState = CALIBRATION_STATES.WAITING_FOR_NEG_100_PERCENT
                    Else
                        blnWaitingForData = True
                    End If
                Case CALIBRATION_STATES.WAITING_FOR_NEG_100_PERCENT
                    FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                    FormMain.btnStart.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                    blnStableReading = False
                    blnWaitingForData = True

                    CalibrationState = CALIBRATION_STATES.MEASURING_NEG_100_PERCENT
                Case CALIBRATION_STATES.MEASURING_NEG_100_PERCENT
                    If &H10000 = NewADCounts Then   ' No stable reading received within the timeout
                        ResetCalibration(True)
                    ElseIf StableReadingPercentage(NewADCounts) Then
                        Beep()
                        intReadings(NEG_100_PERCENT_READING) = NewADCounts
                        ' The negative 100% point ends every run that uses the negative side, both
                        ' Tension-only and Both.
                        CompleteCalibration()
                    Else
                        blnWaitingForData = True
                    End If
                Case CALIBRATION_STATES.WRITING_CALIBRATION_DATA1
                    ' A reply of 1 acknowledges the first packet and sends the second; any other
                    ' value is reported as a storage error.
                    If NewADCounts = 1 Then
                        CalibrationState = CALIBRATION_STATES.WRITING_CALIBRATION_DATA2
                        USB_Comm.SendCalibrationData2(CalibrationData)
                    Else
                        Beep()
                        FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("ErrorStoringCalibrationData", Globalization.CultureInfo.CurrentCulture)
                        ResetCalibration(False)
                        ' ResetCalibration has already set IDLE; the state ends IDLE either way.
                        CalibrationState = CALIBRATION_STATES.IDLE
                    End If
                Case CALIBRATION_STATES.WRITING_CALIBRATION_DATA2
                    Beep()
                    ' Both outcomes end the run. The message is set before
                    ' ResetCalibration(False), so the reset appends its prompt below it.
                    If NewADCounts = 1 Then
                        FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("CalibrationComplete", Globalization.CultureInfo.CurrentCulture)
                    Else
                        FormMain.rtbInstructions.Text = FormMain.ResMgr.GetString("ErrorStoringCalibrationData", Globalization.CultureInfo.CurrentCulture)
                    End If
                    ResetCalibration(False)
                    CalibrationState = CALIBRATION_STATES.IDLE
                Case Else
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calibration logic")
        End Try

    End Sub

    ' Display the calibration results on the screen
    Private Sub DisplayCalibrationResults()

        ' Set here and reused by StoreCalibrationResults, so the sheet row and the database record
        ' carry the same time.
        strCalTime = DateTime.Now.ToString
        Dim intCnt As Integer
        Dim intRowIndex As Integer
        Dim intMax As Integer
        ' Using RowCount as the new index appends the row after all existing rows.
        intRowIndex = FormMain.FpSpread1.ActiveSheet.RowCount
        FormMain.FpSpread1.ActiveSheet.AddRows(intRowIndex, 1)
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_TIMESTAMP_COL).Value = strCalTime
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_OPERATOR_COL).Value = FormMain.EditStringOperatorID.Value.AsString
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_SENSOR_MODEL_COL).Value = FormMain.EditStringSensorModel.Value.AsString
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_SENSOR_SERIAL_NO_COL).Value = FormMain.EditStringSensorSerialNo.Value.AsString
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_FULL_SCALE_COL).Value = FormMain.EditDoubleFullScale.Value.AsString
        ' Writes the combo text rather than the index, so the sheet shows the unit name.
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_UNITS_COL).Value = FormMain.cbUnits.Text
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_POS_SLOPE1_COL).Value = CalibrationData.PosSlope1
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_POS_OFFSET1_COL).Value = CalibrationData.PosOffset1
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_POS_SLOPE2_COL).Value = CalibrationData.PosSlope2
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_POS_OFFSET2_COL).Value = CalibrationData.PosOffset2
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_POS_BREAKPOINT_COL).Value = CalibrationData.PosBreakpoint
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_NEG_SLOPE1_COL).Value = CalibrationData.NegSlope1
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_NEG_OFFSET1_COL).Value = CalibrationData.NegOffset1
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_NEG_SLOPE2_COL).Value = CalibrationData.NegSlope2
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_NEG_OFFSET2_COL).Value = CalibrationData.NegOffset2
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_NEG_BREAKPOINT_COL).Value = CalibrationData.NegBreakpoint
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_POS_DEADBAND_COL).Value = CalibrationData.PosDeadbandCounts
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_NEG_DEADBAND_COL).Value = CalibrationData.NegDeadbandCounts
        FormMain.FpSpread1.ActiveSheet.Cells(intRowIndex, RESULTS_ZERO_POINT_COL).Value = CalibrationData.ZeroPoint
        ' Fit the columns in the spreadsheet
        For intCnt = 0 To FormMain.FpSpread1.ActiveSheet.ColumnCount - 1
            ' Each column is sized to its preferred width plus 5, so the new row's values fit.
            FormMain.FpSpread1.ActiveSheet.SetColumnWidth(intCnt, CInt(FormMain.FpSpread1.ActiveSheet.GetPreferredColumnWidth(intCnt)) + 5)
        Next
        ' Make sure the last line is visible
        intMax = FormMain.FpSpread1.ActiveSheet.RowCount - FormMain.FpSpread1.GetViewportPreferredHeight(0)
        ' The top row is set to the row count minus the number of rows the viewport shows; for
        ' example, 30 rows with 20 visible puts row 10 at the top, leaving the newest row in view.
        If intMax > 0 Then
            FormMain.FpSpread1.SetViewportTopRow(0, intMax)
        End If
        ' Printing is enabled once at least one result row exists.
        FormMain.btnPrintResults.Enabled = True

    End Sub

    ' Calculate the %age change between an old and a new value.
    Public Function PercentageChange(ByVal OldValue As Integer, ByVal NewValue As Integer) As Double

        ' The change is taken relative to the size of the old value, e.g. 2000 to 2100 or -2000 to -2100 gives 5.0.
        PercentageChange = (Math.Abs(NewValue - OldValue) / Math.Abs(OldValue)) * 100

    End Function


    ' Check if we've got a new stable reading.  We define a stable reading to be a reading that has changed by less than x %age (e.g. 5%) for y secs (e.g. 3 seconds)
    Public Function StableReadingPercentage(ByVal NewADCounts As Integer) As Boolean

        Dim percentChange As Double

        ' PercentageChange divides by the absolute previous reading. A previous reading of 0 gives
        ' infinity, or NaN when both readings are 0, and neither compares below the threshold, so
        ' that reading counts as unstable.
        percentChange = PercentageChange(intLastReading, NewADCounts)

        ' Updated before the checks, so each reading is compared only with the one just before it;
        ' slow drift within the allowed change per step still counts as stable.
        intLastReading = NewADCounts

        ' With the defaults, every consecutive change must stay under 10% for 5 seconds. For
        ' example, 5000 then 5100 (2%) starts the timer, and a later jump to 5700 (about 12%)
        ' clears it.
        If percentChange < dblAcceptablePercentageChange Then
            ' The timer starts at the first small change. The result turns True only when a
            ' reading arrives at least dblStabilityTime seconds after that point, with no large
            ' change in between.
            If blnStableReading Then
                ' Change is less than the allowed variation; does it last for the stability time?
                If DateTime.Now.Subtract(dteStableReadingTime).TotalSeconds >= dblStabilityTime Then
                    ' Stable for the stability time or more
                    Return True
                End If
            Else
                ' Change is less than the allowed variation and previously it wasn't stable.  This is the first time it has stabilised
                blnStableReading = True
                ' Records when the stable run began; the time check above measures from this
                ' moment.
                dteStableReadingTime = DateTime.Now()
            End If
        Else
            'Change is larger than the allowed variation which means the value is still not constant
            blnStableReading = False
        End If

        ' Reached on the first stable reading, on readings before the time runs out, and on any
        ' large change.
        Return False

    End Function

    ' Write Calibration Data to Meter
    Public Sub ProcessCalibrationData(ByVal NewADCounts As Integer)

        ' The flag is cleared before CalibrationLogic runs, so only one reading is handled per
        ' arming; the state machine sets it again when it needs another.
        If blnWaitingForData Then
            ' If we've received data and are expecting it then save result and process the next step
            blnWaitingForData = False
            CalibrationLogic(NewADCounts)

        End If

    End Sub

    ' Calculate the Calibration values from the data stored in ADReadings + Breakpoint; False when they cannot be computed
    Private Function CalcCalibrationValues() As Boolean

        Dim i As Integer
        Dim dblOffset As Double
        Dim dblSlope As Double
        Dim dblYValue As Double
        Dim dblMaxADCounts As Double
        ' Holds the normalized counts used by the fit. Breakpoints in CalibrationData stay as raw
        ' counts.
        Dim dblADCounts(MAX_CAL_READINGS - 1) As Double

        Try
            For i = 0 To MAX_CAL_READINGS - 1
                ' Normalizes every slot, including slots that this run's direction did not fill.
                dblADCounts(i) = NormalizedADCounts(FormMain.GetTransducerType(), intReadings(i))
            Next

            ' Each segment is a straight line through two load points, with slope = change in load
            ' / change in counts and offset = load at the upper point minus slope times its
            ' counts.
            If FormMain.rb2PointCalibration.Checked Then
                ' Let's do a two-point calibration.  Positive and Negative
                ' Positive Scale
                ' ================================================================
                dblMaxADCounts = CvtToNm(FormMain.EditDoubleFullScale.Value.AsDouble, _
                                         FormMain.cbUnits.SelectedIndex, CInt(IIf(FormMain.rbTorqueSensor.Checked, _
                                                TORQUE_SENSOR, FORCE_SENSOR)))

                ' First Point
                ' -----------
                dblYValue = dblMaxADCounts * 0.1
                ' Example for two-point: full scale 10 with readings 1000 at 10% and 10000 at 100%
                ' gives slope (10 - 1) / 9000 = 0.001.
                dblSlope = (dblMaxADCounts - dblYValue) / (dblADCounts(POS_100_PERCENT_READING) - dblADCounts(POS_10_PERCENT_READING))
                ' Continuing the example, offset = 10 - 0.001 * 10000 = 0, so the line passes
                ' through both load points.
                dblOffset = dblMaxADCounts - dblSlope * dblADCounts(POS_100_PERCENT_READING)
                CalibrationData.PosSlope1 = CSng(dblSlope)
                CalibrationData.PosOffset1 = CSng(dblOffset)

                ' Second Point
                ' ------------
                ' First and Second points are now the same since we are using 2 pt calibration
                CalibrationData.PosSlope2 = CalibrationData.PosSlope1
                ' Both segments are identical, so the breakpoint has no effect on the result.
                CalibrationData.PosOffset2 = CalibrationData.PosOffset1

                ' Negative Scale
                ' =====================================================================
                dblMaxADCounts = -dblMaxADCounts
                ' First Point
                ' -----------
                dblYValue = dblMaxADCounts * 0.1
                ' The negative side uses the same formula with the loads negated. Readings of
                ' -1000 and -10000 give slope (-10 + 1) / -9000 = 0.001.
                dblSlope = (dblMaxADCounts - dblYValue) / (dblADCounts(NEG_100_PERCENT_READING) - dblADCounts(NEG_10_PERCENT_READING))
                dblOffset = dblMaxADCounts - dblSlope * dblADCounts(NEG_100_PERCENT_READING)
                CalibrationData.NegSlope1 = CSng(dblSlope)
                CalibrationData.NegOffset1 = CSng(dblOffset)

                ' Second Point
                ' ------------
                ' First and Second points are now the same since we are using 2 pt calibration
                CalibrationData.NegSlope2 = CalibrationData.NegSlope1
                ' In compression-only runs the negative readings were not taken in this run, so
                ' these values come from older or zero slots and are replaced by the copy below.
                CalibrationData.NegOffset2 = CalibrationData.NegOffset1

            Else
                ' Let's do a three-point calibration
                ' Positive Scale
                ' ================================================================
                ' First Point
                ' -----------
                dblMaxADCounts = CvtToNm(FormMain.EditDoubleFullScale.Value.AsDouble, FormMain.cbUnits.SelectedIndex, CInt(IIf(FormMain.rbTorqueSensor.Checked, TORQUE_SENSOR, FORCE_SENSOR)))
                ' The first segment runs from 10% to 50% of full scale; dblMaxADCounts is reused
                ' here to hold the 50% load.
                dblYValue = dblMaxADCounts * 0.1
                dblMaxADCounts = dblMaxADCounts * 0.5
                ' Example for three-point: full scale 10 with readings 1000, 5000 and 10000 gives
                ' segment 1 slope (5 - 1) / 4000 = 0.001 and offset 5 - 0.001 * 5000 = 0.
                dblSlope = (dblMaxADCounts - dblYValue) / (dblADCounts(POS_50_PERCENT_READING) - dblADCounts(POS_10_PERCENT_READING))
                dblOffset = dblMaxADCounts - dblSlope * dblADCounts(POS_50_PERCENT_READING)
                CalibrationData.PosSlope1 = CSng(dblSlope)
                CalibrationData.PosOffset1 = CSng(dblOffset)

                ' Second Point
                ' ------------
                dblMaxADCounts = CvtToNm(FormMain.EditDoubleFullScale.Value.AsDouble, FormMain.cbUnits.SelectedIndex, CInt(IIf(FormMain.rbTorqueSensor.Checked, TORQUE_SENSOR, FORCE_SENSOR)))
                ' The second segment runs from 50% to 100%; in the same example its slope is (10 -
                ' 5) / 5000 = 0.001 and its offset is 0.
                dblYValue = dblMaxADCounts * 0.5
                dblSlope = (dblMaxADCounts - dblYValue) / (dblADCounts(POS_100_PERCENT_READING) - dblADCounts(POS_50_PERCENT_READING))
                dblOffset = dblMaxADCounts - dblSlope * dblADCounts(POS_100_PERCENT_READING)
                CalibrationData.PosSlope2 = CSng(dblSlope)
                CalibrationData.PosOffset2 = CSng(dblOffset)

                ' Negative Scale
                ' =====================================================================
                ' First Point
                ' -----------
                dblMaxADCounts = CvtToNm(FormMain.EditDoubleFullScale.Value.AsDouble, FormMain.cbUnits.SelectedIndex, CInt(IIf(FormMain.rbTorqueSensor.Checked, TORQUE_SENSOR, FORCE_SENSOR)))
                ' Loads are negated for the negative side: -1 at 10% and -5 at 50%.
                dblYValue = -dblMaxADCounts * 0.1
                dblMaxADCounts = -dblMaxADCounts * 0.5
                ' With readings of -1000 and -5000 this gives slope (-5 + 1) / -4000 = 0.001 and
                ' offset -5 - 0.001 * -5000 = 0.
                dblSlope = (dblMaxADCounts - dblYValue) / (dblADCounts(NEG_50_PERCENT_READING) - dblADCounts(NEG_10_PERCENT_READING))
                dblOffset = dblMaxADCounts - dblSlope * dblADCounts(NEG_50_PERCENT_READING)
                CalibrationData.NegSlope1 = CSng(dblSlope)
                CalibrationData.NegOffset1 = CSng(dblOffset)

                ' Second Point
                ' ------------
                dblMaxADCounts = CvtToNm(FormMain.EditDoubleFullScale.Value.AsDouble, FormMain.cbUnits.SelectedIndex, CInt(IIf(FormMain.rbTorqueSensor.Checked, TORQUE_SENSOR, FORCE_SENSOR)))
                ' The second negative segment runs from -50% to -100% of full scale.
                dblMaxADCounts = -dblMaxADCounts
                dblYValue = dblMaxADCounts * 0.5
                dblSlope = (dblMaxADCounts - dblYValue) / (dblADCounts(NEG_100_PERCENT_READING) - dblADCounts(NEG_50_PERCENT_READING))
                dblOffset = dblMaxADCounts - dblSlope * dblADCounts(NEG_100_PERCENT_READING)
                CalibrationData.NegSlope2 = CSng(dblSlope)
                CalibrationData.NegOffset2 = CSng(dblOffset)
            End If

            ' This copy happens before the deadband and zero point are worked out, so those use
            ' the calibrated side for both signs.
            If FormMain.rbCompression.Checked Then
                ' Replicate the positive values in the negative to allow a negative setpoint to be entered, even though the user hasn't calibrated for negative forces/torques
                CalibrationData.NegSlope1 = CalibrationData.PosSlope1
                CalibrationData.NegOffset1 = CalibrationData.PosOffset1
                CalibrationData.NegSlope2 = CalibrationData.PosSlope2
                CalibrationData.NegOffset2 = CalibrationData.PosOffset2
                CalibrationData.NegBreakpoint = CalibrationData.PosBreakpoint
            ElseIf FormMain.rbTension.Checked Then
                ' Replicate the negative values in the positive to allow a positive setpoint to be entered, even though the user hasn't calibrated for positive forces/torques
                CalibrationData.PosSlope1 = CalibrationData.NegSlope1
                CalibrationData.PosOffset1 = CalibrationData.NegOffset1
                CalibrationData.PosSlope2 = CalibrationData.NegSlope2
                CalibrationData.PosOffset2 = CalibrationData.NegOffset2
                ' Tension-only runs copy the negative fit and breakpoint into the positive side.
                CalibrationData.PosBreakpoint = CalibrationData.NegBreakpoint
            End If
            ' Now set the Deadband to 2% of the sensor's rated range
            ' Deadband Ranges from -DEADBAND_RANGE to +DEADBAND_RANGE
            ' i.e. Torque/Force-DEADBAND_RANGE*Range/100 to Torque/Force+DEADBAND_RANGE*Range/100

            Dim sngTorqueForce As Single
            ' Example: Range 10 gives a band limit of 0.2.
            sngTorqueForce = CSng((CalibrationData.Range * DEADBAND_RANGE))
            ' Inverts the first positive segment to turn the band limit into counts: (0.2 - 0) /
            ' 0.001 = 200.
            CalibrationData.PosDeadbandCounts = CInt((sngTorqueForce - CalibrationData.PosOffset1) / CalibrationData.PosSlope1)

            sngTorqueForce = -sngTorqueForce
            ' The same inversion on the first negative segment for -0.2 gives -200 counts.
            CalibrationData.NegDeadbandCounts = CInt((sngTorqueForce - CalibrationData.NegOffset1) / CalibrationData.NegSlope1)

            ' Zero point is the average of the positive and negative counts at zero torque/force
            sngTorqueForce = 0
            ' CInt rounds each zero crossing to a whole count, using round-half-to-even, before
            ' the two are averaged.
            Dim sngPosAtZero As Single = CInt((sngTorqueForce - CalibrationData.PosOffset1) / CalibrationData.PosSlope1)
            Dim sngNegAtZero As Single = CInt((sngTorqueForce - CalibrationData.NegOffset1) / CalibrationData.NegSlope1)
            ' Example: a positive offset of -0.05 and a negative offset of 0.03, both with slope
            ' 0.001, give crossings at 50 and -30, so ZeroPoint = 10.
            CalibrationData.ZeroPoint = CInt((sngPosAtZero + sngNegAtZero) / 2.0)
            ' A True result lets CompleteCalibration go on to store and send the data.
            Return True

        Catch ex As Exception
            ' Any exception, including an overflow from CInt, becomes False, so
            ' CompleteCalibration resets the run.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Calibration Error")
            Return False
        End Try

    End Function

    ' Convert a value in the specified units to Nm
    Public Function CvtToNm(ByVal Value As Double, ByVal UnitsIndex As Integer, ByVal intSensorType As Integer) As Double

        ' Force combo indices start again at 0, so the offset moves them onto LBF and KN.
        If intSensorType = FORCE_SENSOR Then
            UnitsIndex = UnitsIndex + NO_OF_TORQUE_SENSOR_UNITS
        End If

        ' Example: 100 in LBF_IN gives 11.3.
        Select Case UnitsIndex
            Case UNITS.LBF_IN
                ' Each factor here is the reciprocal of the matching case in CvtFromNm, so a round
                ' trip returns the input.
                Return (Value * 0.113)
            Case UNITS.LBF_FT
                Return (Value * 1.3558)
            Case UNITS.OZF_IN
                Return (Value * 0.0070615)
            Case UNITS.KGF_CM
                Return (Value * 0.098)
            Case UNITS.KGF_M
                Return (Value * 9.8066)
            Case UNITS.N_M
                Return Value
            Case UNITS.CN_M
                Return (Value * 0.01)
            Case UNITS.LBF
                ' LBF divides rather than multiplies; CvtFromNm multiplies by the same constant.
                Return (Value / 22.48089)
            Case UNITS.KN
                Return Value
            Case Else
                ' An index outside UNITS gives -999 rather than an exception.
                Return (-999)
        End Select

    End Function

    ' Convert a value from Nm to Units
    Public Function CvtFromNm(ByVal ValueInNm As Double, ByVal UnitsIndex As Integer) As Double

        ' Takes no sensor type, so force units must be passed with NO_OF_TORQUE_SENSOR_UNITS
        ' already added, as in CalibrationData.Units.
        Select Case UnitsIndex
            Case UNITS.LBF_IN
                Return (ValueInNm / 0.113)
            Case UNITS.LBF_FT
                Return (ValueInNm / 1.3558)
            Case UNITS.OZF_IN
                Return (ValueInNm / 0.0070615)
            Case UNITS.KGF_CM
                Return (ValueInNm / 0.098)
            Case UNITS.KGF_M
                Return (ValueInNm / 9.8066)
            Case UNITS.N_M
                Return (ValueInNm)
            Case UNITS.CN_M
                Return (ValueInNm / 0.01)
            Case UNITS.LBF
                Return (ValueInNm * 22.48089)
            Case UNITS.KN
                Return (ValueInNm)
            Case Else
                ' Unknown indices give -999, the same as CvtToNm.
                Return (-999)
        End Select

    End Function

    ' Return the equivalent units name for the value
    Public Function UnitsString(ByVal UnitsIndex As Integer) As String

        ' Uses the same UNITS indexing as CvtFromNm, so force units need the offset already
        ' applied.
        Select Case UnitsIndex
            Case UNITS.LBF_IN
                Return "Lbf_in"
            Case UNITS.LBF_FT
                Return "Lbf_ft"
            Case UNITS.OZF_IN
                Return "Ozf_in"
            Case UNITS.KGF_CM
                Return "kgf_cm"
            Case UNITS.KGF_M
                Return "kgf_m"
            Case UNITS.N_M
                Return "Nm"
            Case UNITS.CN_M
                Return "cNm"
            Case UNITS.LBF
                Return "Lbf"
            Case UNITS.KN
                Return "kN"
            Case Else
                ' Unknown indices give a single space, so callers always get a non-empty string.
                Return " "
        End Select

    End Function

    ''' <summary>
    ''' Copies the run into the database fields and then adds one record. It must follow
    ''' DisplayCalibrationResults, which sets strCalTime.
    ''' </summary>
    Private Sub StoreCalibrationResults()

        ' Now store all the data and store the results in the database.
        FormMain.m_Database.TimeStamp = strCalTime
        FormMain.m_Database.OperatorID = FormMain.EditStringOperatorID.Value.AsString
        FormMain.m_Database.SensorModel = FormMain.EditStringSensorModel.Value.AsString
        FormMain.m_Database.SerialNo = FormMain.EditStringSensorSerialNo.Value.AsString
        ' Stores full scale as typed, in the chosen units, while CalibrationData.Range holds the
        ' value after CvtToNm.
        FormMain.m_Database.Range = FormMain.EditDoubleFullScale.Value.AsDouble
        ' Stores units as the combo text, so force and torque names stay distinct without the
        ' index offset.
        FormMain.m_Database.Units = FormMain.cbUnits.Text
        FormMain.m_Database.PosSlope1 = CalibrationData.PosSlope1
        FormMain.m_Database.PosOffset1 = CalibrationData.PosOffset1
        FormMain.m_Database.PosSlope2 = CalibrationData.PosSlope2
        FormMain.m_Database.PosOffset2 = CalibrationData.PosOffset2
        FormMain.m_Database.PosBreakpoint = CalibrationData.PosBreakpoint
        FormMain.m_Database.NegSlope1 = CalibrationData.NegSlope1
        FormMain.m_Database.NegOffset1 = CalibrationData.NegOffset1
        FormMain.m_Database.NegSlope2 = CalibrationData.NegSlope2
        FormMain.m_Database.NegOffset2 = CalibrationData.NegOffset2
        FormMain.m_Database.NegBreakpoint = CalibrationData.NegBreakpoint
        FormMain.m_Database.PosDeadband = CalibrationData.PosDeadbandCounts
        FormMain.m_Database.NegDeadband = CalibrationData.NegDeadbandCounts
        ' Called last, after every field is set, so the record is written with all of them;
        ' ZeroPoint is not among them.
        FormMain.m_Database.AddResultsRecord()

    End Sub


#End Region

End Module
