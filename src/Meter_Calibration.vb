''' <summary>
''' Runs a step-by-step meter calibration as a state machine kept in CalibrationState, taking zero
''' and full-scale A/D readings for both the brushless and the bridge input and turning them into
''' offsets and gains. ProcessMeterCalibrationData gates incoming readings through blnWaitingForData
''' and forwards each one to MeterCalibrationLogic. The operator-paced states (IDLE,
''' WAITING_FOR_ZERO, WAITING_FOR_FULL_SCALE) and the final WRITING_CALIBRATION_DATA state are
''' entered with the flag cleared, so they advance only on direct calls to MeterCalibrationLogic.
''' After the last reading, CalcCalibrationValues fills MeterCalibrationData, which is then shown in
''' the grid, copied to the database fields and sent to the meter.
''' </summary>
Module Meter_Calibration
    ''' <summary>
    ''' The members are declared in the order the process runs: zero first, then full scale, and
    ''' brushless before bridge within each.
    ''' </summary>
    Private Enum CALIBRATION_STATES
        IDLE
        WAITING_FOR_ZERO
        MEASURING_BRUSHLESS_ZERO
        SETTLING_DELAY_ZERO
        MEASURING_BRIDGE_ZERO
        WAITING_FOR_FULL_SCALE
        MEASURING_BRUSHLESS_FULL_SCALE
        SETTLING_DELAY_FULL_SCALE
        MEASURING_BRIDGE_FULL_SCALE
        WRITING_CALIBRATION_DATA
    End Enum
    ''' <summary>
    ''' Shared by every call to MeterCalibrationLogic; only that method and ResetCalibration change
    ''' it.
    ''' </summary>
    Private CalibrationState As CALIBRATION_STATES = CALIBRATION_STATES.IDLE

    ''' <summary>
    ''' Column indexes in the results grid row that DisplayCalibrationResults appends.
    ''' </summary>
    Private Const RESULTS_TIMESTAMP_COL As Integer = 0
    Private Const RESULTS_OPERATOR_COL As Integer = 1
    Private Const RESULTS_TOOL_SERIAL_NO_COL As Integer = 2
    Private Const RESULTS_BRIDGE_ZERO_COL As Integer = 3
    Private Const RESULTS_BRIDGE_FULLSCALE_COL As Integer = 4
    Private Const RESULTS_BRIDGE_GAIN_COL As Integer = 5

    Private Const RESULTS_BRUSHLESS_ZERO_COL As Integer = 6
    Private Const RESULTS_BRUSHLESS_FULLSCALE_COL As Integer = 7
    Private Const RESULTS_BRUSHLESS_GAIN_COL As Integer = 8


    ''' <summary>
    ''' Indexes into intReadings, which holds the four captured stable readings.
    ''' </summary>
    Private Const BRUSHLESS_ZERO_READING As Integer = 0
    Private Const BRIDGE_ZERO_READING As Integer = 1
    Private Const BRUSHLESS_FULLSCALE_READING As Integer = 2
    Private Const BRIDGE_FULLSCALE_READING As Integer = 3
    Private Const SETTLING_DELAY As Integer = 50 ' 5 seconds : 50 = 5 sec * 10 readings/sec
    Private Const BRUSHLESS_GAIN_CONSTANT As Single = 27743.0
    Private Const BRIDGE_GAIN_CONSTANT As Single = 26796.0
    ''' <summary>
    ''' One-shot gate read by ProcessMeterCalibrationData: a measuring or settling state sets it to
    ''' True to ask for exactly one more reading.
    ''' </summary>
    Dim blnWaitingForData As Boolean = False
    ''' <summary>
    ''' Declared with upper bound 3, so it has four elements, indexed 0 to 3 by the *_READING
    ''' constants.
    ''' </summary>
    Private intReadings(3) As Integer
    ''' <summary>
    ''' Largest change between consecutive readings, in counts, that still counts as steady; a
    ''' change equal to this value breaks stability.
    ''' </summary>
    Public intAcceptableCountsChange As Integer = 50
    ''' <summary>
    ''' Counts readings thrown away during a settling state; it is set to 0 just before each
    ''' settling state is entered.
    ''' </summary>
    Private intSettlingCtr As Integer

    ''' <summary>
    ''' Result of one calibration, filled by CalcCalibrationValues and the bridge full-scale step
    ''' and then passed to SendMeterCalibrationData.
    ''' </summary>
    Public Structure METER_CALIBRATION_DATA
        Dim MeterSerialNo As String
        Dim TimeStamp As String
        Dim BrushlessOffset As Integer
        Dim BrushlessGain As Single
        Dim BridgeOffset As Integer
        Dim BridgeGain As Single
    End Structure
    Public MeterCalibrationData As METER_CALIBRATION_DATA

    ''' <summary>
    ''' Returns to IDLE, re-enables serial number entry and sends calibration mode 0. With
    ''' DisplayAbortMsg False the restart prompt is appended to the message already shown, such as
    ''' the completion text.
    ''' </summary>
    Private Sub ResetCalibration(ByVal DisplayAbortMsg As Boolean)
        blnWaitingForData = False
        If DisplayAbortMsg Then
            FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("MeterCalibrationProcessStopped", Globalization.CultureInfo.CurrentCulture)
        End If
        FormMain.rtbMeterCalInstructions.Text += vbCrLf + FormMain.ResMgr.GetString("PressStartButtonToBeginAnotherCalibration", Globalization.CultureInfo.CurrentCulture)
        FormMain.btnStartMeterCal.Text = FormMain.ResMgr.GetString("Start", Globalization.CultureInfo.CurrentCulture)
        FormMain.EditStringMeterSerialNo.Enabled = True
        CalibrationState = CALIBRATION_STATES.IDLE
        SendCalibrationMode(0)
    End Sub

    ''' <summary>
    ''' Returns True only after consecutive readings have stayed within intAcceptableCountsChange of
    ''' each other for dblStabilityTime seconds. For example, with the limit at 50, readings 1000
    ''' then 1030 (delta 30) start the timer, and a following 1100 (delta 70) clears
    ''' blnStableReading so timing starts over.
    ''' </summary>
    Private Function StableReadingCounts(ByVal NewADCounts As Integer) As Boolean
        Dim Delta As Integer

        ' intLastReading is updated on every call, so the first reading of a stage is compared
        ' with the last reading of the previous stage.
        Delta = Math.Abs(intLastReading - NewADCounts)
        intLastReading = NewADCounts

        If Delta < intAcceptableCountsChange Then
            If Not blnStableReading Then
                blnStableReading = True
                dteStableReadingTime = Date.Now
            Else 'we are stable - has the time elapsed
                ' The clock starts on the first steady reading, so the result turns True only on a
                ' later reading, not at the moment the time is reached.
                If Date.Now.Subtract(dteStableReadingTime).TotalSeconds >= dblStabilityTime Then
                    'reading is stable return true;
                    Return True
                End If
            End If
        Else 'not stable
            blnStableReading = False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each call carries out one step for the current state. NewADCounts is an A/D reading in the
    ''' measuring and settling states, 65536 aborts the calibration, and in WRITING_CALIBRATION_DATA
    ''' the value 1 means the data was stored.
    ''' </summary>
    Public Sub MeterCalibrationLogic(ByVal NewADCounts As Integer)
        Dim frmPassword As FormPassword

        Select Case CalibrationState
            Case CALIBRATION_STATES.IDLE
                ' The dialog is shown modally; the process starts only when it returns OK and a
                ' meter serial number has been entered, and otherwise the state stays IDLE.
                frmPassword = New FormPassword(METER_CALIBRATION_PASSWORD)
                frmPassword.ShowDialog()
                If frmPassword.DialogResult = Windows.Forms.DialogResult.OK Then
                    If FormMain.EditStringMeterSerialNo.Value.AsString.Length = 0 Then
                        MsgBox(FormMain.ResMgr.GetString("EnterAMeterSerialNumberFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("MeterCalibrationError", Globalization.CultureInfo.CurrentCulture))

                    Else
                        ' The brushless stages run after the brushless transducer type is sent
                        ' and the bridge stages after the bridge type.
                        SendCalibrationMode(1)
                        SendTransducerType(BRUSHLESS_TRANSDUCER_TYPE)
                        FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("ConnectMeterCalibrationFixture", Globalization.CultureInfo.CurrentCulture)
                        FormMain.rtbMeterCalInstructions.Text += vbCrLf + FormMain.ResMgr.GetString("SetSwitchToZeroPosition", Globalization.CultureInfo.CurrentCulture)
                        FormMain.rtbMeterCalInstructions.Text += vbCrLf + FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                        FormMain.btnStartMeterCal.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                        CalibrationState = CALIBRATION_STATES.WAITING_FOR_ZERO
                        FormMain.EditStringMeterSerialNo.Enabled = False
                    End If
                End If
                ' Runs whatever the dialog result was.
                frmPassword.Dispose()

                Exit Select
            ' Entered by the operator's continue action; it arms the data gate so later readings
            ' drive the measuring states.
            Case CALIBRATION_STATES.WAITING_FOR_ZERO
                FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                FormMain.btnStartMeterCal.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                ' Clearing blnStableReading makes StableReadingCounts start the stability timer
                ' again for this stage.
                blnStableReading = False
                blnWaitingForData = True
                CalibrationState = CALIBRATION_STATES.MEASURING_BRUSHLESS_ZERO

                Exit Select
            Case CALIBRATION_STATES.MEASURING_BRUSHLESS_ZERO

                ' This reading value aborts the calibration from any measuring state and shows the
                ' stopped message.
                If 65536 = NewADCounts Then
                    ResetCalibration(True)
                    Exit Select
                End If

                ' Each unsteady reading re-arms the gate, so the state repeats once per reading
                ' until stability is reached.
                If StableReadingCounts(NewADCounts) Then
                    intReadings(BRUSHLESS_ZERO_READING) = NewADCounts
                    ' The input is switched to bridge before settling, so the readings that arrive
                    ' while it settles are discarded rather than measured.
                    SendTransducerType(BRIDGE_TRANSDUCER_TYPE)
                    blnWaitingForData = True
                    intSettlingCtr = 0
                    CalibrationState = CALIBRATION_STATES.SETTLING_DELAY_ZERO
                Else 'bad reading - try again
                    blnWaitingForData = True
                End If

                Exit Select
            ' Following the SETTLING_DELAY comment, 50 readings at 10 per second discard about 5
            ' seconds of data before the bridge zero is measured.
            Case CALIBRATION_STATES.SETTLING_DELAY_ZERO
                intSettlingCtr += 1
                If (intSettlingCtr >= SETTLING_DELAY) Then
                    blnStableReading = False
                    blnWaitingForData = True
                    CalibrationState = CALIBRATION_STATES.MEASURING_BRIDGE_ZERO
                Else
                    blnWaitingForData = True
                End If

                Exit Select
            Case CALIBRATION_STATES.MEASURING_BRIDGE_ZERO

                If 65536 = NewADCounts Then
                    ResetCalibration(True)
                    Exit Select
                End If

                If StableReadingCounts(NewADCounts) Then
                    intReadings(BRIDGE_ZERO_READING) = NewADCounts
                    ' The gate is not re-armed here, so readings are ignored until the operator
                    ' continues into WAITING_FOR_FULL_SCALE.
                    SendTransducerType(BRUSHLESS_TRANSDUCER_TYPE)
                    Beep()
                    FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("SetSwitchToReferencePosition", Globalization.CultureInfo.CurrentCulture)
                    FormMain.rtbMeterCalInstructions.Text += vbCrLf + FormMain.ResMgr.GetString("PressContinueButtonWhenReady", Globalization.CultureInfo.CurrentCulture)
                    FormMain.btnStartMeterCal.Text = FormMain.ResMgr.GetString("Continue1", Globalization.CultureInfo.CurrentCulture)
                    CalibrationState = CALIBRATION_STATES.WAITING_FOR_FULL_SCALE
                Else 'bad reading - try again
                    blnWaitingForData = True
                End If

                Exit Select
            Case CALIBRATION_STATES.WAITING_FOR_FULL_SCALE
                FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("MeasuringPleaseWait", Globalization.CultureInfo.CurrentCulture)
                FormMain.btnStartMeterCal.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
                blnStableReading = False
                blnWaitingForData = True
                CalibrationState = CALIBRATION_STATES.MEASURING_BRUSHLESS_FULL_SCALE

                Exit Select
            ' The full-scale stages test readings with StableReadingPercentage rather than the
            ' absolute count limit used for zero.
            Case CALIBRATION_STATES.MEASURING_BRUSHLESS_FULL_SCALE

                If 65536 = NewADCounts Then
                    ResetCalibration(True)
                    Exit Select
                End If

                If StableReadingPercentage(NewADCounts) Then
                    intReadings(BRUSHLESS_FULLSCALE_READING) = NewADCounts
                    SendTransducerType(BRIDGE_TRANSDUCER_TYPE)
                    blnWaitingForData = True
                    intSettlingCtr = 0
                    CalibrationState = CALIBRATION_STATES.SETTLING_DELAY_FULL_SCALE
                Else 'bad reading - try again
                    blnWaitingForData = True
                End If

                Exit Select
            Case CALIBRATION_STATES.SETTLING_DELAY_FULL_SCALE
                intSettlingCtr += 1
                If (intSettlingCtr >= SETTLING_DELAY) Then
                    blnStableReading = False
                    blnWaitingForData = True
                    CalibrationState = CALIBRATION_STATES.MEASURING_BRIDGE_FULL_SCALE
                Else
                    blnWaitingForData = True
                End If

                Exit Select
            ' The last reading needed; on stability the results are computed, shown, recorded and
            ' sent to the meter.
            Case CALIBRATION_STATES.MEASURING_BRIDGE_FULL_SCALE

                If 65536 = NewADCounts Then
                    ResetCalibration(True)
                    Exit Select
                End If


                If StableReadingPercentage(NewADCounts) Then
                    intReadings(BRIDGE_FULLSCALE_READING) = NewADCounts

                    SendTransducerType(BRUSHLESS_TRANSDUCER_TYPE)
                    Beep()

                    ' Must run before DisplayCalibrationResults and SendMeterCalibrationData,
                    ' which both read the computed gains.
                    CalcCalibrationValues()

                    ' The time stamp is set before DisplayCalibrationResults and
                    ' StoreCalibrationResults because both convert it.
                    MeterCalibrationData.TimeStamp = GetUSTimeStamp()
                    MeterCalibrationData.MeterSerialNo = FormMain.EditStringMeterSerialNo.Value.AsString

                    FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("StoringCalibrationData", Globalization.CultureInfo.CurrentCulture)
                    DisplayCalibrationResults()
                    StoreCalibrationResults()

                    ' The state is set before sending so that the reply from the meter is handled
                    ' as the write result.
                    CalibrationState = CALIBRATION_STATES.WRITING_CALIBRATION_DATA
                    SendMeterCalibrationData(MeterCalibrationData)
                Else 'bad reading - try again
                    blnWaitingForData = True
                End If

                Exit Select
            Case CALIBRATION_STATES.WRITING_CALIBRATION_DATA
                Beep()
                ' Either message stays on screen, because ResetCalibration(False) only appends the
                ' restart prompt to it.
                If NewADCounts = 1 Then
                    FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("CalibrationComplete", Globalization.CultureInfo.CurrentCulture)
                Else
                    FormMain.rtbMeterCalInstructions.Text = FormMain.ResMgr.GetString("ErrorStoringCalibrationData", Globalization.CultureInfo.CurrentCulture)
                End If

                ResetCalibration(False)
                CalibrationState = CALIBRATION_STATES.IDLE
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Offsets are the zero readings. Brushless gain divides by twice the full-scale reading minus
    ''' zero: zero 1000 and full scale 2000 give 27743 / (4000 - 1000), about 9.248. Bridge gain
    ''' divides by full scale minus zero: zero 496 and full scale 3176 give 26796 / 2680, about
    ''' 9.999.
    ''' </summary>
    Private Sub CalcCalibrationValues()
        MeterCalibrationData.BrushlessOffset = intReadings(BRUSHLESS_ZERO_READING)
        MeterCalibrationData.BrushlessGain = BRUSHLESS_GAIN_CONSTANT / ((intReadings(BRUSHLESS_FULLSCALE_READING) * 2) - intReadings(BRUSHLESS_ZERO_READING))

        MeterCalibrationData.BridgeOffset = intReadings(BRIDGE_ZERO_READING)
        MeterCalibrationData.BridgeGain = BRIDGE_GAIN_CONSTANT / (intReadings(BRIDGE_FULLSCALE_READING) - intReadings(BRIDGE_ZERO_READING))
    End Sub


    ''' <summary>
    ''' Appends one row to the end of the results grid, widens every column to fit and scrolls so
    ''' the new row is visible.
    ''' </summary>
    Private Sub DisplayCalibrationResults()
        Dim intCol As Integer
        Dim intNewRow As Integer
        intNewRow = FormMain.FpSpread2.ActiveSheet.RowCount
        ' RowCount before the insert is the index of the new last row.
        FormMain.FpSpread2.ActiveSheet.AddRows(intNewRow, 1)
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_TIMESTAMP_COL).Value = ConvertTimeStamp(MeterCalibrationData.TimeStamp)
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_OPERATOR_COL).Value = FormMain.EditStringOperatorID.Value.AsString
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_TOOL_SERIAL_NO_COL).Value = FormMain.EditStringMeterSerialNo.Value.AsString
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_BRIDGE_ZERO_COL).Value = intReadings(BRIDGE_ZERO_READING).ToString
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_BRIDGE_FULLSCALE_COL).Value = intReadings(BRIDGE_FULLSCALE_READING).ToString
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_BRIDGE_GAIN_COL).Value = MeterCalibrationData.BridgeGain.ToString
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_BRUSHLESS_ZERO_COL).Value = intReadings(BRUSHLESS_ZERO_READING).ToString
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_BRUSHLESS_FULLSCALE_COL).Value = intReadings(BRUSHLESS_FULLSCALE_READING).ToString
        FormMain.FpSpread2.ActiveSheet.Cells(intNewRow, RESULTS_BRUSHLESS_GAIN_COL).Value = MeterCalibrationData.BrushlessGain.ToString

        'Adjust column width
        For intCol = 0 To FormMain.FpSpread2.ActiveSheet.ColumnCount - 1
            ' Each column gets its preferred width plus 5 so the text has some margin.
            FormMain.FpSpread2.ActiveSheet.SetColumnWidth(intCol, CInt(FormMain.FpSpread2.ActiveSheet.GetPreferredColumnWidth(intCol)) + 5)
        Next
        ' Keeps the newest rows in view: with 30 rows and a viewport that holds 20, the top row
        ' becomes 10.
        If FormMain.FpSpread2.ActiveSheet.RowCount > FormMain.FpSpread2.GetViewportPreferredHeight(0) Then
            FormMain.FpSpread2.SetViewportTopRow(0, FormMain.FpSpread2.ActiveSheet.RowCount - FormMain.FpSpread2.GetViewportPreferredHeight(0))
        End If

        FormMain.btnPrintMeterCalResults.Enabled = True
    End Sub

    ''' <summary>
    ''' Only sets the time stamp, operator and serial number on FormMain.m_Database; the gains
    ''' themselves are not placed there.
    ''' </summary>
    Private Sub StoreCalibrationResults()
        FormMain.m_Database.TimeStamp = ConvertTimeStamp(MeterCalibrationData.TimeStamp)
        FormMain.m_Database.OperatorID = FormMain.EditStringOperatorID.Value.AsString
        FormMain.m_Database.SerialNo = FormMain.EditStringMeterSerialNo.Value.AsString
    End Sub
    ''' <summary>
    ''' Clearing the flag before the call means each requested reading is handled at most once, and
    ''' readings that arrive while no state has asked for one are dropped.
    ''' </summary>
    Public Sub ProcessMeterCalibrationData(ByVal NewADCounts As Integer)
        If blnWaitingForData Then
            blnWaitingForData = False
            MeterCalibrationLogic(NewADCounts)
        End If
    End Sub
End Module
