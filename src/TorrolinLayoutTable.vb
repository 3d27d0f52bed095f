''' <summary>
''' Arranges TorrolinLayoutCell child controls on a grid of rows and columns, draws the divider
''' lines between them and lets the user drag those dividers to resize rows and columns. Resize,
''' Layout, the count properties and NotifyCellChanged all run ComputeLayout, which sizes the grid
''' (CalculateGrid), places each cell on it (AlignCells) and then works out which divider runs to
''' show (ComputeLines). Paint only reads that stored state through DrawLines. A press on a divider
''' records the row and column being dragged, moves snap sizes to ResizeIncrement, and release ends
''' the drag. The shared m_Working counter blocks re-entry between these event paths, and
''' TableSpanSize holds the merged options and computed extent of a single row or column.
''' </summary>
Public Class TorrolinLayoutTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Initialize()

    End Sub

    Private m_RowLines As LineSegmentMultiList = New LineSegmentMultiList()
    Private m_ColumnLines As LineSegmentMultiList = New LineSegmentMultiList()
    ''' <summary>
    ''' A closed run of grid indices from Start to End, inclusive; a run of one index has Start
    ''' equal to End.
    ''' </summary>
    Private Class LineSegment
        Private m_Start As Short
        Public Property Start() As Short
            Get
                Return m_Start
            End Get
            Set(ByVal Value As Short)
                m_Start = Value
            End Set
        End Property
        Private m_End As Short
        Public Property [End]() As Short
            Get
                Return m_End
            End Get
            Set(ByVal Value As Short)
                m_End = Value
            End Set
        End Property
        Public Sub New(ByVal Start As Short, ByVal [End] As Short)
            m_Start = Start
            m_End = [End]
        End Sub
    End Class

    ''' <summary>
    ''' Ordered, non-overlapping runs of indices along one divider, showing where that divider is
    ''' drawn; the Start and End constructor begins with one run covering the whole range.
    ''' </summary>
    Private Class LineSegmentMulti
        Inherits System.Collections.ArrayList
        Public Sub New(ByVal Start As Short, ByVal [End] As Short)
            Call MyBase.Add(New LineSegment(Start, [End]))
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Takes one index out of the run that holds it, so the divider is no longer drawn there;
        ''' an index outside every run is ignored. Example: the run [0,3] with Point 1 becomes [0,0]
        ''' and [2,3], and then Point 2 trims [2,3] to [3,3].
        ''' </summary>
        Public Sub RemovePoint(ByVal Point As Short)
            Dim Index As Short
            Dim Line As LineSegment
            Dim L As LineSegment
            Index = PointIndex(Point)
            If Index <> -1 Then
                Line = CType(MyBase.Item(Index), LineSegment)
                ' A run of exactly this one index disappears completely.
                If Point = Line.Start And Point = Line.End Then
                    Call RemoveAt(Index)
                ElseIf Point = Line.Start Then
                    ' LineSegment is a class, so L refers to the stored run and changing L trims
                    ' the list entry itself.
                    L = Line : L.Start = L.Start + 1
                ElseIf Point = Line.End Then
                    L = Line : L.End = L.End - 1
                Else
                    ' A point inside a run splits it in two, and the upper part is inserted right
                    ' after the lower part so the runs stay in order.
                    L = New LineSegment(Point + 1, Line.End)
                    Line.End = Point - 1
                    Call MyBase.Insert(Index + 1, L)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Scans the runs from the front and returns the position of the first run that contains
        ''' Point, or -1 if none does.
        ''' </summary>
        Private Function PointIndex(ByVal Point As Short) As Short
            Dim Found As Boolean
            Dim Index As Integer
            Dim Line As LineSegment
            Found = False
            PointIndex = -1
            Index = 0
            While Index < MyBase.Count And Not Found
                Line = CType(MyBase.Item(Index), LineSegment)
                If Point >= Line.Start And Point <= Line.End Then
                    PointIndex = Index
                    Found = True
                Else
                    Index = Index + 1
                End If
            End While
        End Function

        ''' <summary>
        ''' Typed access to the stored runs, so callers do not need to cast from Object.
        ''' </summary>
        Default Public Shadows Property Item(ByVal Index As Integer) As LineSegment
            Get
                Return CType(MyBase.Item(Index), LineSegment)
            End Get
            Set(ByVal Value As LineSegment)
                MyBase.Item(Index) = Value
            End Set
        End Property
        Public Overloads Function Add(ByVal Item As LineSegment) As Integer
            Return MyBase.Add(Item)
        End Function
    End Class

    ''' <summary>
    ''' A growable array holding one run list per row or column, indexed by that row or column.
    ''' </summary>
    Private Class LineSegmentMultiList
        Private m_List() As LineSegmentMulti
        Private m_Count As Integer
        Public Function Count() As Integer
            Return m_Count
        End Function
        Default Public Property Item(ByVal Index As Integer) As LineSegmentMulti
            Get
                ' An index out of range returns a new empty list that is not stored, so reads
                ' never give Nothing and any RemovePoint on that list is discarded.
                If Index >= 0 And Index < m_Count Then
                    Return m_List(Index)
                Else
                    Return New LineSegmentMulti()
                End If
            End Get
            Set(ByVal Value As LineSegmentMulti)
                ' Writes to an index out of range are silently ignored.
                If Index >= 0 And Index < m_Count Then
                    m_List(Index) = Value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Grows the array by one slot on each call and returns the index of the new item.
        ''' </summary>
        Public Function Add(ByRef Item As LineSegmentMulti) As Integer
            m_Count = m_Count + 1
            ReDim Preserve m_List(m_Count - 1)
            m_List(m_Count - 1) = Item
            Add = m_Count - 1
        End Function
        ''' <summary>
        ''' Keeps the existing entries up to Size. New slots stay Nothing until they are assigned,
        ''' which ComputeLines does for every slot, and a Size of zero or less empties the list.
        ''' </summary>
        Public Sub ReDimension(ByVal Size As Integer)
            If Size <= 0 Then
                m_Count = 0
                m_List = Nothing
            Else
                m_Count = Size
                ReDim Preserve m_List(m_Count - 1)
            End If
        End Sub
    End Class

    Private m_Top As Integer
    Private m_Left As Integer
    Private m_Height As Integer
    Private m_Width As Integer

    ''' <summary>
    ''' Re-entry counter that is nonzero while a layout pass or a mouse move is being handled, so
    ''' the nested events those passes raise are skipped.
    ''' </summary>
    Private m_Working As Integer = 0

    ''' <summary>
    ''' Index of the column being dragged, or -1 when no column drag is active.
    ''' </summary>
    Private m_ResizeCol As Short
    ''' <summary>
    ''' Pointer X at which the last column resize was applied; each move's difference is measured
    ''' from this value.
    ''' </summary>
    Private m_ResizeX As Single
    Private m_ResizeRow As Short
    Private m_ResizeY As Single

    Private m_Columns As TableSpanSizeList = New TableSpanSizeList()
    Private m_Rows As TableSpanSizeList = New TableSpanSizeList()
    Private m_RowSpacing, m_ColumnSpacing As Short

    Private m_MinHeight As Integer
    Private m_MinWidth As Integer

    Private m_ResizeLightColor As Drawing.Color
    Private m_ResizeShadowColor As Drawing.Color

    Private m_ResizeLines As Boolean
    Private m_ResizeIncrement As Short

    ''' <summary>
    ''' Sets the defaults; a value of -1 in both resize indices means no drag is in progress.
    ''' </summary>
    Private Sub Initialize()
        m_ResizeCol = -1
        m_ResizeRow = -1
        m_Working = 0

        m_RowSpacing = 8
        m_ColumnSpacing = 8

        MyBase.Padding = New Padding(8)
        MyBase.BackColor = SystemColors.Control

        m_MinHeight = 32
        m_MinWidth = 32

        m_ResizeLightColor = System.Drawing.SystemColors.ControlLightLight
        m_ResizeShadowColor = System.Drawing.SystemColors.ControlDark

        m_ResizeLines = True

        m_ResizeIncrement = 8

    End Sub

    ''' <summary>
    ''' Runs on each paint and only reads the grid sizes and the run lists built by the last
    ''' ComputeLayout.
    ''' </summary>
    Private Sub DrawLines(ByVal g As Drawing.Graphics)
        Dim X As Short
        Dim Y As Short
        If Not g Is Nothing Then
            Dim W As Integer
            Dim H As Integer
            Dim LightPen As Drawing.Pen
            Dim ShadowPen As Drawing.Pen
            Dim Row, Col As Short
            Dim I As Short
            W = MyBase.Width - 1
            H = MyBase.Height - 1
            LightPen = New Drawing.Pen(Me.m_ResizeLightColor)
            ShadowPen = New Drawing.Pen(Me.m_ResizeShadowColor)
            ' In the designer, every row and column gets a plain guide line, including the one
            ' after the last row or column, whether it can be resized or not.
            If Me.DesignMode Then
                For Row = 0 To Me.m_Rows.Count - 1
                    ' The line sits in the middle of the gap after the row. For example, Ending
                    ' 100 with spacing 8 puts it at 104.
                    Y = CShort(Me.m_Rows.Item(Row).Ending + (Me.m_RowSpacing / 2))
                    g.DrawLine(ShadowPen, MyBase.DisplayRectangle.Left, Y, MyBase.DisplayRectangle.Right, Y)
                Next Row
                For Col = 0 To Me.m_Columns.Count - 1
                    X = CShort(Me.m_Columns.Item(Col).Ending + (Me.m_ColumnSpacing / 2))
                    g.DrawLine(ShadowPen, X, MyBase.DisplayRectangle.Top, X, MyBase.DisplayRectangle.Bottom)
                Next Col
            ElseIf Me.m_ResizeLines Then
                For Row = 0 To Me.m_Rows.Count - 1
                    For I = 0 To Me.m_RowLines.Item(Row).Count - 1
                        With Me.m_RowLines.Item(Row).Item(I)
                            ' Each run of column indices is drawn from the Start of its first
                            ' column to the Ending of its last column.
                            DrawResizeLineH(g, ShadowPen, LightPen, Me.m_Columns.Item(.Start).Start, Me.m_Columns.Item(.End).Ending, CInt(Me.m_Rows.Item(Row).Ending + (Me.m_RowSpacing / 2)))
                        End With
                    Next I
                Next Row
                For Col = 0 To Me.m_Columns.Count - 1
                    For I = 0 To Me.m_ColumnLines.Item(Col).Count - 1
                        With Me.m_ColumnLines.Item(Col).Item(I)
                            DrawResizeLineV(g, ShadowPen, LightPen, CInt(Me.m_Columns.Item(Col).Ending + (Me.m_ColumnSpacing / 2)), Me.m_Rows.Item(.Start).Start, Me.m_Rows.Item(.End).Ending)
                        End With
                    Next I
                Next Col
            End If
            LightPen.Dispose()
            ShadowPen.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the divider runs from scratch. A resizable row's divider begins covering every
    ''' column, and a resizable column's divider begins covering every row; each cell that spans
    ''' several rows or columns then cuts the dividers inside it.
    ''' </summary>
    Private Sub ComputeLines()
        Dim Col As Integer
        Dim Row As Integer
        Dim I As Integer

        Dim Cell As TorrolinLayoutCell

        ' Reset the lines
        Me.m_ColumnLines.ReDimension(Me.m_Columns.Count)
        Me.m_RowLines.ReDimension(Me.m_Rows.Count)
        ' Non-resizable rows get an empty list, so no etched line is drawn below them.
        For Row = 0 To Me.m_Rows.Count - 1
            If Me.m_Rows.CanResize(Row) Then
                Me.m_RowLines.Item(Row) = New LineSegmentMulti(0, Me.m_Columns.Count - 1)
            Else
                Me.m_RowLines.Item(Row) = New LineSegmentMulti()
            End If
        Next Row
        For Col = 0 To Me.m_Columns.Count - 1
            If Me.m_Columns.CanResize(Col) Then
                Me.m_ColumnLines.Item(Col) = New LineSegmentMulti(0, Me.m_Rows.Count - 1)
            Else
                Me.m_ColumnLines.Item(Col) = New LineSegmentMulti()
            End If
        Next Col

        ' Remove lines from the table
        For I = 0 To Me.Controls.Count - 1
            If TypeOf Me.Controls.Item(I) Is TorrolinLayoutCell Then
                Cell = CType(Me.Controls.Item(I), TorrolinLayoutCell)
                ' A cell spanning several rows cuts the dividers between those rows at every
                ' column it spans, so no line is drawn through the cell. If the span runs past the
                ' grid, the call lands on the unattached list from Item and has no effect.
                If Cell.RowSpan > 1 Then
                    For Row = 0 To Cell.RowSpan - 2
                        For Col = 0 To Cell.ColumnSpan - 1
                            Me.m_RowLines.Item(Cell.Row + Row).RemovePoint(Cell.Column + Col)
                        Next Col
                    Next Row
                End If
                ' Same cutting for column dividers. Example: a cell at row 2 spanning 3 columns
                ' from column 1 removes row 2 from the dividers after columns 1 and 2.
                If Cell.ColumnSpan > 1 Then
                    For Col = 0 To Cell.ColumnSpan - 2
                        For Row = 0 To Cell.RowSpan - 1
                            Me.m_ColumnLines.Item(Cell.Column + Col).RemovePoint(Cell.Row + Row)
                        Next Row
                    Next Col
                End If
            End If
        Next I

    End Sub

    Private Sub DrawResizeLineH(ByVal G As System.Drawing.Graphics, ByVal ShadowPen As System.Drawing.Pen, ByVal LightPen As System.Drawing.Pen, ByVal X1 As Integer, ByVal X2 As Integer, ByVal Y As Integer)
        G.DrawLine(LightPen, X1, Y, X2, Y)
        G.DrawLine(ShadowPen, X1, Y + 1, X2, Y + 1)
    End Sub

    Private Sub DrawResizeLineV(ByVal G As System.Drawing.Graphics, ByVal ShadowPen As System.Drawing.Pen, ByVal LightPen As System.Drawing.Pen, ByVal X As Integer, ByVal Y1 As Integer, ByVal Y2 As Integer)
        G.DrawLine(ShadowPen, X, Y1, X, Y2)
        G.DrawLine(LightPen, X + 1, Y1, X + 1, Y2)
    End Sub

    ''' <summary>
    ''' Applies one drag step. The pointer is snapped down to a multiple of ResizeIncrement and the
    ''' row or column is resized by the distance from the last applied position. The layout is
    ''' recomputed only if a resize was accepted.
    ''' </summary>
    Private Sub HandleMouseMove(ByRef X As Single, ByRef Y As Single)
        Dim Changed As Boolean
        Dim Diff As Single
        Dim Resizing As Boolean
        Dim Pos As Integer
        Changed = False
        If Me.m_ResizeRow <> -1 Then
            ' Example: Y 37 with increment 8 snaps to 32. After the press the reference is the raw
            ' press position, so the first step can be an odd amount.
            Pos = CInt(Int(Y / Me.m_ResizeIncrement) * Me.m_ResizeIncrement)
            Diff = Pos - Me.m_ResizeY
            ' The reference position only moves when ResizeGridItem accepts the change, so a
            ' refused step is tried again on the next move.
            If Diff <> 0 And Me.m_Rows.ResizeGridItem(Me.m_ResizeRow, CInt(Diff)) Then
                Me.m_ResizeY = Pos
                Changed = True
            End If
            Resizing = True
        End If
        If Me.m_ResizeCol <> -1 Then
            Pos = CInt(Int(X / Me.m_ResizeIncrement) * Me.m_ResizeIncrement)
            Diff = Pos - Me.m_ResizeX
            If Diff <> 0 And Me.m_Columns.ResizeGridItem(Me.m_ResizeCol, CInt(Diff)) Then
                Me.m_ResizeX = Pos
                Changed = True
            End If
            Resizing = True
        End If
        If Changed Then
            Call ComputeLayout()
            Me.Refresh()
        End If
    End Sub

    <System.ComponentModel.Description("The number of rows in the table.")> _
    Public Property RowCount() As Short
        Get
            Return Me.m_Rows.Count
        End Get
        Set(ByVal Value As Short)
            ' At least one row is kept.
            If Value < 1 Then Value = 1
            Me.m_Rows.ReDimension(Value)
            Call ComputeLayout()
            Me.Refresh()
        End Set
    End Property

    <System.ComponentModel.Description("The number of columns in the table.")> _
    Public Property ColumnCount() As Short
        Get
            Return Me.m_Columns.Count
        End Get
        Set(ByVal Value As Short)
            If Value < 1 Then Value = 1
            Me.m_Columns.ReDimension(Value)
            Call ComputeLayout()
            Me.Refresh()
        End Set
    End Property

    <System.ComponentModel.Description("Number of pixels displayed between each column.")> _
    Public Property ColumnSpacing() As Short
        Get
            Return Me.m_ColumnSpacing
        End Get
        Set(ByVal Value As Short)
            ' Changing the spacing does not run a layout here; it takes effect on the next
            ' ComputeLayout.
            If Value < 0 Then
                Me.m_ColumnSpacing = 0
            Else
                Me.m_ColumnSpacing = Value
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Number of pixels displayed between each row.")> _
    Public Property RowSpacing() As Short
        Get
            Return Me.m_RowSpacing
        End Get
        Set(ByVal Value As Short)
            If Value < 0 Then
                Me.m_RowSpacing = 0
            Else
                Me.m_RowSpacing = Value
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Minimum height of the table.")> _
    Public Property MinHeight() As Short
        Get
            Return Me.m_MinHeight
        End Get
        Set(ByVal Value As Short)
            If Value < 0 Then
                Me.m_MinHeight = 0
            Else
                Me.m_MinHeight = Value
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Minimum width of the table.")> _
    Public Property MinWidth() As Short
        Get
            Return Me.m_MinWidth
        End Get
        Set(ByVal Value As Short)
            If Value < 0 Then
                Me.m_MinWidth = 0
            Else
                Me.m_MinWidth = Value
            End If
        End Set
    End Property

    <System.ComponentModel.Description("The increment value used with resizing cells.")> _
    Public Property ResizeIncrement() As Short
        Get
            Return Me.m_ResizeIncrement
        End Get
        Set(ByVal Value As Short)
            ' A minimum of 1 keeps the snapping division in HandleMouseMove away from zero.
            If Value < 1 Then
                Me.m_ResizeIncrement = 1
            Else
                Me.m_ResizeIncrement = Value
            End If
        End Set
    End Property

    <System.ComponentModel.Description("The highlight color used to draw the resize bar between cells.")> _
    Public Property ResizeLightColor() As Drawing.Color
        Get
            Return Me.m_ResizeLightColor
        End Get
        Set(ByVal Value As Drawing.Color)
            Me.m_ResizeLightColor = Value
        End Set
    End Property

    <System.ComponentModel.Description("The shadow color used to draw the resize bar between cells.")> _
    Public Property ResizeShadowColor() As Drawing.Color
        Get
            Return Me.m_ResizeShadowColor
        End Get
        Set(ByVal Value As Drawing.Color)
            Me.m_ResizeShadowColor = Value
        End Set
    End Property

    <System.ComponentModel.Description("If a row or column can be resized, the table will display a etched line.")> _
    Public Property ResizeLines() As Boolean
        Get
            Return Me.m_ResizeLines
        End Get
        Set(ByVal Value As Boolean)
            Me.m_ResizeLines = Value
        End Set
    End Property

    ''' <summary>
    ''' Height left for the rows once the gaps between them are taken out. Example: a display height
    ''' of 200 with 3 rows and spacing 8 gives 200 - 16 = 184. It is 0 when the control is below
    ''' MinHeight or the gaps use up all the space.
    ''' </summary>
    Private Function GetInsideHeight() As Integer
        If Me.Height < Me.m_MinHeight Then
            Return 0
        Else
            GetInsideHeight = MyBase.DisplayRectangle.Height - Me.m_RowSpacing * (Me.m_Rows.Count - 1)
            If GetInsideHeight < 0 Then GetInsideHeight = 0
        End If
    End Function

    Private Function GetInsideWidth() As Integer
        If Me.Width < Me.m_MinWidth Then
            Return 0
        Else
            GetInsideWidth = MyBase.DisplayRectangle.Width - Me.m_ColumnSpacing * (Me.m_Columns.Count - 1)
            If GetInsideWidth < 0 Then GetInsideWidth = 0
        End If
    End Function

    ''' <summary>
    ''' The order matters: cells are placed using the sizes CalculateGrid produces, and the divider
    ''' lines are derived afterwards.
    ''' </summary>
    Private Sub ComputeLayout()
        Call CalculateGrid()
        Call AlignCells()
        Call ComputeLines()
    End Sub

    ''' <summary>
    ''' Moves and sizes each cell to cover its span of grid rows and columns, then lets the cell
    ''' arrange its own contents.
    ''' </summary>
    Public Sub AlignCells()
        Dim I As Short
        Dim X, Y, W, H As Integer
        Dim Control As Control
        Dim Cell As TorrolinLayoutCell
        For I = 0 To Me.Controls.Count - 1
            Control = Me.Controls.Item(I)
            If TypeOf Control Is TorrolinLayoutCell Then
                Cell = CType(Control, TorrolinLayoutCell)
                With Cell
                    If .Row >= 0 And .Row < Me.m_Rows.Count And .Column >= 0 And .Column < Me.m_Columns.Count Then
                        X = Me.m_Columns.Item(.Column).Start
                        W = Me.m_Columns.GetSpanSize(.Column, .ColumnSpan)
                        Y = Me.m_Rows.Item(.Row).Start
                        H = Me.m_Rows.GetSpanSize(.Row, .RowSpan)
                        ' A cell whose anchor is outside the grid, or whose span works out to no
                        ' area, keeps its previous bounds.
                        If W > 0 And H > 0 Then
                            .Location = New Drawing.Point(X, Y)
                            .Size = New Drawing.Size(W, H)
                            .AlignControls()
                        End If
                    End If
                End With
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Chooses a resize cursor from whether the pointer is over a row gap, a column gap or both.
    ''' During a drag, the dragged axis counts as active wherever the pointer is.
    ''' </summary>
    Private Sub UpdatePointer(ByRef X As Single, ByRef Y As Single)
        Dim C As Boolean
        Dim R As Boolean
        If Me.m_ResizeRow = -1 Then
            R = Me.m_Rows.FindResizeGridItem(Y, Me.m_RowSpacing) <> -1
        Else
            R = True
        End If
        If Me.m_ResizeCol = -1 Then
            C = Me.m_Columns.FindResizeGridItem(X, Me.m_ColumnSpacing) <> -1
        Else
            C = True
        End If
        Dim P As System.Windows.Forms.Cursor
        If C And R Then
            P = System.Windows.Forms.Cursors.SizeAll
        ElseIf R Then
            P = System.Windows.Forms.Cursors.SizeNS
        ElseIf C Then
            P = System.Windows.Forms.Cursors.SizeWE
        Else
            P = System.Windows.Forms.Cursors.[Default]
        End If
        ' The cursor is assigned only when it changes, to avoid setting it on every move.
        If MyBase.Cursor IsNot P Then
            MyBase.Cursor = P
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds row and column sizes. It clears each one, merges in the options and minimum size of
    ''' every cell that occupies exactly one row or column, and then has each list distribute the
    ''' inside size starting at the padding offset.
    ''' </summary>
    Private Sub CalculateGrid()
        Dim I As Short
        For I = 0 To Me.m_Rows.Count - 1 'Reset the grid widths and heights
            Me.m_Rows.Item(I).Reset()
        Next I
        For I = 0 To Me.m_Columns.Count - 1
            Me.m_Columns.Item(I).Reset()
        Next I
        For I = 0 To Me.Controls.Count - 1 ' Find Row & Column span minimum values
            Dim Control As Control
            Dim Cell As TorrolinLayoutCell
            Dim H, W As Integer
            Control = Me.Controls.Item(I)
            If TypeOf Control Is TorrolinLayoutCell Then
                Cell = CType(Control, TorrolinLayoutCell)
                ' Cells spanning several rows add nothing to a row's minimum, and cells anchored
                ' outside the grid are ignored.
                If Cell.RowSpan = 1 And (Cell.Row >= 0 And Cell.Row < Me.m_Rows.Count) Then
                    H = Cell.GetMinHeight()
                    Me.m_Rows.Item(Cell.Row).MergeOptions(Cell.RowOptions, H)
                End If
                If Cell.ColumnSpan = 1 And (Cell.Column >= 0 And Cell.Column < Me.m_Columns.Count) Then
                    W = Cell.GetMinWidth()
                    Me.m_Columns.Item(Cell.Column).MergeOptions(Cell.ColumnOptions, W)
                End If
            End If
        Next
        ' With no rows or columns there is nothing to distribute, so CalculateSizes is not called.
        If Me.m_Rows.Count >= 1 Then
            Call Me.m_Rows.CalculateSizes(Me.GetInsideHeight, MyBase.Padding.Top, Me.m_RowSpacing)
        End If
        If Me.m_Columns.Count >= 1 Then
            Call Me.m_Columns.CalculateSizes(Me.GetInsideWidth, MyBase.Padding.Left, Me.m_ColumnSpacing)
        End If
    End Sub

    Private Sub LayoutTable_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' During a drag the resize cursor is kept even after the pointer leaves the control.
        If Me.m_ResizeRow = -1 And Me.m_ResizeCol = -1 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' A press on a gap starts a drag. A press where a row gap and a column gap cross starts both,
    ''' so both axes move together.
    ''' </summary>
    Private Sub LayoutTable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim Index As Short
        Index = Me.m_Rows.FindResizeGridItem(e.Y, Me.m_RowSpacing)
        If Index <> -1 Then
            Me.m_ResizeRow = Index
            Me.m_ResizeY = e.Y
        End If
        Index = Me.m_Columns.FindResizeGridItem(e.X, Me.m_ColumnSpacing)
        If Index <> -1 Then
            Me.m_ResizeCol = Index
            Me.m_ResizeX = e.X
        End If
    End Sub

    Private Sub LayoutTable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Skipped while a layout pass is running. Resizing happens only with a button held, but
        ' the cursor is updated on every move.
        If Me.m_Working = 0 Then
            Me.m_Working += 1
            If e.Button <> Windows.Forms.MouseButtons.None Then
                Call HandleMouseMove(e.X, e.Y)
            End If
            Call Me.UpdatePointer(e.X, e.Y)
            Me.m_Working -= 1
        End If
    End Sub

    Private Sub LayoutTable_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Any release ends both drags, whether or not one had started.
        Me.m_ResizeRow = -1
        Me.m_ResizeCol = -1
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub LayoutTable_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Enforcing the minimums by setting Width or Height raises Resize again inside this
        ' handler; the m_Working guard below keeps that nested call from computing the layout.
        If MyBase.Width < Me.m_MinWidth Then
            MyBase.Width = Me.m_MinWidth
        End If
        If MyBase.Height < Me.m_MinHeight Then
            MyBase.Height = Me.m_MinHeight
        End If

        Me.m_Left = MyBase.Left
        Me.m_Top = MyBase.Top
        Me.m_Width = MyBase.Width
        Me.m_Height = MyBase.Height

        If Me.m_Working = 0 Then ' lots of re-entry so make sure we handle only the last one
            Me.m_Working += 1 ' Start blocking re-entry
            ComputeLayout()
            MyBase.Refresh()
            Me.m_Working -= 1 ' End blocking re-entry
        End If
    End Sub

    ''' <summary>
    ''' Mono scales the cells for the form's font after the table has placed them, which leaves
    ''' them too large; the layout that follows puts them back on the grid.
    ''' </summary>
    Private Sub LayoutTable_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' Unlike Resize, this handler does not repaint, because the Layout event is followed by
        ' painting anyway.
        If Me.m_Working = 0 Then
            Me.m_Working += 1
            ComputeLayout()
            Me.m_Working -= 1
        End If
    End Sub

    Private Sub LayoutTable_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call DrawLines(e.Graphics)
    End Sub

    ''' <summary>
    ''' Entry point used by a cell whose settings changed, so the whole grid is measured again and
    ''' repainted.
    ''' </summary>
    Friend Sub NotifyCellChanged()
        Call Me.ComputeLayout()
        Me.Refresh()
    End Sub

