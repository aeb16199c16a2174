<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormToolTestComments
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblTestName As System.Windows.Forms.Label
    Friend WithEvents DisplayStringTestName As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents lblTimeStamp As System.Windows.Forms.Label
    Friend WithEvents DisplayStringTimeStamp As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents lblNoOfDatapoints As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerNoOfDatapoints As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents rtbComments As System.Windows.Forms.RichTextBox
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblSensorSerialNo As System.Windows.Forms.Label
    Friend WithEvents DisplayStringSensorSerialNo As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents lblToolSerialNo As System.Windows.Forms.Label
    Friend WithEvents DisplayStringToolSerialNo As Iocomp.Instrumentation.Standard.DisplayString

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTestName = New System.Windows.Forms.Label
        Me.DisplayStringTestName = New Iocomp.Instrumentation.Standard.DisplayString
        Me.lblTimeStamp = New System.Windows.Forms.Label
        Me.DisplayStringTimeStamp = New Iocomp.Instrumentation.Standard.DisplayString
        Me.lblNoOfDatapoints = New System.Windows.Forms.Label
        Me.DisplayIntegerNoOfDatapoints = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.rtbComments = New System.Windows.Forms.RichTextBox
        Me.lblComments = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblSensorSerialNo = New System.Windows.Forms.Label
        Me.DisplayStringSensorSerialNo = New Iocomp.Instrumentation.Standard.DisplayString
        Me.lblToolSerialNo = New System.Windows.Forms.Label
        Me.DisplayStringToolSerialNo = New Iocomp.Instrumentation.Standard.DisplayString
        Me.SuspendLayout()
        '
        'lblTestName
        '
        Me.lblTestName.AutoSize = True
        Me.lblTestName.Location = New System.Drawing.Point(58, 24)
        Me.lblTestName.Name = "lblTestName"
        Me.lblTestName.Size = New System.Drawing.Size(62, 13)
        Me.lblTestName.TabIndex = 2
        Me.lblTestName.Text = "Test Name:"
        '
        'DisplayStringTestName
        '
        Me.DisplayStringTestName.LoadingBegin()
        Me.DisplayStringTestName.Location = New System.Drawing.Point(128, 24)
        Me.DisplayStringTestName.Name = "DisplayStringTestName"
        Me.DisplayStringTestName.Size = New System.Drawing.Size(120, 22)
        Me.DisplayStringTestName.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayStringTestName.UpdateFrameRate = 50
        Me.DisplayStringTestName.Value.AsString = ""
        Me.DisplayStringTestName.LoadingEnd()
        '
        'lblTimeStamp
        '
        Me.lblTimeStamp.AutoSize = True
        Me.lblTimeStamp.Location = New System.Drawing.Point(53, 56)
        Me.lblTimeStamp.Name = "lblTimeStamp"
        Me.lblTimeStamp.Size = New System.Drawing.Size(66, 13)
        Me.lblTimeStamp.TabIndex = 3
        Me.lblTimeStamp.Text = "Time Stamp:"
        '
        'DisplayStringTimeStamp
        '
        Me.DisplayStringTimeStamp.LoadingBegin()
        Me.DisplayStringTimeStamp.Location = New System.Drawing.Point(128, 56)
        Me.DisplayStringTimeStamp.Name = "DisplayStringTimeStamp"
        Me.DisplayStringTimeStamp.Size = New System.Drawing.Size(120, 22)
        Me.DisplayStringTimeStamp.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayStringTimeStamp.UpdateFrameRate = 50
        Me.DisplayStringTimeStamp.Value.AsString = ""
        Me.DisplayStringTimeStamp.LoadingEnd()
        '
        'lblNoOfDatapoints
        '
        Me.lblNoOfDatapoints.AutoSize = True
        Me.lblNoOfDatapoints.Location = New System.Drawing.Point(24, 120)
        Me.lblNoOfDatapoints.Name = "lblNoOfDatapoints"
        Me.lblNoOfDatapoints.Size = New System.Drawing.Size(95, 13)
        Me.lblNoOfDatapoints.TabIndex = 4
        Me.lblNoOfDatapoints.Text = "No. Of Datapoints:"
        '
        'DisplayIntegerNoOfDatapoints
        '
        Me.DisplayIntegerNoOfDatapoints.LoadingBegin()
        Me.DisplayIntegerNoOfDatapoints.Location = New System.Drawing.Point(128, 120)
        Me.DisplayIntegerNoOfDatapoints.Name = "DisplayIntegerNoOfDatapoints"
        Me.DisplayIntegerNoOfDatapoints.Size = New System.Drawing.Size(120, 22)
        Me.DisplayIntegerNoOfDatapoints.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayIntegerNoOfDatapoints.UpdateFrameRate = 50
        Me.DisplayIntegerNoOfDatapoints.LoadingEnd()
        '
        'rtbComments
        '
        Me.rtbComments.Location = New System.Drawing.Point(128, 152)
        Me.rtbComments.Name = "rtbComments"
        Me.rtbComments.Size = New System.Drawing.Size(320, 200)
        Me.rtbComments.TabIndex = 1
        Me.rtbComments.Text = ""
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.Location = New System.Drawing.Point(59, 160)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(59, 13)
        Me.lblComments.TabIndex = 5
        Me.lblComments.Text = "Comments:"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnExit.Location = New System.Drawing.Point(203, 384)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "E&xit"
        '
        'lblSensorSerialNo
        '
        Me.lblSensorSerialNo.AutoSize = True
        Me.lblSensorSerialNo.Location = New System.Drawing.Point(28, 88)
        Me.lblSensorSerialNo.Name = "lblSensorSerialNo"
        Me.lblSensorSerialNo.Size = New System.Drawing.Size(89, 13)
        Me.lblSensorSerialNo.TabIndex = 9
        Me.lblSensorSerialNo.Text = "Sensor Serial No:"
        '
        'DisplayStringSensorSerialNo
        '
        Me.DisplayStringSensorSerialNo.LoadingBegin()
        Me.DisplayStringSensorSerialNo.Location = New System.Drawing.Point(128, 86)
        Me.DisplayStringSensorSerialNo.Name = "DisplayStringSensorSerialNo"
        Me.DisplayStringSensorSerialNo.Size = New System.Drawing.Size(120, 22)
        Me.DisplayStringSensorSerialNo.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayStringSensorSerialNo.UpdateFrameRate = 50
        Me.DisplayStringSensorSerialNo.Value.AsString = ""
        Me.DisplayStringSensorSerialNo.LoadingEnd()
        '
        'lblToolSerialNo
        '
        Me.lblToolSerialNo.AutoSize = True
        Me.lblToolSerialNo.Location = New System.Drawing.Point(254, 26)
        Me.lblToolSerialNo.Name = "lblToolSerialNo"
        Me.lblToolSerialNo.Size = New System.Drawing.Size(77, 13)
        Me.lblToolSerialNo.TabIndex = 13
        Me.lblToolSerialNo.Text = "Tool Serial No:"
        '
        'DisplayStringToolSerialNo
        '
        Me.DisplayStringToolSerialNo.LoadingBegin()
        Me.DisplayStringToolSerialNo.Location = New System.Drawing.Point(336, 24)
        Me.DisplayStringToolSerialNo.Name = "DisplayStringToolSerialNo"
        Me.DisplayStringToolSerialNo.Size = New System.Drawing.Size(120, 22)
        Me.DisplayStringToolSerialNo.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayStringToolSerialNo.UpdateFrameRate = 50
        Me.DisplayStringToolSerialNo.Value.AsString = ""
        Me.DisplayStringToolSerialNo.LoadingEnd()
        '
        'FormToolTestComments
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(480, 429)
        Me.ControlBox = False
        Me.Controls.Add(Me.DisplayStringToolSerialNo)
        Me.Controls.Add(Me.lblToolSerialNo)
        Me.Controls.Add(Me.DisplayStringSensorSerialNo)
        Me.Controls.Add(Me.lblSensorSerialNo)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblComments)
        Me.Controls.Add(Me.rtbComments)
        Me.Controls.Add(Me.DisplayIntegerNoOfDatapoints)
        Me.Controls.Add(Me.lblNoOfDatapoints)
        Me.Controls.Add(Me.DisplayStringTimeStamp)
        Me.Controls.Add(Me.lblTimeStamp)
        Me.Controls.Add(Me.DisplayStringTestName)
        Me.Controls.Add(Me.lblTestName)
        Me.Name = "FormToolTestComments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Results Comments"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
