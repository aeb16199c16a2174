' Stand-in for FarPoint's Spread grid (FarPoint.Win.Spread, FarPoint.Win), built on DataGridView
' with only the members that the program uses. A sheet shows its rows in the grid it was added to;
' styling members are plain storage. PrintSheet prints the sheet's header row and cells through
' System.Drawing.Printing to the default printer.

Namespace Global.FarPoint.Win
    Public Enum VisualStyles
        [Auto]
        [On]
        [Off]
    End Enum

    Public Enum RenderStyle
        Normal
        Stretch
    End Enum

    Public Enum HorizontalAlignment
        Left
        Center
        Right
    End Enum

    Public Enum VerticalAlignment
        Top
        Center
        Bottom
    End Enum

    Public Class Picture
        Public Property AlignHorz As HorizontalAlignment
        Public Property TransparencyColor As Color
        Public Property TransparencyTolerance As Integer
        ''' <summary>
        ''' The image and render style are dropped, unlike Spread's Picture, which keeps them for
        ''' drawing.
        ''' </summary>
        Public Sub New(ByVal Image As Image, ByVal Style As RenderStyle, ByVal TransparencyColor As Color, ByVal TransparencyTolerance As Integer, ByVal AlignHorz As HorizontalAlignment, ByVal AlignVert As VerticalAlignment)
            Me.AlignHorz = AlignHorz
            Me.TransparencyColor = TransparencyColor
            Me.TransparencyTolerance = TransparencyTolerance
        End Sub
    End Class
End Namespace

Namespace Global.FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum
End Namespace

