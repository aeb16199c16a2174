''' <summary>
''' Writes the current tool test to a CSV report and returns whether the write succeeded. When the
''' comments checkbox is set, it first shows a dialog with the test details and reads the typed
''' comments from it. The file goes in a subfolder named after the operator ID, created if needed,
''' and holds labelled header lines followed by one row of initial torque, final torque and angle
''' for each data point. Any exception is shown in a message box and the function returns False.
''' </summary>
Module ToolTestResults
    Public Const TOOL_TEST_RESULTS_DIR As String = "\Tool Test Results\"

    Public Function StoreToolTestResults() As Boolean
        Dim intCount As Integer
        Dim strTestComments As String = String.Empty
        Dim strDirPath As String, strFileName As String
        Dim fileTestReport As System.IO.StreamWriter
        Dim frmTestComments As FormToolTestComments

        Try
            If FormMain.chkResultsComments.Checked Then
                frmTestComments = New FormToolTestComments
                frmTestComments.DisplayStringTestName.Value.AsString = m_strToolTestName
                frmTestComments.DisplayStringTimeStamp.Value.AsString = m_strToolTestTimeStamp
                frmTestComments.DisplayStringSensorSerialNo.Value.AsString = m_strToolTestSensorSerialNo
                frmTestComments.DisplayStringToolSerialNo.Value.AsString = m_strToolTestToolSerialNo
                frmTestComments.DisplayIntegerNoOfDatapoints.Value.AsInteger = m_intToolTestNoOfDataPoints
                frmTestComments.ShowDialog()
                strTestComments = frmTestComments.rtbComments.Text
                frmTestComments.Dispose()
            End If

            strDirPath = FormMain.m_strToolTestsResultsDirectory + "\" + FormMain.EditStringOperatorID.Value.AsString + "\"
            If Not (System.IO.Directory.Exists(strDirPath)) Then
                System.IO.Directory.CreateDirectory(strDirPath)
            End If

            ' Colons in the time stamp become hyphens because Windows file names cannot contain
            ' them, so "12:30:45" becomes "12-30-45".
            strFileName = strDirPath + m_strToolTestName + " " + Replace(m_strToolTestTimeStamp, ":", "-")
            strFileName += ".csv"
            ' File.CreateText replaces any existing report with the same name and time stamp.
            fileTestReport = System.IO.File.CreateText(strFileName)

            fileTestReport.WriteLine(FormMain.ResMgr.GetString("TestName", Globalization.CultureInfo.CurrentCulture) + m_strToolTestName)
            fileTestReport.WriteLine(FormMain.ResMgr.GetString("TimeStamp", Globalization.CultureInfo.CurrentCulture) + m_strToolTestTimeStamp)
            fileTestReport.WriteLine(FormMain.ResMgr.GetString("SensorSerialNo", Globalization.CultureInfo.CurrentCulture) + m_strToolTestSensorSerialNo)
            fileTestReport.WriteLine(FormMain.ResMgr.GetString("ToolSerialNo", Globalization.CultureInfo.CurrentCulture) + m_strToolTestToolSerialNo)
            fileTestReport.WriteLine(FormMain.ResMgr.GetString("StartingDatapoint", Globalization.CultureInfo.CurrentCulture) + m_intToolTestStartingDataPoint.ToString)
            fileTestReport.WriteLine(FormMain.ResMgr.GetString("NoOfDatapoints", Globalization.CultureInfo.CurrentCulture) + m_intToolTestNoOfDataPoints.ToString)

            fileTestReport.WriteLine(FormMain.ResMgr.GetString("Comments", Globalization.CultureInfo.CurrentCulture) + strTestComments)

            ' With zero data points, only the header lines are written.
            For intCount = 0 To m_intToolTestNoOfDataPoints - 1
                ' When the culture uses a comma as its decimal separator, fields are separated
                ' with semicolons so that a value such as 12,5 stays in one column, giving rows
                ' like 12,5;13,1;90.
                Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                    'These cultures use comma for a decimal
                    Case ","
                        fileTestReport.WriteLine(m_dblToolTestData(intCount).InitialTorque.ToString + ";" + m_dblToolTestData(intCount).FinalTorque.ToString + ";" + m_dblToolTestData(intCount).Angle.ToString)
                    Case Else
                        fileTestReport.WriteLine(m_dblToolTestData(intCount).InitialTorque.ToString + "," + m_dblToolTestData(intCount).FinalTorque.ToString + "," + m_dblToolTestData(intCount).Angle.ToString)
                End Select
            Next
            fileTestReport.Flush()
            fileTestReport.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Store Test Test Results")
            Return False
        End Try
    End Function


End Module
