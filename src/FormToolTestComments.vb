' When the form loads, it replaces the captions of its labels, title bar and exit button with
' strings looked up by key in FormMain.ResMgr for the current culture. If any lookup throws, the
' error text is shown in a warning box.
Partial Public Class FormToolTestComments

    Private Sub FormToolTestComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The captions are set one by one, so an exception stops the sequence and every
            ' caption after the failing key keeps its designer text.
            lblTestName.Text = FormMain.ResMgr.GetString("TestName", System.Globalization.CultureInfo.CurrentCulture)
            lblTimeStamp.Text = FormMain.ResMgr.GetString("TimeStamp", System.Globalization.CultureInfo.CurrentCulture)
            lblSensorSerialNo.Text = FormMain.ResMgr.GetString("SensorSerialNo", System.Globalization.CultureInfo.CurrentCulture)
            lblNoOfDatapoints.Text = FormMain.ResMgr.GetString("NoOfDatapoints", System.Globalization.CultureInfo.CurrentCulture)
            lblToolSerialNo.Text = FormMain.ResMgr.GetString("ToolSerialNo", System.Globalization.CultureInfo.CurrentCulture)
            lblComments.Text = FormMain.ResMgr.GetString("Comments", System.Globalization.CultureInfo.CurrentCulture)

            Me.Text = FormMain.ResMgr.GetString("EnterResultsComments", System.Globalization.CultureInfo.CurrentCulture)

            btnExit.Text = FormMain.ResMgr.GetString("Exit1", System.Globalization.CultureInfo.CurrentCulture)

        Catch ex As Exception
            ' The error is caught here, so loading goes on with whatever captions were already
            ' set.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Form Tooltest Comments Load")
            Exit Sub
        End Try
    End Sub

End Class