Namespace Global.FarPoint.Win.Spread.CellType
    ''' <summary>A column of check boxes that the user ticks; its cells hold True or False.</summary>
    Public Class CheckBoxCellType
        Public Property BackgroundImage As FarPoint.Win.Picture
    End Class
End Namespace

Namespace Global.FarPoint.Win.Spread

    Public Enum ScrollBarPolicy
        AsNeeded
        Always
        Never
    End Enum

    Public Enum PrintOrientation
        Auto
        Portrait
        Landscape
    End Enum

    Public Enum OperationMode
        Normal
        [ReadOnly]
    End Enum

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Class DefaultSkins
        Public Shared ReadOnly Professional1 As New Object
    End Class

    Public Class TipAppearance
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
    End Class

    ''' <summary>Header and footer texts take "/c", "/l", "/r" for alignment, "/p" and "/pc" for the page and page count, "/ds" and "/ts" for the date and time.</summary>
    Public Class PrintInfo
        Public Property Orientation As PrintOrientation
        Public Property UseSmartPrint As Boolean
        Public Property ShowPrintDialog As Boolean
        Public Property ShowGrid As Boolean = True
        Public Property Header As String = String.Empty
        Public Property Footer As String = String.Empty
    End Class

    Public Class StyleInfo
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property Locked As Boolean
    End Class

    Public Class LineInfo
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property Resizable As Boolean
        Public Property Height As Single
    End Class

    Public Class LineCollection
        Private ReadOnly m_Lines As New Generic.Dictionary(Of Integer, LineInfo)
        Public Property [Default] As New LineInfo
        Public Function [Get](ByVal Index As Integer) As LineInfo
            If Not m_Lines.ContainsKey(Index) Then m_Lines(Index) = New LineInfo
            Return m_Lines(Index)
        End Function
    End Class

    ''' <summary>A cell of a sheet or of its column header.</summary>
    Public Class Cell
        Private ReadOnly m_Get As Func(Of Object)
        Private ReadOnly m_Set As Action(Of Object)
        Friend Sub New(ByVal GetValue As Func(Of Object), ByVal SetValue As Action(Of Object))
            m_Get = GetValue
            m_Set = SetValue
        End Sub
        Public Property Value As Object
            Get
                Return m_Get()
            End Get
            Set(ByVal value As Object)
                m_Set(value)
            End Set
        End Property
    End Class

    Public Class Cells
        Private ReadOnly m_Sheet As SheetView
        Private ReadOnly m_blnHeader As Boolean
        Friend Sub New(ByVal Sheet As SheetView, ByVal Header As Boolean)
            m_Sheet = Sheet
            m_blnHeader = Header
        End Sub
        Default Public ReadOnly Property Item(ByVal Row As Integer, ByVal Column As Integer) As Cell
            Get
                Return [Get](Row, Column)
            End Get
        End Property
        Public Function [Get](ByVal Row As Integer, ByVal Column As Integer) As Cell
            Dim Grid As DataGridView = m_Sheet.Grid
            ' In the header the Row argument is ignored, so every header row maps to the single
            ' DataGridView header text, whereas Spread keeps a separate cell for each header row.
            If m_blnHeader Then Return New Cell(Function() Grid.Columns(Column).HeaderText, Sub(v) Grid.Columns(Column).HeaderText = CStr(v))
            Return New Cell(Function() Grid.Rows(Row).Cells(Column).Value, Sub(v) Grid.Rows(Row).Cells(Column).Value = v)
        End Function
    End Class

    Public Class HeaderArea
        Public Property Columns As New LineCollection
        Public Property Rows As New LineCollection
        Public Property DefaultStyle As New StyleInfo
        Public ReadOnly Property Cells As Cells
        Friend Sub New(ByVal Sheet As SheetView)
            Cells = New Cells(Sheet, True)
        End Sub
    End Class

    Public Class Column
        Private ReadOnly m_Column As DataGridViewColumn
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property AllowAutoSort As Boolean
        Friend Sub New(ByVal Column As DataGridViewColumn)
            m_Column = Column
        End Sub
        Public Property Label As String
            Get
                Return m_Column.HeaderText
            End Get
            Set(ByVal value As String)
                m_Column.HeaderText = value
            End Set
        End Property
        Public Property Width As Single
            Get
                Return m_Column.Width
            End Get
            Set(ByVal value As Single)
                m_Column.Width = CInt(value)
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return m_Column.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_Column.ReadOnly = value
            End Set
        End Property
        Public WriteOnly Property CellType As FarPoint.Win.Spread.CellType.CheckBoxCellType
            Set(ByVal value As FarPoint.Win.Spread.CellType.CheckBoxCellType)
                Dim Grid As DataGridView = m_Column.DataGridView
                Dim Index As Integer = m_Column.Index
                ' Setting the cell type swaps in a new check box column, so that column's cell
                ' values, read-only state and width changes made later through this object are
                ' lost, whereas Spread changes the type in place and keeps the data.
                Dim Check As New DataGridViewCheckBoxColumn With {.HeaderText = m_Column.HeaderText, .Width = m_Column.Width, .FalseValue = False, .TrueValue = True}
                Grid.Columns.RemoveAt(Index)
                Grid.Columns.Insert(Index, Check)
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly m_Sheet As SheetView
        Friend Sub New(ByVal Sheet As SheetView)
            m_Sheet = Sheet
        End Sub
        Public Function [Get](ByVal Index As Integer) As Column
            Return New Column(m_Sheet.Grid.Columns(Index))
        End Function
    End Class

    ''' <summary>A sheet of the grid: its rows and columns are the DataGridView's that shows it.</summary>
    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize
        Friend Grid As DataGridView
        Public Property SheetName As String
        Public Property ReferenceStyle As FarPoint.Win.Spread.Model.ReferenceStyle
        Public Property ActiveColumnIndex As Integer
        Public Property ActiveRowIndex As Integer
        Public Property ActiveSkin As Object
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property PrintInfo As New PrintInfo
        Public Property DefaultStyle As New StyleInfo
        Public Property SheetCornerStyle As New StyleInfo
        Public Property ColumnFooterSheetCornerStyle As New StyleInfo
        Public ReadOnly Property ColumnHeader As HeaderArea
        Public ReadOnly Property RowHeader As HeaderArea
        Public ReadOnly Property ColumnFooter As HeaderArea
        Public ReadOnly Property Columns As ColumnCollection
        Public ReadOnly Property Cells As Cells

        Public Sub New()
            ColumnHeader = New HeaderArea(Me)
            RowHeader = New HeaderArea(Me)
            ColumnFooter = New HeaderArea(Me)
            Columns = New ColumnCollection(Me)
            Cells = New Cells(Me, False)
        End Sub

        Public Sub Reset()
            Grid.Rows.Clear()
            Grid.Columns.Clear()
        End Sub

        Public Property OperationMode As OperationMode
            Get
                Return If(Grid.ReadOnly, OperationMode.ReadOnly, OperationMode.Normal)
            End Get
            Set(ByVal value As OperationMode)
                Grid.ReadOnly = (value = OperationMode.ReadOnly)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return Grid.ColumnCount
            End Get
            Set(ByVal value As Integer)
                Grid.ColumnCount = value
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return Grid.RowCount
            End Get
            Set(ByVal value As Integer)
                ' Setting RowCount clears every row first, so cell values are lost even when the
                ' count only grows, whereas Spread keeps the data of the rows that remain.
                Grid.Rows.Clear()
                If value > 0 Then Grid.Rows.Add(value)
            End Set
        End Property

        Public Sub AddRows(ByVal Row As Integer, ByVal Count As Integer)
            Grid.Rows.Insert(Row, Count)
        End Sub

        Public Sub RemoveRows(ByVal Row As Integer, ByVal Count As Integer)
            For i As Integer = 1 To Count
                Grid.Rows.RemoveAt(Row)
            Next
        End Sub

        ''' <summary>The width of the column's widest text, its header's or a cell's as the grid shows it, in the grid's font.</summary>
        Public Function GetPreferredColumnWidth(ByVal Column As Integer) As Single
            Dim Width As Integer = TextRenderer.MeasureText(Grid.Columns(Column).HeaderText, Grid.Font).Width
            For Each Row As DataGridViewRow In Grid.Rows
                Width = Math.Max(Width, TextRenderer.MeasureText(CStr(Row.Cells(Column).FormattedValue), Grid.Font).Width)
            Next
            Return Width
        End Function

        Public Sub SetColumnWidth(ByVal Column As Integer, ByVal Width As Single)
            Grid.Columns(Column).Width = CInt(Width)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SheetViewCollection
        Private ReadOnly m_Spread As FpSpread
        Private ReadOnly m_Sheets As New Generic.List(Of SheetView)
        Friend Sub New(ByVal Spread As FpSpread)
            m_Spread = Spread
        End Sub
        Public Sub AddRange(ByVal Sheets() As SheetView)
            For Each Sheet As SheetView In Sheets
                Sheet.Grid = m_Spread
                m_Sheets.Add(Sheet)
            Next
        End Sub
        Default Public ReadOnly Property Item(ByVal Index As Integer) As SheetView
            Get
                Return m_Sheets(Index)
            End Get
        End Property
    End Class

    Public Class FpSpread
        Inherits DataGridView
        Public ReadOnly Property Sheets As SheetViewCollection
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property About As String
        Public Property TextTipAppearance As TipAppearance
        Private m_intPrintRow As Integer
        Private m_intPrintPage As Integer

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersWidth = 24
        End Sub

        ''' <summary>A ticked check box is taken at once, not when the cell is left.</summary>
        Protected Overrides Sub OnCurrentCellDirtyStateChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty Then CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                Return Sheets(0)
            End Get
        End Property

        ''' <summary>
        ''' This and SetActiveViewport do nothing here, unlike Spread, which scrolls the viewport
        ''' and moves the active cell.
        ''' </summary>
        Public Sub SetViewportLeftColumn(ByVal ViewportIndex As Integer, ByVal Sheet As Integer, ByVal Column As Integer)
        End Sub

        Public Sub SetActiveViewport(ByVal Sheet As Integer, ByVal Row As Integer, ByVal Column As Integer)
        End Sub

        Public Function GetViewportPreferredHeight(ByVal ViewportIndex As Integer) As Integer
            Return DisplayedRowCount(False)
        End Function

        Public Sub SetViewportTopRow(ByVal ViewportIndex As Integer, ByVal Row As Integer)
            If Row < RowCount Then FirstDisplayedScrollingRowIndex = Row
        End Sub

        Public Sub PrintSheet(ByVal Sheet As Integer)
            Dim Info As PrintInfo = Sheets(Sheet).PrintInfo
            Using Document As New Printing.PrintDocument
                Document.DocumentName = Name
                ' UseSmartPrint and ShowGrid are not read, so no grid lines are drawn and no
                ' fitting is chosen by Spread's rules; columns are instead scaled to the page
                ' width in PrintPage.
                Document.DefaultPageSettings.Landscape = (Info.Orientation = PrintOrientation.Landscape)
                If Info.ShowPrintDialog Then
                    Using Dialog As New PrintDialog With {.Document = Document, .UseEXDialog = True}
                        If Dialog.ShowDialog() <> DialogResult.OK Then Return
                    End Using
                End If
                m_intPrintRow = 0
                m_intPrintPage = 0
                AddHandler Document.PrintPage, AddressOf PrintPage
                Document.Print()
            End Using
        End Sub

        Private Function PrintText(ByVal Text As String) As String
            ' Alignment codes are not applied ("/r" only becomes spaces), and "/pc" prints a
            ' question mark where Spread prints the page count.
            Return Text.Replace("/c", "").Replace("/l", "").Replace("/r", "   ").Replace("/pc", "?").Replace("/p", m_intPrintPage.ToString()) _
                       .Replace("/ds", Date.Now.ToShortDateString()).Replace("/ts", Date.Now.ToShortTimeString())
        End Function

        ''' <summary>Prints the header row and as many rows as fit, each column as wide as its widest text, all scaled to the page's width.</summary>
        Private Sub PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
            Dim Info As PrintInfo = ActiveSheet.PrintInfo
            ' Mono's printing draws text in points whatever the page unit, so the page is laid out in
            ' points; the margins come in hundredths of an inch.
            e.Graphics.PageUnit = GraphicsUnit.Point
            Dim Area As New RectangleF(e.MarginBounds.X * 0.72F, e.MarginBounds.Y * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
            Dim LineHeight As Integer = Font.Height + 6
            Dim Widths(ColumnCount - 1) As Single
            For Row As Integer = -1 To RowCount - 1
                For Column As Integer = 0 To ColumnCount - 1
                    Widths(Column) = Math.Max(Widths(Column), e.Graphics.MeasureString(CellText(Row, Column), Font).Width + 8)
                Next
            Next
            Dim Scale As Single = Math.Min(1.0F, Area.Width / Math.Max(1.0F, Widths.Sum()))
            Dim PrintFont As New Font(Font.FontFamily, Font.Size * Scale)
            Dim y As Single = Area.Top
            m_intPrintPage += 1
            e.Graphics.DrawString(PrintText(Info.Header), Font, Brushes.Black, Area.Left, Area.Top - LineHeight * 2)
            Dim Line As Integer = -1
            Do
                Dim x As Single = Area.Left
                For Column As Integer = 0 To ColumnCount - 1
                    Dim Box As New RectangleF(x, y, Widths(Column) * Scale, LineHeight)
                    e.Graphics.DrawString(CellText(Line, Column), PrintFont, Brushes.Black, Box.X + 2, Box.Y + 3)
                    x += Box.Width
                Next
                y += LineHeight
                Line = If(Line < 0, m_intPrintRow, Line + 1)
            Loop While Line < RowCount AndAlso y + LineHeight <= Area.Bottom
            m_intPrintRow = Line
            PrintFont.Dispose()
            e.Graphics.DrawString(PrintText(Info.Footer), Font, Brushes.Black, Area.Left, Area.Bottom + LineHeight)
            e.HasMorePages = m_intPrintRow < RowCount
        End Sub

        ''' <summary>A cell's text; row -1 is the header row.</summary>
        Private Function CellText(ByVal Row As Integer, ByVal Column As Integer) As String
            Return If(Row < 0, Columns(Column).HeaderText, CStr(If(Rows(Row).Cells(Column).Value, "")))
        End Function
    End Class
End Namespace
