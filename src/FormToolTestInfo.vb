''' <summary>
''' Shows the tool tests held in a meter as grid rows, and lets the user tick rows, print the list
''' and delete the ticked tests from the meter. Column 0 holds the tick box and columns 1 to 3 hold
''' test name, sensor model and tool serial number. DisplayToolTestInfo writes rows in that layout
''' and DeleteNextToolTest reads it back. The delete button hands off to StartDeletingToolTests,
''' while DeleteNextToolTest handles one ticked row per call. A timer checks meter communication
''' while the form is open.
''' </summary>
Public Class FormToolTestInfo

    Public Sub DisplayToolTestInfo(ByRef strToolTestName As String, ByRef strToolTestSensorModel As String, ByRef strToolTestToolSerialNo As String)

        Dim i As Integer
        Dim iRow As Integer

        ' The new row goes at index RowCount, after the last row: with 3 rows it is added at index
        ' 3.
        iRow = FpSpread1.ActiveSheet.RowCount
        FpSpread1.ActiveSheet.AddRows(iRow, 1)
        FpSpread1.ActiveSheet.Cells(iRow, 1).Value = strToolTestName
        FpSpread1.ActiveSheet.Cells(iRow, 2).Value = strToolTestSensorModel
        FpSpread1.ActiveSheet.Cells(iRow, 3).Value = strToolTestToolSerialNo
        ' Every column is refitted after each added row, so longer new text is not clipped.
        For i = 0 To FpSpread1.ActiveSheet.ColumnCount - 1
            FpSpread1.ActiveSheet.SetColumnWidth(i, CInt(FpSpread1.ActiveSheet.GetPreferredColumnWidth(i)) + 5)
        Next

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPrintList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintList.Click

        Dim MyInfo As New FarPoint.Win.Spread.PrintInfo

        MyInfo.UseSmartPrint = True
        MyInfo.Orientation = FarPoint.Win.Spread.PrintOrientation.Portrait

        MyInfo.ShowPrintDialog = True
        MyInfo.ShowGrid = False
        ' Length serves as the condition, so an empty serial number gives the header without a
        ' number.
        If MeterCalibrationData.MeterSerialNo.Length Then
            MyInfo.Header = "/cTool Tests In Meter Serial No. " & MeterCalibrationData.MeterSerialNo
        Else
            MyInfo.Header = "/cTool Tests In Meter"
        End If
        MyInfo.Footer = "/l Page /p of /pc /rPrinted: /ds /ts"

        FpSpread1.Sheets(0).PrintInfo = MyInfo
        FpSpread1.PrintSheet(0)

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click

        Dim i As Integer

        For i = 0 To FpSpread1.ActiveSheet.RowCount - 1
            FpSpread1.ActiveSheet.Cells(i, 0).Value = True
        Next

    End Sub

    Private Sub btnDeleteTests_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteTests.Click

        ' The buttons are disabled and the wait cursor set before deleting, and DoEvents repaints
        ' them first.
        btnDeleteTests.Enabled = False
        btnSelectAll.Enabled = False
        btnPrintList.Enabled = False
        btnExit.Enabled = False

        Cursor = Cursors.WaitCursor
        Application.DoEvents()

        StartDeletingToolTests()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is stopped during the check so a slow CheckMeterComm is not re-entered by the
        ' next tick.
        Timer1.Enabled = False
        CheckMeterComm()
        Timer1.Enabled = True

    End Sub

    Private Sub FormToolTestInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetMeterCalibration()

    End Sub

    Public Function DeleteNextToolTest() As Boolean

        Dim i As Integer
        Dim strTestName As String
        Dim strSensorModel As String
        Dim strToolSerialNo As String

        For i = 0 To FpSpread1.ActiveSheet.RowCount - 1
            ' Only the first ticked row from the top is handled per call, and returning right
            ' after RemoveRows keeps the shifted indexes from affecting this loop.
            If FpSpread1.ActiveSheet.Cells(i, 0).Value Then       'find row to delete
                strTestName = FpSpread1.ActiveSheet.Cells(i, 1).Value
                strSensorModel = FpSpread1.ActiveSheet.Cells(i, 2).Value
                strToolSerialNo = FpSpread1.ActiveSheet.Cells(i, 3).Value
                If USB_Comm.DeleteToolTest(strTestName, strSensorModel, strToolSerialNo) = False Then
                    MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", System.Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DownloadResults", System.Globalization.CultureInfo.CurrentCulture))
                    Return False
                End If
                FpSpread1.ActiveSheet.RemoveRows(i, 1)
                Return True
            End If
        Next

        ' False comes both from a meter failure and from having no ticked row left, so the result
        ' alone cannot tell them apart.
        Return False

    End Function

End Class
