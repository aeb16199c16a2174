Partial Class FormCalData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.DisplayIntegerVersion = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblTimeStamp = New System.Windows.Forms.Label
        Me.DisplayStringTimeStamp = New Iocomp.Instrumentation.Standard.DisplayString
        Me.lblModel = New System.Windows.Forms.Label
        Me.DisplayStringModel = New Iocomp.Instrumentation.Standard.DisplayString
        Me.DisplayStringSerialNo = New Iocomp.Instrumentation.Standard.DisplayString
        Me.lblSerialNo = New System.Windows.Forms.Label
        Me.DisplayIntegerSensorType = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblTorqueSensorType = New System.Windows.Forms.Label
        Me.DisplayIntegerAngleTransducer = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblAngleTransducer = New System.Windows.Forms.Label
        Me.lblRange = New System.Windows.Forms.Label
        Me.DisplayDoubleRange = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.DisplayIntegerUnits = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblUnits = New System.Windows.Forms.Label
        Me.DisplayDoublePosSlope1 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblPosSlope1 = New System.Windows.Forms.Label
        Me.DisplayDoublePosOffset1 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblPosOffset1 = New System.Windows.Forms.Label
        Me.DisplayDoublePosOffset2 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblPosOffset2 = New System.Windows.Forms.Label
        Me.DisplayDoublePosSlope2 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblPosSlope2 = New System.Windows.Forms.Label
        Me.DisplayIntegerPosBreakpoint = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblPosBreakpoint = New System.Windows.Forms.Label
        Me.DisplayIntegerNegBreakpoint = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblNegBreakpoint = New System.Windows.Forms.Label
        Me.DisplayDoubleNegOffset2 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblNegOffset2 = New System.Windows.Forms.Label
        Me.DisplayDoubleNegSlope2 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblNegSlope2 = New System.Windows.Forms.Label
        Me.DisplayDoubleNegOffset1 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.DisplayDoubleNegSlope1 = New Iocomp.Instrumentation.Standard.DisplayDouble
        Me.lblNegSlope1 = New System.Windows.Forms.Label
        Me.DisplayIntegerPosDeadband = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblPosDeadband = New System.Windows.Forms.Label
        Me.DisplayIntegerNegDeadband = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblNegDeadband = New System.Windows.Forms.Label
        Me.lblNegOffset1 = New System.Windows.Forms.Label
        Me.btnUpdateCalDate = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DisplayIntegerZeroPoint = New Iocomp.Instrumentation.Standard.DisplayInteger
        Me.lblZeroPoint = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(344, 504)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "E&xit"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(40, 34)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(45, 13)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version:"
        '
        'DisplayIntegerVersion
        '
        Me.DisplayIntegerVersion.LoadingBegin()
        Me.DisplayIntegerVersion.Location = New System.Drawing.Point(96, 32)
        Me.DisplayIntegerVersion.Name = "DisplayIntegerVersion"
        Me.DisplayIntegerVersion.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerVersion.UpdateFrameRate = 50.0!
        Me.DisplayIntegerVersion.LoadingEnd()
        '
        'lblTimeStamp
        '
        Me.lblTimeStamp.AutoSize = True
        Me.lblTimeStamp.Location = New System.Drawing.Point(24, 68)
        Me.lblTimeStamp.Name = "lblTimeStamp"
        Me.lblTimeStamp.Size = New System.Drawing.Size(63, 13)
        Me.lblTimeStamp.TabIndex = 3
        Me.lblTimeStamp.Text = "TimeStamp:"
        '
        'DisplayStringTimeStamp
        '
        Me.DisplayStringTimeStamp.LoadingBegin()
        Me.DisplayStringTimeStamp.Location = New System.Drawing.Point(96, 66)
        Me.DisplayStringTimeStamp.Name = "DisplayStringTimeStamp"
        Me.DisplayStringTimeStamp.Size = New System.Drawing.Size(160, 20)
        Me.DisplayStringTimeStamp.UpdateFrameRate = 50.0!
        Me.DisplayStringTimeStamp.Value.AsString = ""
        Me.DisplayStringTimeStamp.LoadingEnd()
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(48, 102)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(39, 13)
        Me.lblModel.TabIndex = 5
        Me.lblModel.Text = "Model:"
        '
        'DisplayStringModel
        '
        Me.DisplayStringModel.LoadingBegin()
        Me.DisplayStringModel.Location = New System.Drawing.Point(96, 100)
        Me.DisplayStringModel.Name = "DisplayStringModel"
        Me.DisplayStringModel.Size = New System.Drawing.Size(100, 20)
        Me.DisplayStringModel.UpdateFrameRate = 50.0!
        Me.DisplayStringModel.Value.AsString = ""
        Me.DisplayStringModel.LoadingEnd()
        '
        'DisplayStringSerialNo
        '
        Me.DisplayStringSerialNo.LoadingBegin()
        Me.DisplayStringSerialNo.Location = New System.Drawing.Point(96, 134)
        Me.DisplayStringSerialNo.Name = "DisplayStringSerialNo"
        Me.DisplayStringSerialNo.Size = New System.Drawing.Size(100, 20)
        Me.DisplayStringSerialNo.UpdateFrameRate = 50.0!
        Me.DisplayStringSerialNo.Value.AsString = ""
        Me.DisplayStringSerialNo.LoadingEnd()
        '
        'lblSerialNo
        '
        Me.lblSerialNo.AutoSize = True
        Me.lblSerialNo.Location = New System.Drawing.Point(32, 136)
        Me.lblSerialNo.Name = "lblSerialNo"
        Me.lblSerialNo.Size = New System.Drawing.Size(53, 13)
        Me.lblSerialNo.TabIndex = 8
        Me.lblSerialNo.Text = "Serial No:"
        '
        'DisplayIntegerSensorType
        '
        Me.DisplayIntegerSensorType.LoadingBegin()
        Me.DisplayIntegerSensorType.Location = New System.Drawing.Point(96, 168)
        Me.DisplayIntegerSensorType.Name = "DisplayIntegerSensorType"
        Me.DisplayIntegerSensorType.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerSensorType.UpdateFrameRate = 50.0!
        Me.DisplayIntegerSensorType.LoadingEnd()
        '
        'lblTorqueSensorType
        '
        Me.lblTorqueSensorType.Location = New System.Drawing.Point(15, 161)
        Me.lblTorqueSensorType.Name = "lblTorqueSensorType"
        Me.lblTorqueSensorType.Size = New System.Drawing.Size(71, 32)
        Me.lblTorqueSensorType.TabIndex = 11
        Me.lblTorqueSensorType.Text = "Torque Sensor Type:"
        '
        'DisplayIntegerAngleTransducer
        '
        Me.DisplayIntegerAngleTransducer.LoadingBegin()
        Me.DisplayIntegerAngleTransducer.Location = New System.Drawing.Point(96, 202)
        Me.DisplayIntegerAngleTransducer.Name = "DisplayIntegerAngleTransducer"
        Me.DisplayIntegerAngleTransducer.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerAngleTransducer.UpdateFrameRate = 50.0!
        Me.DisplayIntegerAngleTransducer.LoadingEnd()
        '
        'lblAngleTransducer
        '
        Me.lblAngleTransducer.Location = New System.Drawing.Point(24, 202)
        Me.lblAngleTransducer.Name = "lblAngleTransducer"
        Me.lblAngleTransducer.Size = New System.Drawing.Size(64, 32)
        Me.lblAngleTransducer.TabIndex = 14
        Me.lblAngleTransducer.Text = "Angle Transducer:"
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.Location = New System.Drawing.Point(1, 238)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(84, 13)
        Me.lblRange.TabIndex = 16
        Me.lblRange.Text = "Full Scale (N-m):"
        '
        'DisplayDoubleRange
        '
        Me.DisplayDoubleRange.LoadingBegin()
        Me.DisplayDoubleRange.Location = New System.Drawing.Point(96, 236)
        Me.DisplayDoubleRange.Name = "DisplayDoubleRange"
        Me.DisplayDoubleRange.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoubleRange.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleRange.UpdateFrameRate = 50.0!
        Me.DisplayDoubleRange.LoadingEnd()
        '
        'DisplayIntegerUnits
        '
        Me.DisplayIntegerUnits.LoadingBegin()
        Me.DisplayIntegerUnits.Location = New System.Drawing.Point(96, 270)
        Me.DisplayIntegerUnits.Name = "DisplayIntegerUnits"
        Me.DisplayIntegerUnits.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerUnits.UpdateFrameRate = 50.0!
        Me.DisplayIntegerUnits.LoadingEnd()
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(56, 272)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(34, 13)
        Me.lblUnits.TabIndex = 19
        Me.lblUnits.Text = "Units:"
        '
        'DisplayDoublePosSlope1
        '
        Me.DisplayDoublePosSlope1.LoadingBegin()
        Me.DisplayDoublePosSlope1.Location = New System.Drawing.Point(344, 32)
        Me.DisplayDoublePosSlope1.Name = "DisplayDoublePosSlope1"
        Me.DisplayDoublePosSlope1.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoublePosSlope1.TextFormatting.Precision = 6
        Me.DisplayDoublePosSlope1.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoublePosSlope1.UpdateFrameRate = 50.0!
        Me.DisplayDoublePosSlope1.LoadingEnd()
        '
        'lblPosSlope1
        '
        Me.lblPosSlope1.AutoSize = True
        Me.lblPosSlope1.Location = New System.Drawing.Point(264, 34)
        Me.lblPosSlope1.Name = "lblPosSlope1"
        Me.lblPosSlope1.Size = New System.Drawing.Size(70, 13)
        Me.lblPosSlope1.TabIndex = 22
        Me.lblPosSlope1.Text = "Pos. Slope 1:"
        '
        'DisplayDoublePosOffset1
        '
        Me.DisplayDoublePosOffset1.LoadingBegin()
        Me.DisplayDoublePosOffset1.Location = New System.Drawing.Point(344, 66)
        Me.DisplayDoublePosOffset1.Name = "DisplayDoublePosOffset1"
        Me.DisplayDoublePosOffset1.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoublePosOffset1.TextFormatting.Precision = 6
        Me.DisplayDoublePosOffset1.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoublePosOffset1.UpdateFrameRate = 50.0!
        Me.DisplayDoublePosOffset1.LoadingEnd()
        '
        'lblPosOffset1
        '
        Me.lblPosOffset1.AutoSize = True
        Me.lblPosOffset1.Location = New System.Drawing.Point(264, 68)
        Me.lblPosOffset1.Name = "lblPosOffset1"
        Me.lblPosOffset1.Size = New System.Drawing.Size(71, 13)
        Me.lblPosOffset1.TabIndex = 25
        Me.lblPosOffset1.Text = "Pos. Offset 1:"
        '
        'DisplayDoublePosOffset2
        '
        Me.DisplayDoublePosOffset2.LoadingBegin()
        Me.DisplayDoublePosOffset2.Location = New System.Drawing.Point(344, 134)
        Me.DisplayDoublePosOffset2.Name = "DisplayDoublePosOffset2"
        Me.DisplayDoublePosOffset2.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoublePosOffset2.TextFormatting.Precision = 6
        Me.DisplayDoublePosOffset2.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoublePosOffset2.UpdateFrameRate = 50.0!
        Me.DisplayDoublePosOffset2.LoadingEnd()
        '
        'lblPosOffset2
        '
        Me.lblPosOffset2.AutoSize = True
        Me.lblPosOffset2.Location = New System.Drawing.Point(264, 136)
        Me.lblPosOffset2.Name = "lblPosOffset2"
        Me.lblPosOffset2.Size = New System.Drawing.Size(71, 13)
        Me.lblPosOffset2.TabIndex = 30
        Me.lblPosOffset2.Text = "Pos. Offset 2:"
        '
        'DisplayDoublePosSlope2
        '
        Me.DisplayDoublePosSlope2.LoadingBegin()
        Me.DisplayDoublePosSlope2.Location = New System.Drawing.Point(344, 100)
        Me.DisplayDoublePosSlope2.Name = "DisplayDoublePosSlope2"
        Me.DisplayDoublePosSlope2.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoublePosSlope2.TextFormatting.Precision = 6
        Me.DisplayDoublePosSlope2.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoublePosSlope2.UpdateFrameRate = 50.0!
        Me.DisplayDoublePosSlope2.LoadingEnd()
        '
        'lblPosSlope2
        '
        Me.lblPosSlope2.AutoSize = True
        Me.lblPosSlope2.Location = New System.Drawing.Point(264, 102)
        Me.lblPosSlope2.Name = "lblPosSlope2"
        Me.lblPosSlope2.Size = New System.Drawing.Size(70, 13)
        Me.lblPosSlope2.TabIndex = 29
        Me.lblPosSlope2.Text = "Pos. Slope 2:"
        '
        'DisplayIntegerPosBreakpoint
        '
        Me.DisplayIntegerPosBreakpoint.LoadingBegin()
        Me.DisplayIntegerPosBreakpoint.Location = New System.Drawing.Point(344, 168)
        Me.DisplayIntegerPosBreakpoint.Name = "DisplayIntegerPosBreakpoint"
        Me.DisplayIntegerPosBreakpoint.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerPosBreakpoint.UpdateFrameRate = 50.0!
        Me.DisplayIntegerPosBreakpoint.LoadingEnd()
        '
        'lblPosBreakpoint
        '
        Me.lblPosBreakpoint.AutoSize = True
        Me.lblPosBreakpoint.Location = New System.Drawing.Point(248, 170)
        Me.lblPosBreakpoint.Name = "lblPosBreakpoint"
        Me.lblPosBreakpoint.Size = New System.Drawing.Size(85, 13)
        Me.lblPosBreakpoint.TabIndex = 34
        Me.lblPosBreakpoint.Text = "Pos. Breakpoint:"
        '
        'DisplayIntegerNegBreakpoint
        '
        Me.DisplayIntegerNegBreakpoint.LoadingBegin()
        Me.DisplayIntegerNegBreakpoint.Location = New System.Drawing.Point(344, 338)
        Me.DisplayIntegerNegBreakpoint.Name = "DisplayIntegerNegBreakpoint"
        Me.DisplayIntegerNegBreakpoint.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerNegBreakpoint.UpdateFrameRate = 50.0!
        Me.DisplayIntegerNegBreakpoint.LoadingEnd()
        '
        'lblNegBreakpoint
        '
        Me.lblNegBreakpoint.AutoSize = True
        Me.lblNegBreakpoint.Location = New System.Drawing.Point(248, 340)
        Me.lblNegBreakpoint.Name = "lblNegBreakpoint"
        Me.lblNegBreakpoint.Size = New System.Drawing.Size(87, 13)
        Me.lblNegBreakpoint.TabIndex = 45
        Me.lblNegBreakpoint.Text = "Neg. Breakpoint:"
        '
        'DisplayDoubleNegOffset2
        '
        Me.DisplayDoubleNegOffset2.LoadingBegin()
        Me.DisplayDoubleNegOffset2.Location = New System.Drawing.Point(344, 304)
        Me.DisplayDoubleNegOffset2.Name = "DisplayDoubleNegOffset2"
        Me.DisplayDoubleNegOffset2.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoubleNegOffset2.TextFormatting.Precision = 6
        Me.DisplayDoubleNegOffset2.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleNegOffset2.UpdateFrameRate = 50.0!
        Me.DisplayDoubleNegOffset2.LoadingEnd()
        '
        'lblNegOffset2
        '
        Me.lblNegOffset2.AutoSize = True
        Me.lblNegOffset2.Location = New System.Drawing.Point(264, 306)
        Me.lblNegOffset2.Name = "lblNegOffset2"
        Me.lblNegOffset2.Size = New System.Drawing.Size(73, 13)
        Me.lblNegOffset2.TabIndex = 44
        Me.lblNegOffset2.Text = "Neg. Offset 2:"
        '
        'DisplayDoubleNegSlope2
        '
        Me.DisplayDoubleNegSlope2.LoadingBegin()
        Me.DisplayDoubleNegSlope2.Location = New System.Drawing.Point(344, 270)
        Me.DisplayDoubleNegSlope2.Name = "DisplayDoubleNegSlope2"
        Me.DisplayDoubleNegSlope2.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoubleNegSlope2.TextFormatting.Precision = 6
        Me.DisplayDoubleNegSlope2.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleNegSlope2.UpdateFrameRate = 50.0!
        Me.DisplayDoubleNegSlope2.LoadingEnd()
        '
        'lblNegSlope2
        '
        Me.lblNegSlope2.AutoSize = True
        Me.lblNegSlope2.Location = New System.Drawing.Point(264, 272)
        Me.lblNegSlope2.Name = "lblNegSlope2"
        Me.lblNegSlope2.Size = New System.Drawing.Size(72, 13)
        Me.lblNegSlope2.TabIndex = 43
        Me.lblNegSlope2.Text = "Neg. Slope 2:"
        '
        'DisplayDoubleNegOffset1
        '
        Me.DisplayDoubleNegOffset1.LoadingBegin()
        Me.DisplayDoubleNegOffset1.Location = New System.Drawing.Point(344, 236)
        Me.DisplayDoubleNegOffset1.Name = "DisplayDoubleNegOffset1"
        Me.DisplayDoubleNegOffset1.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoubleNegOffset1.TextFormatting.Precision = 6
        Me.DisplayDoubleNegOffset1.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleNegOffset1.UpdateFrameRate = 50.0!
        Me.DisplayDoubleNegOffset1.LoadingEnd()
        '
        'DisplayDoubleNegSlope1
        '
        Me.DisplayDoubleNegSlope1.LoadingBegin()
        Me.DisplayDoubleNegSlope1.Location = New System.Drawing.Point(344, 202)
        Me.DisplayDoubleNegSlope1.Name = "DisplayDoubleNegSlope1"
        Me.DisplayDoubleNegSlope1.Size = New System.Drawing.Size(100, 20)
        Me.DisplayDoubleNegSlope1.TextFormatting.Precision = 6
        Me.DisplayDoubleNegSlope1.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleNegSlope1.UpdateFrameRate = 50.0!
        Me.DisplayDoubleNegSlope1.LoadingEnd()
        '
        'lblNegSlope1
        '
        Me.lblNegSlope1.AutoSize = True
        Me.lblNegSlope1.Location = New System.Drawing.Point(264, 204)
        Me.lblNegSlope1.Name = "lblNegSlope1"
        Me.lblNegSlope1.Size = New System.Drawing.Size(72, 13)
        Me.lblNegSlope1.TabIndex = 41
        Me.lblNegSlope1.Text = "Neg. Slope 1:"
        '
        'DisplayIntegerPosDeadband
        '
        Me.DisplayIntegerPosDeadband.LoadingBegin()
        Me.DisplayIntegerPosDeadband.Location = New System.Drawing.Point(344, 372)
        Me.DisplayIntegerPosDeadband.Name = "DisplayIntegerPosDeadband"
        Me.DisplayIntegerPosDeadband.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerPosDeadband.UpdateFrameRate = 50.0!
        Me.DisplayIntegerPosDeadband.LoadingEnd()
        '
        'lblPosDeadband
        '
        Me.lblPosDeadband.AutoSize = True
        Me.lblPosDeadband.Location = New System.Drawing.Point(248, 374)
        Me.lblPosDeadband.Name = "lblPosDeadband"
        Me.lblPosDeadband.Size = New System.Drawing.Size(84, 13)
        Me.lblPosDeadband.TabIndex = 52
        Me.lblPosDeadband.Text = "Pos. Deadband:"
        '
        'DisplayIntegerNegDeadband
        '
        Me.DisplayIntegerNegDeadband.LoadingBegin()
        Me.DisplayIntegerNegDeadband.Location = New System.Drawing.Point(344, 406)
        Me.DisplayIntegerNegDeadband.Name = "DisplayIntegerNegDeadband"
        Me.DisplayIntegerNegDeadband.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerNegDeadband.UpdateFrameRate = 50.0!
        Me.DisplayIntegerNegDeadband.LoadingEnd()
        '
        'lblNegDeadband
        '
        Me.lblNegDeadband.AutoSize = True
        Me.lblNegDeadband.Location = New System.Drawing.Point(248, 408)
        Me.lblNegDeadband.Name = "lblNegDeadband"
        Me.lblNegDeadband.Size = New System.Drawing.Size(86, 13)
        Me.lblNegDeadband.TabIndex = 55
        Me.lblNegDeadband.Text = "Neg. Deadband:"
        '
        'lblNegOffset1
        '
        Me.lblNegOffset1.AutoSize = True
        Me.lblNegOffset1.Location = New System.Drawing.Point(263, 238)
        Me.lblNegOffset1.Name = "lblNegOffset1"
        Me.lblNegOffset1.Size = New System.Drawing.Size(73, 13)
        Me.lblNegOffset1.TabIndex = 42
        Me.lblNegOffset1.Text = "Neg. Offset 1:"
        '
        'btnUpdateCalDate
        '
        Me.btnUpdateCalDate.Location = New System.Drawing.Point(96, 504)
        Me.btnUpdateCalDate.Name = "btnUpdateCalDate"
        Me.btnUpdateCalDate.Size = New System.Drawing.Size(100, 23)
        Me.btnUpdateCalDate.TabIndex = 75
        Me.btnUpdateCalDate.Text = "Update Cal. Date"
        Me.btnUpdateCalDate.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'DisplayIntegerZeroPoint
        '
        Me.DisplayIntegerZeroPoint.LoadingBegin()
        Me.DisplayIntegerZeroPoint.Location = New System.Drawing.Point(344, 441)
        Me.DisplayIntegerZeroPoint.Name = "DisplayIntegerZeroPoint"
        Me.DisplayIntegerZeroPoint.Size = New System.Drawing.Size(100, 20)
        Me.DisplayIntegerZeroPoint.UpdateFrameRate = 50.0!
        Me.DisplayIntegerZeroPoint.LoadingEnd()
        '
        'lblZeroPoint
        '
        Me.lblZeroPoint.AutoSize = True
        Me.lblZeroPoint.Location = New System.Drawing.Point(275, 443)
        Me.lblZeroPoint.Name = "lblZeroPoint"
        Me.lblZeroPoint.Size = New System.Drawing.Size(59, 13)
        Me.lblZeroPoint.TabIndex = 99
        Me.lblZeroPoint.Text = "Zero Point:"
        '
        'FormCalData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 550)
        Me.Controls.Add(Me.DisplayIntegerZeroPoint)
        Me.Controls.Add(Me.lblZeroPoint)
        Me.Controls.Add(Me.btnUpdateCalDate)
        Me.Controls.Add(Me.DisplayIntegerNegDeadband)
        Me.Controls.Add(Me.lblNegDeadband)
        Me.Controls.Add(Me.lblPosDeadband)
        Me.Controls.Add(Me.lblNegBreakpoint)
        Me.Controls.Add(Me.lblNegOffset2)
        Me.Controls.Add(Me.lblNegSlope2)
        Me.Controls.Add(Me.lblNegSlope1)
        Me.Controls.Add(Me.lblPosBreakpoint)
        Me.Controls.Add(Me.lblPosOffset2)
        Me.Controls.Add(Me.lblPosSlope2)
        Me.Controls.Add(Me.lblPosOffset1)
        Me.Controls.Add(Me.lblPosSlope1)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.lblRange)
        Me.Controls.Add(Me.lblTorqueSensorType)
        Me.Controls.Add(Me.lblSerialNo)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.lblTimeStamp)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblNegOffset1)
        Me.Controls.Add(Me.DisplayIntegerPosDeadband)
        Me.Controls.Add(Me.DisplayIntegerNegBreakpoint)
        Me.Controls.Add(Me.DisplayDoubleNegOffset2)
        Me.Controls.Add(Me.DisplayDoubleNegSlope2)
        Me.Controls.Add(Me.DisplayDoubleNegOffset1)
        Me.Controls.Add(Me.DisplayDoubleNegSlope1)
        Me.Controls.Add(Me.DisplayIntegerPosBreakpoint)
        Me.Controls.Add(Me.DisplayDoublePosOffset2)
        Me.Controls.Add(Me.DisplayDoublePosSlope2)
        Me.Controls.Add(Me.DisplayDoublePosOffset1)
        Me.Controls.Add(Me.DisplayDoublePosSlope1)
        Me.Controls.Add(Me.DisplayIntegerUnits)
        Me.Controls.Add(Me.DisplayDoubleRange)
        Me.Controls.Add(Me.DisplayIntegerAngleTransducer)
        Me.Controls.Add(Me.lblAngleTransducer)
        Me.Controls.Add(Me.DisplayIntegerSensorType)
        Me.Controls.Add(Me.DisplayStringSerialNo)
        Me.Controls.Add(Me.DisplayStringModel)
        Me.Controls.Add(Me.DisplayStringTimeStamp)
        Me.Controls.Add(Me.DisplayIntegerVersion)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "FormCalData"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calibration Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerVersion As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblTimeStamp As System.Windows.Forms.Label
    Friend WithEvents DisplayStringTimeStamp As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents DisplayStringModel As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents DisplayStringSerialNo As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents lblSerialNo As System.Windows.Forms.Label
    Friend WithEvents lblTorqueSensorType As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerAngleTransducer As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblAngleTransducer As System.Windows.Forms.Label
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleRange As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents DisplayIntegerUnits As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents DisplayDoublePosSlope1 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblPosSlope1 As System.Windows.Forms.Label
    Friend WithEvents lblPosOffset1 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoublePosOffset2 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblPosOffset2 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoublePosSlope2 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblPosSlope2 As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerPosBreakpoint As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblPosBreakpoint As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerNegBreakpoint As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblNegBreakpoint As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleNegOffset2 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblNegOffset2 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleNegSlope2 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblNegSlope2 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleNegOffset1 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents DisplayDoubleNegSlope1 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblNegSlope1 As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerPosDeadband As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblPosDeadband As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerNegDeadband As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblNegDeadband As System.Windows.Forms.Label
    Friend WithEvents lblNegOffset1 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoublePosOffset1 As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents btnUpdateCalDate As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents DisplayIntegerZeroPoint As Iocomp.Instrumentation.Standard.DisplayInteger
    Friend WithEvents lblZeroPoint As System.Windows.Forms.Label
    Friend WithEvents DisplayIntegerSensorType As Iocomp.Instrumentation.Standard.DisplayInteger
End Class
