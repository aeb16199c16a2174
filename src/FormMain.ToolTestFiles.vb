' Saves and restores the tool test settings shown on the form as a line-based text file, and
' handles the Open and Save buttons that drive this. WriteToolTestFile writes a version line, then
' one setting per line as the value, a tab and a semicolon, and a label. The free-text comments
' end with a marker line, and the audit settings follow it. ReadToolTestFile reads the lines back
' in the same fixed order, keeps only the text before the tab and semicolon, and uses the version
' to decide which trailing sections exist. Both buttons remember the chosen file's folder in
' m_strToolTestsDirectory through GetPath.
Imports System.IO

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "File Operations"

    ''' <summary>
    ''' Fills the tool test controls from strFileName and returns True when every expected line was
    ''' read. It returns False when the file is missing, or when an exception was caught and shown.
    ''' Lines are consumed strictly in the order WriteToolTestFile writes them, so adding or moving
    ''' a field needs the same change in both functions. On an exception the controls already set
    ''' keep their new values, so a bad file can leave the form partly loaded.
    ''' </summary>
    Private Function ReadToolTestFile(ByRef strFileName As String) As Boolean
        Dim strLine As String, strFileVersion As String
        Dim strLineSplit() As String
        Dim shtUnits As Short
        Dim SR As StreamReader = Nothing

        Try
            '  Does file exist?
            If Not File.Exists(strFileName) Then
                '  If it doesn't seem to exist, it could cause an exception when we attempt to
                '  read from it.
                Return False
            End If
            ' File.OpenText reads the file as UTF-8, matching the encoding File.CreateText uses in
            ' WriteToolTestFile.
            SR = File.OpenText(strFileName)

            '  Read first line
            strLine = SR.ReadLine
            '  Expect tab-delimited data
            strLineSplit = Split(strLine, vbTab & ";")

            '  Does the first line in the file identify the file version?
            If strLineSplit(0).Contains("Version") Then
                '  This file identifies its version
                '  So first line is "Version: x.x.x"
                '  Remove any "."
                strFileVersion = strLineSplit(0).Replace(".", "")
                '  Now value is expected to be separated by ":"
                strLineSplit = Split(strFileVersion, ":")
                '  Value should be 2nd thing in the array
                strFileVersion = strLineSplit(1)

                '  Read another line
                strLine = SR.ReadLine
                ' In a versioned file the test name is on the second line, so every later field
                ' sits one line lower than in an unversioned file.
                strLineSplit = Split(strLine, vbTab & ";")
                EditStringToolTestName.Value.AsString = strLineSplit(0)
            Else
                '  This file pre-dates introduction of versioning
                strFileVersion = String.Empty
                ' Unversioned files start directly with the test name, so the first line already
                ' read is reused here.
                EditStringToolTestName.Value.AsString = strLineSplit(0)
            End If

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            EditStringToolTestsSensorModel.Value.AsString = strLineSplit(0)

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            EditStringToolTestsToolSerialNo.Value.AsString = strLineSplit(0)

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            ' If the file contains Test mode (index 4) and the meter config doesn't support it, revert to variable mode (index 0)
            If Int16.Parse(strLineSplit(0)) = BOLT_AUDIT_MODE Then
                ' Bolt audit mode is kept only when the meter system configuration allows it.
                ' Any nonzero result of the And counts as True.
                If USB_Comm.m_lngMeterSystemCfg And METER_CONFIGURATION_FLAGS.BOLT_AUDIT_ENABLED Then
                    cbMode.SelectedIndex = Int16.Parse(strLineSplit(0))
                Else
                    ' Reading continues after the warning, so the rest of the file still loads
                    ' with mode index 0.
                    cbMode.SelectedIndex = 0
                    MsgBox("Invalid mode selected in tool test for current meter configuration" & ControlChars.NewLine & "Test mode has been reset.", MsgBoxStyle.Exclamation, "Tool Test Error")
                End If
            Else
                ' Any other stored mode is applied directly; an index outside cbMode's items
                ' throws ArgumentOutOfRangeException, which ends the read through the Catch.
                cbMode.SelectedIndex = Int16.Parse(strLineSplit(0))
            End If

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")

            ' The sensor type and units share one stored number. Indices 0 to 6 mean units for
            ' sensor type 0, and 7 and above mean sensor type 1 with units shtUnits - 7. For
            ' example, 9 selects sensor type 1 with units index 2.
            shtUnits = Int16.Parse(strLineSplit(0))
            Select Case shtUnits
                ' A stored value equal to NO_OF_TORQUE_SENSOR_UNITS maps to the first force-sensor
                ' unit, index 0.
                Case Is >= NO_OF_TORQUE_SENSOR_UNITS
                    cbToolTestSensorType.SelectedIndex = FORCE_SENSOR
                    cbToolTestUnits.SelectedIndex = shtUnits - NO_OF_TORQUE_SENSOR_UNITS
                Case Else
                    cbToolTestSensorType.SelectedIndex = TORQUE_SENSOR
                    cbToolTestUnits.SelectedIndex = shtUnits
            End Select

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            cbFilter.SelectedIndex = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            ' For decimal-comma cultures the file's "." is turned into "," before Double.Parse, which
            ' uses the current culture. For example, "12.5" becomes "12,5" and parses as 12.5.
            ' Other cultures parse the text unchanged.
            Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strLineSplit(0) = strLineSplit(0).Replace(".", ",")
            End Select
            ' Double.Parse throws FormatException on empty or non-numeric text, which stops the
            ' read and reports the error through the Catch.
            EditDoubleLowTolerance.Value.AsDouble = Double.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strLineSplit(0) = strLineSplit(0).Replace(".", ",")
            End Select
            EditDoubleHighTolerance.Value.AsDouble = Double.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            cbAutoClearMode.SelectedIndex = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            cbAutoClearTime.SelectedIndex = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            cbDirection.SelectedIndex = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            cbSensitivity.SelectedIndex = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored number is
            ' outside the control's Minimum and Maximum.
            NumericUpDownMinFirstPeak.Value = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strLineSplit(0) = strLineSplit(0).Replace(".", ",")
            End Select
            EditDoubleTA_AngleThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strLineSplit(0) = strLineSplit(0).Replace(".", ",")
            End Select
            EditDoubleTA_TorqueThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            cbAllowAngleRatchet.SelectedIndex = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strLineSplit(0) = strLineSplit(0).Replace(".", ",")
            End Select
            EditDoubleAngleSetupAngleThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            cbAnglePolarity.SelectedIndex = Int16.Parse(strLineSplit(0))

            strLine = SR.ReadLine
            strLineSplit = Split(strLine, vbTab & ";")
            ' The angle encoder is the last field present in every file format; what follows
            ' depends on the version.
            cbAngleEncoder.SelectedIndex = Int16.Parse(strLineSplit(0))

            If strFileVersion = String.Empty Then
                '  This is unversioned, therefore does not contain comments or anything beyond this point

                '  At this version, comments were not recorded in the file, so clear box of anything
                rtbToolTestComments.Clear()

                '  Read remaining comments
                Do While SR.Peek >= 0
                    ' Every remaining line is taken as comment text; lines of one character or
                    ' fewer, such as blank lines, are dropped, and each kept line gets a new line
                    ' appended.
                    strLine = SR.ReadLine
                    If strLine.Length > 1 Then rtbToolTestComments.Text += strLine + vbNewLine
                Loop
            Else
                If Not (Val(strFileVersion) < 2504) Then
                    rtbToolTestComments.Clear()

                    '  Read remaining comments
                    Do While True
                        strLine = SR.ReadLine
                        ' The marker must match the whole line exactly. If it is missing, ReadLine
                        ' returns Nothing at end of file, the Length test throws, and the Catch
                        ' reports the error.
                        If strLine = "<End of Tool Test comments>" Then Exit Do
                        If strLine.Length > 1 Then rtbToolTestComments.Text += strLine + vbNewLine
                    Loop

                    ' The five audit thresholds follow the marker in the writer's order, each with
                    ' the same decimal-comma adjustment as the earlier doubles.
                    strLine = SR.ReadLine
                    strLineSplit = Split(strLine, vbTab & ";")
                    Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        Case ","
                            strLineSplit(0) = strLineSplit(0).Replace(".", ",")
                    End Select
                    EditDoubleBoltAuditInitialThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

                    strLine = SR.ReadLine
                    strLineSplit = Split(strLine, vbTab & ";")
                    Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        Case ","
                            strLineSplit(0) = strLineSplit(0).Replace(".", ",")
                    End Select
                    EditDoubleBoltAuditFinalThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

                    strLine = SR.ReadLine
                    strLineSplit = Split(strLine, vbTab & ";")
                    Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        Case ","
                            strLineSplit(0) = strLineSplit(0).Replace(".", ",")
                    End Select
                    EditDoubleSpindleAuditInitialTorqueThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

                    strLine = SR.ReadLine
                    strLineSplit = Split(strLine, vbTab & ";")
                    Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        Case ","
                            strLineSplit(0) = strLineSplit(0).Replace(".", ",")
                    End Select
                    EditDoubleSpindleAuditLowAngleThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

                    strLine = SR.ReadLine
                    strLineSplit = Split(strLine, vbTab & ";")
                    Select Case System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        Case ","
                            strLineSplit(0) = strLineSplit(0).Replace(".", ",")
                    End Select
                    EditDoubleSpindleAuditHighAngleThreshold.Value.AsDouble = Double.Parse(strLineSplit(0))

                    ' The datapoint count is the only optional field: a file that ends after the
                    ' audit thresholds loads with a count of 0 instead of failing.
                    If Not SR.EndOfStream Then
                        strLine = SR.ReadLine
                        strLineSplit = Split(strLine, vbTab & ";")
                        EditIntegerToolTestsNoOfDatapoints.Value.AsInteger = Integer.Parse(strLineSplit(0))
                    Else
                        EditIntegerToolTestsNoOfDatapoints.Value.AsInteger = 0
                    End If
                End If
            End If

            SR.Close()
            Return True

        Catch ex As Exception
            ' SR is still Nothing when the failure came before or inside File.OpenText, so it is
            ' closed only when it was opened.
            If SR IsNot Nothing Then SR.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Read Tool Test")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes every tool test setting to strFileName, replacing any existing file, and returns True
    ''' on success; on an exception it shows the message and returns False. The first line holds the
    ''' assembly version, which ReadToolTestFile finds by the word Version and compares with 2504 to
    ''' decide whether the comment block and audit lines are present. Each later label is for people
    ''' reading the file and is ignored on reading.
    ''' </summary>
    Private Function WriteToolTestFile(ByRef strFileName As String) As Boolean
        Dim SW As StreamWriter

        Try
            SW = File.CreateText(strFileName)

            '  Create a version string corresponding to our assembly version number
            SW.WriteLine("Tool Test File Version: " + My.Application.Info.Version.ToString)
            SW.WriteLine(EditStringToolTestName.Value.AsString + vbTab & ";" & "Test name")
            SW.WriteLine(EditStringToolTestsSensorModel.Value.AsString + vbTab & ";" & "Sensor Model")
            SW.WriteLine(EditStringToolTestsToolSerialNo.Value.AsString + vbTab & ";" & "Tool Serial No.")
            SW.WriteLine(cbMode.SelectedIndex.ToString + vbTab & ";" & "Mode Index")

            ' Sensor type and units are packed into one number, the inverse of the decoding in
            ' ReadToolTestFile. Force-sensor units are offset by NO_OF_TORQUE_SENSOR_UNITS, so
            ' force units index 2 is stored as 2 plus that count.
            If cbToolTestSensorType.SelectedIndex = TORQUE_SENSOR Then
                SW.WriteLine(cbToolTestUnits.SelectedIndex.ToString + vbTab & ";" & "Units Index")
            Else
                SW.WriteLine((cbToolTestUnits.SelectedIndex + NO_OF_TORQUE_SENSOR_UNITS).ToString + vbTab & ";" & "Units Index")
            End If

            SW.WriteLine(cbFilter.SelectedIndex.ToString + vbTab & ";" & "Filter Index")
            ' The tolerance values are written as the control's text. The reader only changes
            ' "." to "," for decimal-comma cultures before parsing.
            SW.WriteLine(EditDoubleLowTolerance.Value.AsString + vbTab & ";" & "Low Tolerance")
            SW.WriteLine(EditDoubleHighTolerance.Value.AsString + vbTab & ";" & "High Tolerance")
            SW.WriteLine(cbAutoClearMode.SelectedIndex.ToString + vbTab & ";" & "Auto-clear Mode Index")
            SW.WriteLine(cbAutoClearTime.SelectedIndex.ToString + vbTab & ";" & "Auto-clear Time Index")
            SW.WriteLine(cbDirection.SelectedIndex.ToString + vbTab & ";" & "Direction Index")
            SW.WriteLine(cbSensitivity.SelectedIndex.ToString + vbTab & ";" & "Sensitivity Index")
            SW.WriteLine(NumericUpDownMinFirstPeak.Value.ToString + vbTab & ";" & "Min First Peak Index")
            SW.WriteLine(EditDoubleTA_AngleThreshold.Value.AsString + vbTab & ";" & "T+A Mode Angle Threshold")
            SW.WriteLine(EditDoubleTA_TorqueThreshold.Value.AsString + vbTab & ";" & "T+A Mode Torque Threshold")
            SW.WriteLine(cbAllowAngleRatchet.SelectedIndex.ToString + vbTab & ";" & "Allow Angle Ratchet Index")
            SW.WriteLine(EditDoubleAngleSetupAngleThreshold.Value.AsString + vbTab & ";" & "Angle Setup Angle Threshold")
            SW.WriteLine(cbAnglePolarity.SelectedIndex.ToString + vbTab & ";" & "Angle Polarity Index")
            SW.WriteLine(cbAngleEncoder.SelectedIndex.ToString + vbTab & ";" & "Angle Encoder Index")
            ' The comment text may span several lines. ReadToolTestFile collects lines until the
            ' marker written next, so the marker must stay directly after the comments.
            SW.WriteLine(rtbToolTestComments.Text)
            SW.WriteLine("<End of Tool Test comments>")
            SW.WriteLine(EditDoubleBoltAuditInitialThreshold.Value.AsString + vbTab & ";" & "Bolt Audit Mode Initial Torque Threshold")
            SW.WriteLine(EditDoubleBoltAuditFinalThreshold.Value.AsString + vbTab & ";" & "Bolt Audit Mode Final Torque Threshold")
            SW.WriteLine(EditDoubleSpindleAuditInitialTorqueThreshold.Value.AsString + vbTab & ";" & "Spindle Audit Mode Initial Torque Threshold")
            SW.WriteLine(EditDoubleSpindleAuditLowAngleThreshold.Value.AsString + vbTab & ";" & "Spindle Audit Mode Low Angle Threshold")
            SW.WriteLine(EditDoubleSpindleAuditHighAngleThreshold.Value.AsString + vbTab & ";" & "Spindle Audit Mode High Angle Threshold")
            ' Written last because the reader accepts a file that ends before this line and then
            ' uses 0.
            SW.WriteLine(EditIntegerToolTestsNoOfDatapoints.Value.AsString + vbTab & ";" & "Required No. Of Datapoints")
            SW.Flush()
            SW.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Write Tool Test")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the folder part of strFilename, up to and including its last backslash, by joining
    ''' every piece of the split except the last. For example, C:\Tests\a.tst gives C:\Tests\, and a
    ''' name with no backslash gives an empty string. The trailing backslash is kept, so comparisons
    ''' with m_strToolTestsDirectory assume that value is stored in the same form.
    ''' </summary>
    Public Function GetPath(ByRef strFilename As String) As String
        Dim strResult As String = String.Empty
        Dim strSplit() As String
        Dim i As Integer

        strSplit = Split(strFilename, "\")
        For i = 0 To (strSplit.Length - 2)
            strResult += strSplit(i) + "\"
        Next
        Return strResult
    End Function
#End Region


    ''' <summary>
    ''' Lets the user pick one .tst file, loads it into the form, and records its folder as the tool
    ''' tests directory. It saves the configuration through WriteCfg when that folder changed.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim OFD As OpenFileDialog

        Try
            OFD = New OpenFileDialog
            OFD.InitialDirectory = m_strToolTestsDirectory
            OFD.DefaultExt = "tst"
            OFD.Filter = "Tool Test Files (*.tst)|*.tst"
            OFD.Multiselect = False
            OFD.Title = "Select Tool Test To Open"

            If OFD.ShowDialog = DialogResult.OK Then
                '  A file was selected, so check it exists
                If Not File.Exists(OFD.FileName) Then
                    '  Doesn't exist, so exit
                    MsgBox(ResMgr.GetString("ErrorOpeningToolTestFile", System.Globalization.CultureInfo.CurrentCulture) + OFD.FileName, MsgBoxStyle.Exclamation, ResMgr.GetString("FileOpenError", System.Globalization.CultureInfo.CurrentCulture))
                    ' Stopping here gives a missing file a localized message, where
                    ' ReadToolTestFile alone would return False without one.
                    Exit Sub
                End If
                '  Read in the new file parameters from disk
                ReadToolTestFile(OFD.FileName)
                '  Have to do an additional check
                '  here to confirm the tool test directory in
                '  the CFG file is the same as this file's directory.
                If m_strToolTestsDirectory <> GetPath(OFD.FileName) Then
                    ' This runs after ReadToolTestFile whatever Boolean it returned.
                    m_strToolTestsDirectory = GetPath(OFD.FileName)
                    ' WriteCfg runs only when the folder differs, so reopening from the same
                    ' folder does not rewrite the configuration.
                    WriteCfg(CFG_FILENAME)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "File Open Error")
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to save until the test name, sensor model and serial number are all filled in. It
    ''' checks them in that order and shows a message for the first empty one. The chosen folder is
    ''' kept in m_strToolTestsDirectory for the next dialog, but unlike btnOpen_Click it is not
    ''' passed to WriteCfg here.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim SFD As SaveFileDialog

        Try
            If EditStringToolTestName.Value.AsString = String.Empty Then
                MsgBox(ResMgr.GetString("EnterTestName", System.Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("FileSaveError", System.Globalization.CultureInfo.CurrentCulture))
                Exit Sub
            End If

            If EditStringToolTestsSensorModel.Value.AsString = String.Empty Then
                MsgBox(ResMgr.GetString("EnterASensorModelFirst", System.Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("FileSaveError", System.Globalization.CultureInfo.CurrentCulture))
                Exit Sub
            End If

            If EditStringToolTestsToolSerialNo.Value.AsString = String.Empty Then
                MsgBox(ResMgr.GetString("EnterToolSerialNumber", System.Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, ResMgr.GetString("FileSaveError", System.Globalization.CultureInfo.CurrentCulture))
                Exit Sub
            End If

            SFD = New SaveFileDialog
            SFD.InitialDirectory = m_strToolTestsDirectory
            SFD.DefaultExt = "tst"
            SFD.Filter = "Tool Test Files (*.tst)|*.tst"

            If SFD.ShowDialog = DialogResult.OK Then
                WriteToolTestFile(SFD.FileName)
                m_strToolTestsDirectory = GetPath(SFD.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "File Save Error")
        End Try
    End Sub
End Class
