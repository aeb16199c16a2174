' Stand-in for Iocomp's instrumentation controls (Iocomp.Instrumentation.Standard, .Professional,
' .Plotting, Iocomp.Classes, Iocomp.Types), built on Windows Forms controls with only the members
' that the program uses. Styling members are plain storage; the plot draws each channel's points
' as a line with its titles.

Namespace Global.Iocomp.Types
    Public Enum PrecisionStyle
        SignificantDigits
        FixedDecimalPoints
    End Enum

    Public Enum PlotToolBarCommandStyle
        None
        RestoreView
        DataCursorsModeNone
        DataCursorsModeXY
        DataCursorsRestoreView
        DataCursorsCopy
        Panning
        RestoreAxisView
        ZoomAxisCopy
        ViewProperties
        BinnedDataModeMinMax
        BinnedDataModeAvg
        BufferOn
        BufferOff
        ShowLegends
    End Enum
End Namespace

Namespace Global.Iocomp.Classes

    Public Class ValueStringEventArgs
        Inherits EventArgs
        Public Property ValueNew As String
    End Class

    Public Class ValueBooleanEventArgs
        Inherits EventArgs
        Public Property ValueNew As Boolean
    End Class

    ''' <summary>A control's value, kept as the text that its owner shows.</summary>
    Public Class ValueObject
        Private ReadOnly m_Get As Func(Of String)
        Private ReadOnly m_Set As Action(Of String)
        Friend Format As Func(Of Double, String) = Function(d) d.ToString()
        Public Property Min As Double
        Public Property Max As Double = 100

        Friend Sub New(ByVal GetText As Func(Of String), ByVal SetText As Action(Of String))
            m_Get = GetText
            m_Set = SetText
        End Sub

        Public Property AsString As String
            Get
                Return m_Get()
            End Get
            Set(ByVal value As String)
                m_Set(value)
            End Set
        End Property

        Public Property AsDouble As Double
            Get
                Dim d As Double
                Double.TryParse(AsString, d)
                Return d
            End Get
            Set(ByVal value As Double)
                AsString = Format(value)
            End Set
        End Property

        Public Property AsInteger As Integer
            Get
                Return CInt(AsDouble)
            End Get
            Set(ByVal value As Integer)
                AsString = value.ToString()
            End Set
        End Property

        Public Property AsBoolean As Boolean
            Get
                Return AsString = Boolean.TrueString
            End Get
            Set(ByVal value As Boolean)
                AsString = value.ToString()
            End Set
        End Property
    End Class

    Public Class TextFormattingInfo
        Public Property PrecisionStyle As Iocomp.Types.PrecisionStyle
        Public Property Precision As Integer = 3
        Public Property UnitsText As String = String.Empty

        Friend Function FormatValue(ByVal Value As Double) As String
            If PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints Then Return Value.ToString("F" & Precision)
            Return Value.ToString()
        End Function
    End Class

    Public Class AlignmentInfo
        Public Property Style As StringAlignment
    End Class

    Public Class TextLayoutInfo
        Public Property AlignmentHorizontal As New AlignmentInfo
    End Class

    Public Class SegmentInfo
        Public Property ShowOffSegments As Boolean = True
    End Class

    Public Class IndicatorInfo
        Friend Owner As Control
        Private m_ColorActive As Color = Color.Lime
        Public Property ColorActive As Color
            Get
                Return m_ColorActive
            End Get
            Set(ByVal value As Color)
                m_ColorActive = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class SwitchInfo
        Public Property ColorBase As Color
        Public Property ColorLever As Color
    End Class

    Public Class ModeComboBoxItem
        Public Property Text As String
        Public Property Value As Double
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class PenInfo
        Public Property Color As Color
    End Class

    Public Class FillInfo
        Public Property Pen As New PenInfo
    End Class

    Public Class HintInfo
        Public Property Fill As New FillInfo
    End Class

    Public Class TitleInfo
        Public Property Text As String = String.Empty
        Public Property Visible As Boolean
    End Class

    Public Class ScaleRangeInfo
        Public Property Span As Double = 10
    End Class

    ''' <summary>An object of the plot, found in its collection by index or by Name.</summary>
    Public Class PlotObject
        Friend Plot As Iocomp.Instrumentation.Plotting.Plot
        Public Property Name As String = String.Empty
        Public Overridable Property TitleText As String
        Public Property Color As Color
        Public Property DockOrder As Integer
    End Class

    Public Class PlotChannelTrace
        Inherits PlotObject
        Friend ReadOnly Points As New Generic.List(Of PointF)

        Public Sub AddXY(ByVal X As Double, ByVal Y As Double)
            Points.Add(New PointF(CSng(X), CSng(Y)))
            If Plot IsNot Nothing Then Plot.Invalidate()
        End Sub

        Public Sub Clear()
            Points.Clear()
            If Plot IsNot Nothing Then Plot.Invalidate()
        End Sub

    End Class

    Public Class PlotDataCursorXY
        Inherits PlotObject
        Public Property Hint As New HintInfo
    End Class

    Public Class PlotDataView
        Inherits PlotObject
    End Class

    Public Class PlotLabelBasic
        Inherits PlotObject
        Public Property Text As String = String.Empty
    End Class

    Public Class PlotLegendBasic
        Inherits PlotObject
    End Class

    Public Class PlotAxis
        Inherits PlotObject
        Public Property ScaleRange As New ScaleRangeInfo
        Public Property Title As New TitleInfo
        Public Overrides Property TitleText As String
            Get
                Return Title.Text
            End Get
            Set(ByVal value As String)
                Title.Text = value
            End Set
        End Property
    End Class

    Public Class PlotXAxis
        Inherits PlotAxis
    End Class

    Public Class PlotYAxis
        Inherits PlotAxis
    End Class

    Public Class PlotObjectCollection(Of T As PlotObject)
        Private ReadOnly m_Plot As Iocomp.Instrumentation.Plotting.Plot
        Private ReadOnly m_Items As New Generic.List(Of T)

        Friend Sub New(ByVal Plot As Iocomp.Instrumentation.Plotting.Plot)
            m_Plot = Plot
        End Sub

        Public Sub Add(ByVal Item As T)
            Item.Plot = m_Plot
            m_Items.Add(Item)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As T
            Get
                Return m_Items(Index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Name As String) As T
            Get
                Return m_Items.Find(Function(o) o.Name = Name)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_Items.Count
            End Get
        End Property
    End Class

    Public Class PlotToolBarButton
        Inherits ToolBarButton
        Public Property Command As Iocomp.Types.PlotToolBarCommandStyle
        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class
End Namespace

Namespace Global.Iocomp.Instrumentation.Standard

    ''' <summary>A field the user types in; its Value is the text typed, and what is set is shown.</summary>
    Public Class EditString
        Inherits TextBox
        Public Event ValueChanged(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueStringEventArgs)
        Public ReadOnly Property Value As Iocomp.Classes.ValueObject
        Public ReadOnly Property TextFormatting As New Iocomp.Classes.TextFormattingInfo

        Public Sub New()
            Value = New Iocomp.Classes.ValueObject(Function() Text, Sub(s) Text = s)
            Value.Format = AddressOf TextFormatting.FormatValue
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, New Iocomp.Classes.ValueStringEventArgs With {.ValueNew = Text})
        End Sub

        ''' <summary>
        ''' LoadingBegin and LoadingEnd have empty bodies in this stub, so each property set takes
        ''' effect at once; in Iocomp they bracket a batch of property settings made while a control
        ''' is being loaded.
        ''' </summary>
        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class

    Public Class EditDouble
        Inherits EditString
        Public Sub New()
            Value.AsDouble = 0
        End Sub
    End Class

    Public Class EditInteger
        Inherits EditDouble
    End Class

    ''' <summary>A read-only display that shows its Value as it is set.</summary>
    Public Class DisplayString
        Inherits Label
        Public ReadOnly Property Value As Iocomp.Classes.ValueObject
        Public ReadOnly Property TextFormatting As New Iocomp.Classes.TextFormattingInfo
        Public ReadOnly Property TextLayout As New Iocomp.Classes.TextLayoutInfo
        Public ReadOnly Property Segment As New Iocomp.Classes.SegmentInfo
        Public Property UpdateFrameRate As Single
        Public Property DigitCount As Integer

        Public Sub New()
            BorderStyle = BorderStyle.Fixed3D
            TextAlign = ContentAlignment.MiddleLeft
            Value = New Iocomp.Classes.ValueObject(Function() Text, Sub(s) Text = s)
            Value.Format = AddressOf TextFormatting.FormatValue
        End Sub

        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class

    Public Class DisplayDouble
        Inherits DisplayString
    End Class

    Public Class DisplayInteger
        Inherits DisplayString
    End Class

    Public Class SevenSegmentInteger
        Inherits DisplayString
        ''' <summary>
        ''' This shows its value as bold monospace text on black instead of drawing seven-segment
        ''' digits as the Iocomp control does, so Segment.ShowOffSegments and DigitCount are only
        ''' stored and change nothing on screen.
        ''' </summary>
        Public Sub New()
            BackColor = Color.Black
            ForeColor = Color.Lime
            Font = New Font(FontFamily.GenericMonospace, 14, FontStyle.Bold)
            TextAlign = ContentAlignment.MiddleRight
            Value.AsInteger = 0
        End Sub
    End Class

    ''' <summary>A lamp that shows Indicator.ColorActive while its Value is True.</summary>
    Public Class Led
        Inherits Control
        Private m_blnOn As Boolean
        Public ReadOnly Property Value As Iocomp.Classes.ValueObject
        Public ReadOnly Property Indicator As New Iocomp.Classes.IndicatorInfo

        Public Sub New()
            Indicator.Owner = Me
            Value = New Iocomp.Classes.ValueObject(Function() m_blnOn.ToString(), Sub(s)
                                                                                        m_blnOn = (s = Boolean.TrueString)
                                                                                        Invalidate()
                                                                                    End Sub)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim Side As Integer = Math.Min(Width, Height) - 1
            Using Fill As New SolidBrush(If(m_blnOn, Indicator.ColorActive, Color.DarkGray))
                e.Graphics.FillEllipse(Fill, 0, 0, Side, Side)
            End Using
            e.Graphics.DrawEllipse(Pens.Black, 0, 0, Side, Side)
        End Sub

        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class

    ''' <summary>A drop-down list of ModeComboBoxItems; its Value is the picked item's Value.</summary>
    Public Class ModeComboBox
        Inherits ComboBox
        Public ReadOnly Property Value As Iocomp.Classes.ValueObject

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Value = New Iocomp.Classes.ValueObject(
                Function() If(SelectedItem Is Nothing, "0", CType(SelectedItem, Iocomp.Classes.ModeComboBoxItem).Value.ToString()),
                Sub(s)
                    For Each Item As Iocomp.Classes.ModeComboBoxItem In Items
                        If Item.Value.ToString() = s Then SelectedItem = Item
                    Next
                End Sub)
        End Sub

        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class
End Namespace

Namespace Global.Iocomp.Instrumentation.Professional

    ''' <summary>A two-position switch that the user flips; its Value is True when up.</summary>
    Public Class SwitchLever
        Inherits CheckBox
        Public Event ValueChanged(ByVal Sender As Object, ByVal e As Iocomp.Classes.ValueBooleanEventArgs)
        Public ReadOnly Property Value As Iocomp.Classes.ValueObject
        Public ReadOnly Property Switch As New Iocomp.Classes.SwitchInfo

        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
            Value = New Iocomp.Classes.ValueObject(Function() Checked.ToString(), Sub(s) Checked = (s = Boolean.TrueString))
            Text = "OFF"
        End Sub

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            Text = If(Checked, "ON", "OFF")
            RaiseEvent ValueChanged(Me, New Iocomp.Classes.ValueBooleanEventArgs With {.ValueNew = Checked})
        End Sub

        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class
End Namespace

Namespace Global.Iocomp.Instrumentation.Plotting

    ''' <summary>Draws each channel's points as a line, with the axes' titles and the label text.</summary>
    Public Class Plot
        Inherits Control
        Public ReadOnly Property Channels As Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotChannelTrace)
        Public ReadOnly Property DataCursors As Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotDataCursorXY)
        Public ReadOnly Property DataViews As Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotDataView)
        Public ReadOnly Property Labels As Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotLabelBasic)
        Public ReadOnly Property Legends As Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotLegendBasic)
        Public ReadOnly Property XAxes As Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotXAxis)
        Public ReadOnly Property YAxes As Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotYAxis)

        Public Sub New()
            Channels = New Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotChannelTrace)(Me)
            DataCursors = New Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotDataCursorXY)(Me)
            DataViews = New Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotDataView)(Me)
            Labels = New Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotLabelBasic)(Me)
            Legends = New Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotLegendBasic)(Me)
            XAxes = New Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotXAxis)(Me)
            YAxes = New Iocomp.Classes.PlotObjectCollection(Of Iocomp.Classes.PlotYAxis)(Me)
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        ''' <summary>
        ''' Only the first label's text, the first axis titles, the channel titles and the channel
        ''' lines are drawn here; legends and data cursors are kept in their collections but never
        ''' drawn, unlike the Iocomp plot, which shows them.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim Area As New Rectangle(60, 30, Width - 80, Height - 70)
            If Labels.Count > 0 Then g.DrawString(Labels(0).Text, Font, Brushes.Black, Area.Left, 8)
            If XAxes.Count > 0 Then g.DrawString(XAxes(0).TitleText, Font, Brushes.Black, Area.Left + Area.Width \ 2, Area.Bottom + 20)
            If YAxes.Count > 0 Then g.DrawString(YAxes(0).TitleText, Font, Brushes.Black, 4, Area.Top + Area.Height \ 2)
            g.DrawRectangle(Pens.Black, Area)
            If Area.Width <= 0 OrElse Area.Height <= 0 Then Return
            Dim XMin As Single = 0, XMax As Single = CSng(If(XAxes.Count > 0, XAxes(0).ScaleRange.Span, 10))
            Dim YMin As Single = 0, YMax As Single = 1
            For i As Integer = 0 To Channels.Count - 1
                For Each P As PointF In Channels(i).Points
                    XMax = Math.Max(XMax, P.X) : YMin = Math.Min(YMin, P.Y) : YMax = Math.Max(YMax, P.Y)
                Next
            Next
            g.DrawString(YMax.ToString("G4"), Font, Brushes.Black, 4, Area.Top)
            g.DrawString(YMin.ToString("G4"), Font, Brushes.Black, 4, Area.Bottom - 12)
            g.DrawString(XMax.ToString("G4"), Font, Brushes.Black, Area.Right - 20, Area.Bottom + 4)
            For i As Integer = 0 To Channels.Count - 1
                Dim Trace As Iocomp.Classes.PlotChannelTrace = Channels(i)
                g.DrawString(Trace.TitleText, Font, Brushes.Black, Area.Right - 80, 8 + 14 * i)
                If Trace.Points.Count < 2 Then Continue For
                Dim Screen(Trace.Points.Count - 1) As PointF
                For j As Integer = 0 To Trace.Points.Count - 1
                    Screen(j) = New PointF(Area.Left + (Trace.Points(j).X - XMin) / (XMax - XMin) * Area.Width,
                                           Area.Bottom - (Trace.Points(j).Y - YMin) / (YMax - YMin) * Area.Height)
                Next
                Using LinePen As New Pen(If(Trace.Color.IsEmpty, Color.Red, Trace.Color))
                    g.DrawLines(LinePen, Screen)
                End Using
            Next
        End Sub

        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class

    ''' <summary>A plain toolbar; its plot commands do not act.</summary>
    Public Class PlotToolBarStandard
        Inherits ToolBar
        Public Property Plot As Plot
        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class
End Namespace
