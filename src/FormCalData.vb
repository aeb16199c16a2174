Imports System.Globalization
Public Class FormCalData

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs once when the form loads: it copies the shared CalibrationData fields into the display
    ''' controls, then fills the captions. The displays are not refreshed afterwards, apart from the
    ''' time stamp after an update.
    ''' </summary>
    Private Sub FormCalData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Values are set before the Try below, so a missing caption resource cannot keep the
        ' values from showing. The stored time stamp is not shown raw: it goes through
        ' ConvertTimeStamp to become a display string.
        DisplayIntegerVersion.Value.AsInteger = CalibrationData.Version
        DisplayStringTimeStamp.Value.AsString = ConvertTimeStamp(CalibrationData.TimeStamp)
        DisplayStringModel.Value.AsString = CalibrationData.SensorModel
        DisplayStringSerialNo.Value.AsString = CalibrationData.SerialNo
        DisplayIntegerSensorType.Value.AsInteger = CalibrationData.SensorType
        DisplayIntegerAngleTransducer.Value.AsInteger = CalibrationData.AngleTransducer
        DisplayDoubleRange.Value.AsDouble = CalibrationData.Range
        DisplayIntegerUnits.Value.AsInteger = CalibrationData.Units

        ' The positive and negative sides each have two slope/offset pairs, a breakpoint and a
        ' deadband count, shown side by side with identical layouts.
        DisplayDoublePosSlope1.Value.AsDouble = CalibrationData.PosSlope1
        DisplayDoublePosOffset1.Value.AsDouble = CalibrationData.PosOffset1
        DisplayDoublePosSlope2.Value.AsDouble = CalibrationData.PosSlope2
        DisplayDoublePosOffset2.Value.AsDouble = CalibrationData.PosOffset2
        DisplayIntegerPosBreakpoint.Value.AsInteger = CalibrationData.PosBreakpoint
        DisplayDoubleNegSlope1.Value.AsDouble = CalibrationData.NegSlope1
        DisplayDoubleNegOffset1.Value.AsDouble = CalibrationData.NegOffset1
        DisplayDoubleNegSlope2.Value.AsDouble = CalibrationData.NegSlope2
        DisplayDoubleNegOffset2.Value.AsDouble = CalibrationData.NegOffset2
        DisplayIntegerNegBreakpoint.Value.AsInteger = CalibrationData.NegBreakpoint
        DisplayIntegerPosDeadband.Value.AsInteger = CalibrationData.PosDeadbandCounts
        DisplayIntegerNegDeadband.Value.AsInteger = CalibrationData.NegDeadbandCounts
        DisplayIntegerZeroPoint.Value.AsInteger = CalibrationData.ZeroPoint

        ' Only the caption lookups are guarded. If one resource lookup throws, the captions after
        ' it keep their designer text, and the message box below reports the error.
        Try

            lblVersion.Text = FormMain.ResMgr.GetString("Version", CultureInfo.CurrentCulture)
            lblTimeStamp.Text = FormMain.ResMgr.GetString("TimeStamp", CultureInfo.CurrentCulture)
            lblModel.Text = FormMain.ResMgr.GetString("Model", CultureInfo.CurrentCulture)
            lblSerialNo.Text = FormMain.ResMgr.GetString("SerialNo", CultureInfo.CurrentCulture)
            lblTorqueSensorType.Text = FormMain.ResMgr.GetString("TorqueSensorType", CultureInfo.CurrentCulture) & ":"
            lblAngleTransducer.Text = FormMain.ResMgr.GetString("AngleTransducer", CultureInfo.CurrentCulture) & ":"
            ' Unit codes at or above NO_OF_TORQUE_SENSOR_UNITS get the kN caption, and lower codes
            ' get N-m. Both captions are literal English text rather than resource strings.
            If (CalibrationData.Units >= NO_OF_TORQUE_SENSOR_UNITS) Then
                lblRange.Text = "Full Scale (kN):"
            Else
                lblRange.Text = "Full Scale (N-m):"
            End If
            lblUnits.Text = FormMain.ResMgr.GetString("Units", CultureInfo.CurrentCulture)
            ' Captions are joined from separate resource strings, for example "Pos" & "Slope" & "
            ' 1:". Any spacing between the parts must therefore be in the resource text itself.
            ' The breakpoint and deadband captions get no colon appended here.
            lblPosSlope1.Text = FormMain.ResMgr.GetString("Pos", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Slope", CultureInfo.CurrentCulture) & " 1:"
            lblPosOffset1.Text = FormMain.ResMgr.GetString("Pos", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Offset", CultureInfo.CurrentCulture) & " 1:"
            lblPosSlope2.Text = FormMain.ResMgr.GetString("Pos", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Slope", CultureInfo.CurrentCulture) & " 2:"
            lblPosOffset2.Text = FormMain.ResMgr.GetString("Pos", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Offset", CultureInfo.CurrentCulture) & " 2:"
            lblPosBreakpoint.Text = FormMain.ResMgr.GetString("Pos", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Breakpoint", CultureInfo.CurrentCulture)
            lblNegSlope1.Text = FormMain.ResMgr.GetString("Neg", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Slope", CultureInfo.CurrentCulture) & " 1:"
            lblNegOffset1.Text = FormMain.ResMgr.GetString("Neg", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Offset", CultureInfo.CurrentCulture) & " 1:"
            lblNegSlope2.Text = FormMain.ResMgr.GetString("Neg", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Slope", CultureInfo.CurrentCulture) & " 2:"
            lblNegOffset2.Text = FormMain.ResMgr.GetString("Neg", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Offset", CultureInfo.CurrentCulture) & " 2:"
            lblNegBreakpoint.Text = FormMain.ResMgr.GetString("Neg", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Breakpoint", CultureInfo.CurrentCulture)
            lblPosDeadband.Text = FormMain.ResMgr.GetString("Pos", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Deadband", CultureInfo.CurrentCulture)
            lblNegDeadband.Text = FormMain.ResMgr.GetString("Neg", CultureInfo.CurrentCulture) & FormMain.ResMgr.GetString("Deadband", CultureInfo.CurrentCulture)
            lblZeroPoint.Text = FormMain.ResMgr.GetString("ZeroPoint", CultureInfo.CurrentCulture)
            Me.Text = FormMain.ResMgr.GetString("CalibrationData", CultureInfo.CurrentCulture)
            btnExit.Text = FormMain.ResMgr.GetString("Exit1", CultureInfo.CurrentCulture)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Form CalData Load")
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Changing the calibration date requires the CAL_UPDATE_PASSWORD dialog to return OK. Closing
    ''' or cancelling the dialog leaves the stored stamp unchanged.
    ''' </summary>
    Private Sub btnUpdateCalDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateCalDate.Click

        Dim frmPassword As FormPassword

        frmPassword = New FormPassword(CAL_UPDATE_PASSWORD)
        frmPassword.ShowDialog()

        If frmPassword.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The new stamp is stored in CalibrationData first, so the display and
            ' SendUpdateCalDate both use the same value.
            CalibrationData.TimeStamp = GetUSTimeStamp()
            DisplayStringTimeStamp.Value.AsString = ConvertTimeStamp(CalibrationData.TimeStamp)
            SendUpdateCalDate(CalibrationData.TimeStamp)
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' explicitly here after its DialogResult has been read.
        frmPassword.Dispose()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is stopped while CheckMeterComm runs so that a slow check cannot overlap the
        ' next tick. It is restarted only after the check returns.
        Timer1.Enabled = False
        CheckMeterComm()
        Timer1.Enabled = True
    End Sub
End Class