End Class

''' <summary>
''' One row or column: its merged size options, its computed Start and Ending positions, and an
''' Offset that drag resizing adjusts.
''' </summary>
Friend Class TableSpanSize
    Inherits SpanSizeOptions

    ''' <summary>
    ''' Signed adjustment applied by ShrinkBy and GrowBy. Reset does not clear it, so drag changes
    ''' survive a relayout's reset.
    ''' </summary>
    Friend Offset As Integer
    Friend CalcSize As Integer
    Friend CanShrink As Boolean
    Friend Start As Integer
    Friend Ending As Integer
    Friend Size As Integer
    Friend SecondResizeIndex As Short

    ''' <summary>
    ''' Returns the options to AutoSize, resizable and minimum 0 before the cells are merged in
    ''' again. Offset, Start and Ending are left untouched.
    ''' </summary>
    Friend Sub Reset()
        Me.MinSize = 0
        Me.MeasureBy = MeasureScale.AutoSize
        Me.MeasureUnits = 0
        Me.Resizable = True
        Me.CalcSize = 0
        Me.CanShrink = False
        Me.Size = 0
        Me.SecondResizeIndex = -1
    End Sub

    ''' <summary>
    ''' Example: an AutoSize row merged with a Percent 30 cell becomes Percent 30. A Fixed 50 cell
    ''' then makes it Fixed 50, and a later Percent 80 cell changes nothing.
    ''' </summary>
    Friend Sub MergeOptions(ByVal Second As SpanSizeOptions, ByVal MinSize As Integer)
        ' Given the current settings and a new row / column setting merge the settings into
        ' the current settings keeping the best possible settings
        ' AutoSize -> Percent -> Fixed
        ' increasing Seniority of settings
        Select Case Second.MeasureBy
            Case MeasureScale.Fixed
                ' Percent units are no pixel size, so a first fixed cell starts from its own units.
                If Me.MeasureBy <> MeasureScale.Fixed Then Me.MeasureUnits = 0
                Me.MeasureBy = MeasureScale.Fixed
                If Me.MeasureUnits < Second.MeasureUnits Then
                    Me.MeasureUnits = Second.MeasureUnits
                End If
            Case MeasureScale.Percent
                If Me.MeasureBy <> MeasureScale.Fixed Then
                    Me.MeasureBy = MeasureScale.Percent
                    If Me.MeasureUnits < Second.MeasureUnits Then
                        Me.MeasureUnits = Second.MeasureUnits
                    End If
                End If
            Case MeasureScale.AutoSize
                ' Nothing : Every setting is better than this setting
        End Select
        ' The row or column keeps the largest minimum size among its cells.
        If Me.MinSize < MinSize Then
            Me.MinSize = MinSize
        End If
        ' A single non-resizable cell makes the whole row or column non-resizable.
        If Not Second.Resizable Then
            Me.Resizable = False
        End If
    End Sub

    ''' <summary>
    ''' Shrinks through Offset but never below MinSize, and returns the amount actually taken.
    ''' Example: Size 40, MinSize 32 and Change 16 take only 8; at or below MinSize it takes 0.
    ''' </summary>
    Friend Function ShrinkBy(ByVal Change As Integer) As Integer
        If Me.Size <= Me.MinSize Then
            Return 0
        ElseIf Me.Size - Change < Me.MinSize Then
            Change = Me.Size - Me.MinSize
        End If
        Me.Offset -= Change
        Return Change
    End Function

    ''' <summary>
    ''' Growth has no upper limit here, and the full Change is always applied and returned.
    ''' </summary>
    Friend Function GrowBy(ByVal Change As Integer) As Integer
        Me.Offset += Change
        Return Change
    End Function

End Class
