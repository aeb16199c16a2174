' Handles the main form's buttons, combo boxes and switches, turning them into meter commands,
' tool test file transfers and writes to the configuration file. Most meter actions first check
' MeterOnline for m_intCurrentMeter and show a localized warning when the meter is offline. The
' combo box and numeric handlers send nothing while m_blnIgnoreChanges is set. The meter
' configuration value m_lngMeterSystemCfg maps to and from CheckedListBoxMeterCfg one bit per
' item, in index order, and it also decides whether the Bolt Audit mode can be selected. Password
' dialogs guard mux programming, the calibration interval and the correction factor.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports FarPoint.Win.Spread
Imports Iocomp
Imports Iocomp.Classes
Imports TorqueMeterInterface_Program.USB_Comm
Imports TorqueMeterInterface_Program.Meter_Calibration

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The user picks one or more .tst files. Each file is read with ReadToolTestFile and sent with
    ''' SendToolTestData before the next file is read, so the read and send steps always work on one
    ''' file at a time.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            If False = MeterOnline(m_intCurrentMeter) Then
                MsgBox(ResMgr.GetString("MeterIsNotOnline", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("ToolTestError", Globalization.CultureInfo.CurrentCulture))
                Exit Sub
            End If
            Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog()
            Dim strFileName As String
            OpenFileDialog1.InitialDirectory = m_strToolTestsDirectory
            OpenFileDialog1.DefaultExt = "tst"
            OpenFileDialog1.Filter = "Tool Test Files (*.tst)|*.tst"
            OpenFileDialog1.Multiselect = True
            OpenFileDialog1.Title = "Select Tool Test(s) To Send To Meter"
            '-------------------------------
            If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
                ' The wait cursor is reset after the loop on the normal path. The Catch block also
                ' resets it, so an exception partway through the files does not leave the cursor
                ' stuck.
                Cursor = Cursors.WaitCursor
                For Each strFileName In OpenFileDialog1.FileNames
                    ' A file that fails to read is reported by name and skipped, and the loop goes
                    ' on to the remaining files.
                    If False = ReadToolTestFile(strFileName) Then
                        MsgBox(ResMgr.GetString("ErrorOpeningToolTestFile", Globalization.CultureInfo.CurrentCulture) & strFileName, MsgBoxStyle.Exclamation, ResMgr.GetString("FileOpenError", Globalization.CultureInfo.CurrentCulture))
                    Else
                        SendToolTestData()
                    End If
                Next strFileName
                Cursor = Cursors.Default
                MsgBox(ResMgr.GetString("AllToolTestsSent"), MsgBoxStyle.Information, "Send Tool Tests")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Send File Error")
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is removed here directly. After the online check, this handler only starts
    ''' downloading the tool test names held by the meter.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If False = MeterOnline(m_intCurrentMeter) Then
            MsgBox(ResMgr.GetString("MeterIsNotOnline", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("ToolTestError", Globalization.CultureInfo.CurrentCulture))
            Exit Sub
        End If
        StartDownloadingToolTestNames()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If False = MeterOnline(m_intCurrentMeter) Then
            MsgBox(ResMgr.GetString("MeterIsNotOnline", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("ToolTestError", Globalization.CultureInfo.CurrentCulture))
            Exit Sub
        End If
        ' Only an OK answer clears the memory. Cancel or closing the box leaves the memory as it
        ' is.
        If MsgBoxResult.Ok = MsgBox(ResMgr.GetString("AreYouSure", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResMgr.GetString("ClearDataMemory", Globalization.CultureInfo.CurrentCulture)) Then
            ClearToolDataMemory()
        End If
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            Dim FolderBrowserDialog1 As New FolderBrowserDialog
            FolderBrowserDialog1.SelectedPath = m_strToolTestsResultsDirectory
            ' The stored results folder is created before the dialog opens, so the browser can
            ' start from a folder that exists.
            If Not Directory.Exists(m_strToolTestsResultsDirectory) Then Directory.CreateDirectory(m_strToolTestsResultsDirectory)
            If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
                ' The configuration file is rewritten only when the chosen folder differs from the
                ' stored one. DownloadResults runs after m_strToolTestsResultsDirectory has been
                ' updated.
                If m_strToolTestsResultsDirectory <> FolderBrowserDialog1.SelectedPath Then
                    m_strToolTestsResultsDirectory = FolderBrowserDialog1.SelectedPath
                    WriteCfg(CFG_FILENAME)
                End If
                DownloadResults()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Download Results Error")
        End Try
    End Sub

    Private Sub btnPrintMeterCalResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintMeterCalResults.Click
        ' Landscape orientation and smart print are set on the active sheet before sheet 0 is
        ' printed.
        FpSpread2.ActiveSheet.PrintInfo.Orientation = PrintOrientation.Landscape
        FpSpread2.ActiveSheet.PrintInfo.UseSmartPrint = True
        FpSpread2.PrintSheet(0)
    End Sub

    Private Sub btnStartMeterCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartMeterCal.Click
        MeterCalibrationLogic(65536)
    End Sub

    ''' <summary>
    ''' This one button both starts and stops logging, depending on m_blnDataLogging.
    ''' </summary>
    Private Sub btnStartDataLogging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartDataLogging.Click
        If False = m_blnDataLogging Then
            m_blnDataLogging = True
            btnRealtime.Enabled = False
            ModeComboBoxPlotAvg.Enabled = False
            ' The start branch clears plot channel 0 and then reads the meter calibration and both
            ' sets of calibration data before logging starts. The realtime button and the
            ' averaging mode combo stay disabled for the whole logging session.
            Plot1.Channels(0).Clear()
            GetMeterCalibration()
            ReadCalibrationData1()
            ReadCalibrationData2()
            StartDataLogging()
        Else
            ' Logging is stopped before the streamed data is stored. Only then are the flag
            ' cleared, the controls re-enabled and the caption reset to Start.
            StopDataLogging()
            StoreStreamingData()
            m_blnDataLogging = False
            btnRealtime.Enabled = True
            ModeComboBoxPlotAvg.Enabled = True
            btnStartDataLogging.Text = ResMgr.GetString("Start", Globalization.CultureInfo.CurrentCulture)
        End If
    End Sub

    Private Sub ModeComboBoxPlotAvg_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeComboBoxPlotAvg.Validated
        ' Every validation of the averaging mode combo rewrites the configuration file, even when
        ' the value did not change.
        WriteCfg(CFG_FILENAME)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Timer3 is switched off on every tab change and switched back on only for the remote tool
        ' test tab. The sensor calibration tab case deliberately does nothing.
        Timer3.Enabled = False
        Select Case TabControl1.SelectedIndex
            Case m_intSensorCalTab
            Case m_intRemoteToolTestTab : Timer3.Enabled = True
        End Select
    End Sub

    Private Sub btnMux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMux.Click
        Dim blnResult As Boolean : blnResult = False
        ' The password is asked for only while m_blnMuxProgrammingEnabled is false. After one
        ' accepted password, later clicks skip the dialog for as long as the flag stays set.
        If True = m_blnMuxProgrammingEnabled Then
            blnResult = True
        Else
            Dim ObjFormPassword As FormPassword
            ObjFormPassword = New FormPassword(MUX_CAL_PASSWORD)
            ObjFormPassword.ShowDialog()
            If ObjFormPassword.DialogResult = DialogResult.OK Then
                blnResult = True
                m_blnMuxProgrammingEnabled = True
            End If
            ObjFormPassword.Dispose()
        End If

        If True = blnResult Then
            ' An empty sensor serial number is rejected before anything is sent to the mux.
            If EditStringSensorSerialNo.Value.AsString.Length = 0 Then
                MsgBox(ResMgr.GetString("EnterASerialNumberFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, ResMgr.GetString("MuxProgrammingError", Globalization.CultureInfo.CurrentCulture))
            Else
                SendMuxInfo(EditStringSensorSerialNo.Value.AsString)
            End If
        End If
    End Sub

    Private Sub rbTorqueSensor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTorqueSensor.CheckedChanged
        ' A torque sensor offers rotary torque units and enables every sensor type and the angle
        ' transducer. Otherwise only Lbf and kN are offered, Bridge is forced on and the other
        ' options are locked. Either way the first unit is selected.
        If rbTorqueSensor.Checked Then
            cbUnits.Items.Clear()
            cbUnits.Items.AddRange(New Object() {"Lbf.in", "Lbf.ft", "Ozf.in", "Kgf.cm", "Kgf.m", "N.m", "cN.m"})
            cbUnits.SelectedIndex = 0
            rbBridge.Enabled = True
            rbBrushless.Enabled = True
            rbInternal.Enabled = True
            chkAngleTransducer.Enabled = True
        Else
            cbUnits.Items.Clear()
            cbUnits.Items.AddRange(New Object() {"Lbf", "kN"})
            cbUnits.SelectedIndex = 0
            rbBridge.Checked = True
            rbBridge.Enabled = False
            rbBrushless.Enabled = False
            rbInternal.Enabled = False
            chkAngleTransducer.Enabled = False
        End If

    End Sub

    Private Sub cbToolTestSensorType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbToolTestSensorType.SelectedIndexChanged
        ' The list is cleared first, so selecting index 0 at the end always picks the first unit
        ' of the new list. A non-torque sensor also resets cbMode to index 0 and disables it.
        cbToolTestUnits.Items.Clear()
        If cbToolTestSensorType.SelectedIndex = TORQUE_SENSOR Then
            cbToolTestUnits.Items.AddRange(New Object() {"Lbf.in", "Lbf.ft", "Ozf.in", "Kgf.cm", "Kgf.m", "N.m", "cN.m"})
            cbMode.Enabled = True
        Else
            cbToolTestUnits.Items.AddRange(New Object() {"Lbf", "kN"})
            cbMode.Enabled = False
            cbMode.SelectedIndex = 0
        End If
        cbToolTestUnits.SelectedIndex = 0
    End Sub

    Private Sub btnRealtime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRealtime.Click
        ' While Timer1 is off, the click only sets m_blnRealtimeRequested. Otherwise FormRealtime
        ' opens modally, is held in m_frmRealtime while it is open, and is disposed and cleared
        ' afterwards.
        If False = Timer1.Enabled Then
            m_blnRealtimeRequested = True
        Else
            m_frmRealtime = New FormRealtime
            m_frmRealtime.ShowDialog()
            m_frmRealtime.Dispose()
            m_frmRealtime = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The same flag enables or disables the angle encoder label and combo and the realtime button
    ''' together.
    ''' </summary>
    Public Sub EnableNewMeterFeatures(ByVal Enable As Boolean)
        lblToolTestsAngleSetupAngleEncoder.Enabled = Enable
        cbAngleEncoder.Enabled = Enable
        btnRealtime.Enabled = Enable
    End Sub

    Public Sub EnableBoltAuditMode(ByVal Enable As Boolean)
        gbBoltAuditMode.Enabled = Enable
        ' When bolt audit is disabled while it is the selected mode, cbMode falls back to index 0.
        ' That assignment raises cbMode_SelectedIndexChanged.
        If (False = Enable) AndAlso (BOLT_AUDIT_MODE = cbMode.SelectedIndex) Then cbMode.SelectedIndex = 0
    End Sub

    Private Sub btnReadCfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCfg.Click
        ' Only sets m_blnGetConfiguration. The read itself happens wherever that flag is checked.
        m_blnGetConfiguration = True
    End Sub

    ''' <summary>
    ''' Each checked item i sets bit i of the value sent. For example, with items 0 and 2 checked
    ''' the value is 1 Or 4, which is 5.
    ''' </summary>
    Private Sub btnSendCfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendCfg.Click
        Dim lngMask As Long : lngMask = 1
        Dim lngMeterCfg As Long : lngMeterCfg = 0
        Dim intIndex As Integer
        For intIndex = 0 To CheckedListBoxMeterCfg.Items.Count - 1
            If CheckedListBoxMeterCfg.GetItemCheckState(intIndex) = CheckState.Checked Then
                lngMeterCfg = lngMeterCfg Or lngMask
            End If
            lngMask = lngMask << 1
        Next
        SendMeterConfiguration(lngMeterCfg)
    End Sub

    ''' <summary>
    ''' The reverse of btnSendCfg_Click: bit i of m_lngMeterSystemCfg sets the check state of item
    ''' i. For example, a value of 5 checks items 0 and 2 and clears every other item. Bits beyond
    ''' the item count are ignored.
    ''' </summary>
    Public Sub UpdateMeterCfgDisplay()
        Dim lngMask As Long : lngMask = 1
        Dim intIndex As Integer
        For intIndex = 0 To CheckedListBoxMeterCfg.Items.Count - 1
            If 0 <> (m_lngMeterSystemCfg And lngMask) Then
                CheckedListBoxMeterCfg.SetItemCheckState(intIndex, CheckState.Checked)
            Else
                CheckedListBoxMeterCfg.SetItemCheckState(intIndex, CheckState.Unchecked)
            End If

            lngMask = lngMask << 1
        Next
    End Sub

    Private Sub chkResultsComments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResultsComments.CheckedChanged
        ' The configuration file is rewritten only for user changes, not while m_blnIgnoreChanges
        ' is set.
        If False = m_blnIgnoreChanges Then WriteCfg(CFG_FILENAME)
    End Sub

    ''' <summary>
    ''' Shared by the two Read Sensor Model buttons. The Catch block resets the cursor before it
    ''' shows the error.
    ''' </summary>
    Private Sub ReadSensorModel()
        Try
            If False = MeterOnline(m_intCurrentMeter) Then
                MsgBox(ResMgr.GetString("MeterIsNotOnline", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("ReadSensorModel", Globalization.CultureInfo.CurrentCulture))
                Exit Sub
            End If
            GetSensorModel()
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ResMgr.GetString("ReadSensorModel", Globalization.CultureInfo.CurrentCulture))
        End Try
    End Sub

    Private Sub btnReadSensorModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadSensorModel.Click
        ReadSensorModel()
    End Sub

    Private Sub btnCalReadSensorModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalReadSensorModel.Click
        ReadSensorModel()
    End Sub


    Private Sub btnUpdateCalInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateCalInterval.Click
        Dim ObjFormPassword As FormPassword
        ObjFormPassword = New FormPassword(SYSTEM_PASSWORD)
        ObjFormPassword.ShowDialog()
        ' The interval is sent only after SYSTEM_PASSWORD is accepted. The decimal value of the
        ' control is converted to Int32 first.
        If ObjFormPassword.DialogResult = DialogResult.OK Then UpdateSensorCalInterval(Convert.ToInt32(NumericUpDownSensorCalInterval.Value))
        ObjFormPassword.Dispose()
    End Sub

    Private Sub btnChangeMeterCorrectionFactor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeCorrectionFactor.Click
        Dim ObjFormPassword As FormPassword
        Dim frmMeterCorrection As FormMeterCorrectionFactor
        ObjFormPassword = New FormPassword(CORRECTION_FACTOR_PASSWORD)
        ObjFormPassword.ShowDialog()
        ' The correction factor dialog opens with the value currently shown and sends any new
        ' value itself when its OK button is pressed.
        If ObjFormPassword.DialogResult = DialogResult.OK Then
            frmMeterCorrection = New FormMeterCorrectionFactor
            frmMeterCorrection.EditDoubleMeterCorrectionFactor.Value.AsDouble = DisplayDoubleMeterCorrectionFactor.Value.AsDouble
            frmMeterCorrection.ShowDialog()
            frmMeterCorrection.Dispose()
        End If
        ObjFormPassword.Dispose()
    End Sub

    ''' <summary>
    ''' Index 4 is Bolt Audit Mode. When m_lngMeterSystemCfg does not enable it, that entry is
    ''' skipped one step in the direction of travel. For example, moving from 3 to 4 lands on 5, and
    ''' moving from 5 to 4 lands on 3. The assignment re-enters this handler with the new index,
    ''' which then records the last mode.
    ''' </summary>
    Private Sub cbMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMode.SelectedIndexChanged
        ' While m_blnIgnoreChanges is set, neither the skip nor the update of m_intLastMeterMode
        ' happens. The next user change is then compared with the older last mode.
        If False = m_blnIgnoreChanges Then
            If BOLT_AUDIT_MODE = cbMode.SelectedIndex Then
                If 0 = (m_lngMeterSystemCfg And METER_CONFIGURATION_FLAGS.BOLT_AUDIT_ENABLED) Then
                    If cbMode.SelectedIndex > m_intLastMeterMode Then
                        cbMode.SelectedIndex += 1
                    Else
                        cbMode.SelectedIndex -= 1
                    End If
                End If
            End If
            m_intLastMeterMode = cbMode.SelectedIndex
        End If
    End Sub

    Private Sub btnSelectTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectTest.Click
        DisplayStringRemoteToolTestResponse.Value.AsString = "XXX"
        ' Passes the test name, sensor model and tool serial number from the edit fields, in that
        ' order.
        SelectToolTest(EditStringRemoteToolTestTestName.Value.AsString, EditStringRemoteToolTestSensorModel.Value.AsString, EditStringRemoteToolTestToolSerialNo.Value.AsString)
    End Sub

    Private Sub btnStartTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartTest.Click
        DisplayStringRemoteToolTestResponse.Value.AsString = "XXX"
        ' m_blnRemoteToolTestInProgress is set only when StartToolTest returns True. Stopping
        ' clears it and blanks the response field unconditionally.
        If True = StartToolTest() Then m_blnRemoteToolTestInProgress = True
    End Sub

    Private Sub btnStopTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopTest.Click
        DisplayStringRemoteToolTestResponse.Value.AsString = String.Empty
        StopToolTest()
        m_blnRemoteToolTestInProgress = False
    End Sub

    Private Sub SwitchLeverLTTSensor_ValueChanged(ByVal Sender As Object, ByVal e As Classes.ValueBooleanEventArgs) Handles SwitchLeverLTTSensor.ValueChanged
        DisplayStringRemoteToolTestResponse.Value.AsString = "XXX"
        ' Switch on selects LTT sensor 0 and switch off selects sensor 1. These are the same
        ' values cbLTTSensorPosition sends as its index.
        If SwitchLeverLTTSensor.Value.AsBoolean Then
            SendLTTSensorSelection(0)
        Else
            SendLTTSensorSelection(1)
        End If
    End Sub

    Private Sub cbMeterMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMeterMode.SelectedIndexChanged
        ' The selected index is sent as the mode value, so the order of the combo items decides
        ' which value the meter receives. The filter, mux, units, direction and sensitivity combos
        ' below work the same way.
        If False = m_blnIgnoreChanges Then
            SendMeterMode(cbMeterMode.SelectedIndex)
        End If
    End Sub

    Private Sub cbMeterFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMeterFilter.SelectedIndexChanged
        If False = m_blnIgnoreChanges Then
            SendMeterFilter(cbMeterFilter.SelectedIndex)
        End If
    End Sub

    Private Sub cbMuxPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMuxPosition.SelectedIndexChanged
        If False = m_blnIgnoreChanges Then
            SendMuxPosition(cbMuxPosition.SelectedIndex)
        End If
    End Sub

    Private Sub cbMeterUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMeterUnits.SelectedIndexChanged
        If False = m_blnIgnoreChanges Then
            SendMeterUnits(cbMeterUnits.SelectedIndex)
        End If
    End Sub

    Private Sub cbLTTSensorPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLTTSensorPosition.SelectedIndexChanged
        If False = m_blnIgnoreChanges Then
            SendLTTSensorSelection(cbLTTSensorPosition.SelectedIndex)
        End If
    End Sub

    Private Sub cbMeterDirection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMeterDirection.SelectedIndexChanged
        If False = m_blnIgnoreChanges Then
            SendMeterDirection(cbMeterDirection.SelectedIndex)
        End If
    End Sub

    Private Sub cbMeterSensitivity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMeterSensitivity.SelectedIndexChanged
        If False = m_blnIgnoreChanges Then
            SendMeterSensitivity(cbMeterSensitivity.SelectedIndex)
        End If
    End Sub

    Private Sub NumericUpDownMeterMinFirstPeak_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownMeterMinFirstPeak.ValueChanged
        If False = m_blnIgnoreChanges Then
            ' The decimal value of the control is converted to Int32 before it is sent, and only
            ' for user changes.
            SendMeterMinFirstPeak(Convert.ToInt32(NumericUpDownMeterMinFirstPeak.Value))
        End If
    End Sub

    Private Sub btnReadMeterSerialNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadMeterSerialNo.Click
        EditStringMeterSerialNo.Value.AsString = "XXX"
        ' Reading and changing the serial number both call GetMeterCalibration. The two flags are
        ' always set opposite to each other before the call, so exactly one of them is true.
        m_blnReadingMeterSerialNo = True
        m_blnWritingMeterSerialNo = False
        GetMeterCalibration()
    End Sub

    Private Sub btnChangeMeterSerialNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeMeterSerialNo.Click
        ' An empty serial number is rejected before the write flag is set.
        If EditStringMeterSerialNo.Value.AsString.Length = 0 Then
            MsgBox(ResMgr.GetString("EnterAMeterSerialNumberFirst", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("MeterCalibrationError", Globalization.CultureInfo.CurrentCulture))
        Else
            m_blnWritingMeterSerialNo = True
            m_blnReadingMeterSerialNo = False
            GetMeterCalibration()
        End If
    End Sub
End Class
