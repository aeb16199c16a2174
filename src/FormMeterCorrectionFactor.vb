' Dialog whose OK button sends the entered meter correction factor through USB_Comm and then
' closes.
Option Explicit On
Option Strict On

Imports Iocomp

Public Class FormMeterCorrectionFactor

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        USB_Comm.SendMeterCorrectionFactor(EditDoubleMeterCorrectionFactor.Value.AsDouble)
        Me.Close()
    End Sub
End Class
