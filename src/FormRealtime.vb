''' <summary>
''' Shows the angle, torque and mode of the meter's real-time replies. CheckMeterComm asks for them
''' while FormMain.m_frmRealtime holds this form, and each reply replaces the last.
''' </summary>
Public Class FormRealtime

    Public Sub DisplayRealtimeData(ByVal dblAngle As Double, ByVal dblTorque As Double, ByVal strMode As String)
        DisplayDoubleAngle.Value.AsDouble = dblAngle
        DisplayDoubleTorque.Value.AsDouble = dblTorque
        DisplayStringMode.Value.AsString = strMode
    End Sub

    Private Sub FormRealtime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTorque.Text = FormMain.ResMgr.GetString("Torque", Globalization.CultureInfo.CurrentCulture)
        btnExit.Text = FormMain.ResMgr.GetString("Exit1", Globalization.CultureInfo.CurrentCulture)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
