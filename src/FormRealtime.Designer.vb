<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRealtime
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAngle = New System.Windows.Forms.Label
        Me.DisplayDoubleAngle = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblTorque = New System.Windows.Forms.Label
        Me.DisplayDoubleTorque = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblMode = New System.Windows.Forms.Label
        Me.DisplayStringMode = New Iocomp.Instrumentation.Standard.DisplayString
        Me.btnExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAngle
        '
        Me.lblAngle.Location = New System.Drawing.Point(12, 15)
        Me.lblAngle.Name = "lblAngle"
        Me.lblAngle.Size = New System.Drawing.Size(80, 20)
        Me.lblAngle.Text = "Angle:"
        '
        'DisplayDoubleAngle
        '
        Me.DisplayDoubleAngle.Location = New System.Drawing.Point(95, 12)
        Me.DisplayDoubleAngle.Name = "DisplayDoubleAngle"
        Me.DisplayDoubleAngle.Size = New System.Drawing.Size(150, 22)
        '
        'lblTorque
        '
        Me.lblTorque.Location = New System.Drawing.Point(12, 45)
        Me.lblTorque.Name = "lblTorque"
        Me.lblTorque.Size = New System.Drawing.Size(80, 20)
        Me.lblTorque.Text = "Torque:"
        '
        'DisplayDoubleTorque
        '
        Me.DisplayDoubleTorque.Location = New System.Drawing.Point(95, 42)
        Me.DisplayDoubleTorque.Name = "DisplayDoubleTorque"
        Me.DisplayDoubleTorque.Size = New System.Drawing.Size(150, 22)
        '
        'lblMode
        '
        Me.lblMode.Location = New System.Drawing.Point(12, 75)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(80, 20)
        Me.lblMode.Text = "Mode:"
        '
        'DisplayStringMode
        '
        Me.DisplayStringMode.Location = New System.Drawing.Point(95, 72)
        Me.DisplayStringMode.Name = "DisplayStringMode"
        Me.DisplayStringMode.Size = New System.Drawing.Size(150, 22)
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(165, 108)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 25)
        Me.btnExit.Text = "E&xit"
        '
        'FormRealtime
        '
        Me.ClientSize = New System.Drawing.Size(260, 145)
        Me.Controls.Add(Me.lblAngle)
        Me.Controls.Add(Me.DisplayDoubleAngle)
        Me.Controls.Add(Me.lblTorque)
        Me.Controls.Add(Me.DisplayDoubleTorque)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.DisplayStringMode)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRealtime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Realtime"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAngle As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleAngle As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblTorque As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleTorque As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents DisplayStringMode As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
