' A Windows Forms user control that draws a scrollable table onto the picTable surface and manages
' its own two scroll bars. Rows live in RowList and columns in ColumnList; edits to either call
' back through NotifyRowAdded, NotifyRowUpdated and NotifyColumnUpdated, which remeasure content
' widths, recompute column offsets and repaint. Painting runs DrawTable, then DrawHeaders and
' DrawRow, then DrawCell, which lays the text out with DrawTextConfig and draws it with DrawText
' or with DrawTextKeyword, which colours each piece its column's KeywordSet finds. The scroll
' position, the rows shown and the column offsets are shared state that ComputeBoundries pulls
' back into range on every refresh. BeginPopulate and EndPopulate bracket bulk loading so that
' measuring and repainting happen once at the end.
Option Compare Text
Option Explicit On

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Windows.Forms.Appearance

#Region " CodeTable"
Partial Public Class CodeTable
    Inherits System.Windows.Forms.UserControl

#Region " EVENTS "
    ''' <summary>
    ''' Raised from a mouse click on the table surface only when the point is below the header and
    ''' inside some column's span. RowIndex is an absolute index, already offset by the scroll
    ''' position, and ColumnIndex comes from the columns' cached right edges.
    ''' </summary>
    Public Event RowClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
    ''' <summary>
    ''' Same hit test as RowClicked. The MouseDown handler has already run its row selection by the
    ''' time this is raised.
    ''' </summary>
    Public Event RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
#End Region

#Region " PRIVATE LOCALS "
    ''' <summary>
    ''' Passed as the layout width to every MeasureString call, so the width returned is the text's
    ''' full width, not one limited to a cell.
    ''' </summary>
    Private Const MEASURE_MAX As Integer = 1000000
    Private Const ELLIPSIS As Char = "…"c
    Private m_RowStart As Integer                       ''Top row that's displayed
    Private m_RowsDisplayed As Integer                  ''Number of complete rows displayed ( ignoring header )
    ''' <summary>
    ''' Pixels scrolled to the right. It is subtracted from the first column's left edge, and
    ''' ComputeBoundries keeps it between 0 and the total column width minus the client width.
    ''' </summary>
    Private m_ColumnOffsetX As Integer                  ''Column the first column starts on, simulates scroll right
    Private m_ColumnsDisplayed As Integer               ''Number of COMPLETE columns displayed
    ''' <summary>
    ''' Set by CalcColumnMetrics to the sum of every column's width after each is raised to its
    ''' MinWidth. RefreshScrollbars and ComputeBoundries compare it with the client width to decide
    ''' whether horizontal scrolling is possible.
    ''' </summary>
    Private m_ColumnDisplayMax As Integer               ''Total width of all visible columns 

    ''' <summary>
    ''' Which end of a cell's text stays anchored. RightToLeft draws characters backwards from the
    ''' right edge, so the end of a too-wide string stays in view.
    ''' </summary>
    Private Enum DirectionConfig
        LeftToRight
        RightToLeft
    End Enum
    ''' <summary>
    ''' Shared by every measuring and drawing call, so the widths measured match the widths drawn.
    ''' </summary>
    Private m_TextFormat As Drawing.StringFormat
    Private m_HeaderStyle As TextStyle
    Private m_HeaderBorderColor As TextStyleColor
    Private m_SelectionStyle As TextStyle
    Private m_GridColumnColor As TextStyleColor
    Private m_GridRowColor As TextStyleColor
    ''' <summary>
    ''' Holds the selected rows for the selection logic. Each Row also carries its own Selected
    ''' flag; ProcessRowSelect, SelectSingleRow and ClearAllSelected keep the two in step.
    ''' </summary>
    Private m_SelectedRows As New RowList

    Private m_RowHeight As Integer                      ''Height of every row
    Private m_HeaderHeight As Integer                   ''Height of the header
    Private m_HeaderPadding As Integer                  ''Vertical padding for the header

    Private m_Rows As New RowList                       ''Accessor Row
    Private m_Columns As New ColumnList

    Private m_RowMinHeight As Int16                     ''Minimum row height ( minimum height of a row )
    Private m_RowPadding As Int16                       ''Vertical padding for each row outside the height of the text for that row, total height is padding*2 + lineheight
    Private m_ColumnPadding As Int16                    ''Horizontal padding for each column outside the width of text in the column, total width is padding*2 + pixelwidth

    ''' <summary>
    ''' In Toggle mode a value of 1 acts as single selection, and any larger value caps how many
    ''' rows can be held. Setting the property clears the current selection.
    ''' </summary>
    Private m_SelectMax As Integer                      ''Maximum number of rows that may be selected, 0 = no selction
    Private m_TableBackColor As Color                   ''Background color under all rows 
    Private m_SelectMode As SelectionMode               ''Selection mode

    ''' <summary>
    ''' Re-entrancy counter for the scroll bar ValueChanged handlers. Their RefreshTable call
    ''' assigns the scroll bars' Value again, and the counter stops that from starting another
    ''' round.
    ''' </summary>
    Private m_Working As Integer = 0
    ''' <summary>
    ''' -1 means no column drag is in progress. MouseDown sets it from GetResizeColumn and MouseUp
    ''' clears it.
    ''' </summary>
    Private m_ResizeColumn As Integer                   ''Column used for resize
    ''' <summary>
    ''' Created once from picTable and used only by UpdateContentWidth. Painting uses the Graphics
    ''' that comes with each Paint event instead.
    ''' </summary>
    Private m_Graphics As Graphics                      ''Temporary DC used for measuring strings

    Private m_Populating As Boolean                     ''Currently populating table object, freeze updating/refresh until done
    Private m_PopulateFrom As Integer                   ''First row EndPopulate measures: the row count at BeginPopulate, lowered by adds before it
#End Region

#Region " CONSTRUCTOR "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Initialize()
    End Sub
    ''' <summary>
    ''' The order matters here: picTable must already exist from InitializeComponent before its
    ''' Graphics is taken, and HeaderPadding must be set before ComputeHeaderHeight reads it. The
    ''' row height is not computed here and stays 0 until a column notification or a padding setter
    ''' computes it, so DrawTable draws no rows until then.
    ''' </summary>
    Private Sub Initialize()
        Me.m_SelectionStyle = New TextStyle(System.Drawing.SystemColors.HighlightText, System.Drawing.SystemColors.Highlight)

        Me.m_HeaderStyle = New TextStyle(Drawing.SystemColors.ControlText, System.Drawing.SystemColors.Control)
        Me.m_HeaderBorderColor = New TextStyleColor(Drawing.SystemColors.ControlDark)
        ' Both grid pens start as the same opaque grey.
        Me.m_GridColumnColor = New TextStyleColor(Drawing.Color.FromArgb(255, 192, 192, 192))
        Me.m_GridRowColor = New TextStyleColor(Drawing.Color.FromArgb(255, 192, 192, 192))

        Me.m_TableBackColor = Color.White

        ' Starts from GenericTypographic, which leaves out the extra space the default format adds
        ' around text. Keyword pieces are measured one at a time and drawn side by side, so that
        ' space would open gaps between them.
        Me.m_TextFormat = New Drawing.StringFormat(Drawing.StringFormat.GenericTypographic)
        With Me.m_TextFormat
            .Alignment = Drawing.StringAlignment.Near
            ' NoWrap keeps every cell on one line. MeasureTrailingSpaces makes spaces at the end
            ' of a keyword piece count in its width, so the next piece starts after them.
            .FormatFlags = Drawing.StringFormatFlags.FitBlackBox Or Drawing.StringFormatFlags.MeasureTrailingSpaces Or Drawing.StringFormatFlags.NoWrap
            ' Text reaching the edge of its rectangle is cut at a character, with no ellipsis
            ' added.
            .Trimming = Drawing.StringTrimming.Character
        End With

        Me.m_Graphics = Me.picTable.CreateGraphics

        Me.m_HeaderPadding = 4
        Me.m_RowPadding = 4
        Me.m_ColumnPadding = 4
        ComputeHeaderHeight()
        Me.m_SelectMode = SelectionMode.Highlight
        Me.m_ResizeColumn = -1

        ' With the owners set, adding to these lists and editing rows or columns call back into
        ' this control.
        Me.m_Rows.Owner = Me
        Me.m_SelectedRows.Owner = Me
        Me.m_Columns.Owner = Me

        Me.m_Populating = False
        Me.m_Working = 0

    End Sub
#End Region

#Region " PRIVATE FUNCTIONS "

#Region " notify modified "
    ''' <summary>
    ''' Takes the tallest column font, raises it to RowMinHeight, then adds padding to both sides.
    ''' For example, column fonts 13 and 15 high with RowMinHeight 0 and RowPadding 4 give 15 + 8 =
    ''' 23. With no columns the height is just the minimum plus padding.
    ''' </summary>
    Private Sub ComputeRowHeight()
        ''----------------------------------------------------------------------------------------------------
        '' PURPOSE: Calculates and caches the visual line height required to show all text
        ''----------------------------------------------------------------------------------------------------
        Dim RowHeight As Integer
        Dim i As Integer

        m_RowHeight = 0

        For i = 0 To Me.m_Columns.Count - 1
            RowHeight = m_Columns(i).Font.Height
            If RowHeight > m_RowHeight Then
                m_RowHeight = RowHeight
            End If
        Next

        If m_RowHeight < m_RowMinHeight Then
            m_RowHeight = m_RowMinHeight
        End If

        m_RowHeight = m_RowHeight + m_RowPadding * 2

    End Sub
    Private Sub ComputeHeaderHeight()
        ' The header uses the control font, not the column fonts: 13 + 4 * 2 = 21. It is computed
        ' when the control is created and again from the Font, ColumnPadding and HeaderPadding
        ' setters.
        m_HeaderHeight = Me.Font.Height + m_HeaderPadding * 2
    End Sub
    ''' <summary>
    ''' ContentWidth is a running maximum and only grows. A column's Width grows only when
    ''' ExpandToContents is on. For example, text measuring 50 with ColumnPadding 4 needs 50 + 8 + 1
    ''' = 59: a 64-wide column keeps its width, while a 40-wide column becomes 59. Columns the row
    ''' has no cell for read back an empty string through Row.Item.
    ''' </summary>
    Private Sub UpdateContentWidth(ByVal R As Row)
        Dim i As Integer
        Dim TextWidth As Integer
        Dim NewWidth As Integer
        Dim Item As Object

        For i = 0 To Me.m_Columns.Count - 1
            With Me.m_Columns(i)
                Item = R(i)
                If Item Is Nothing Then
                    TextWidth = 0
                ElseIf TypeOf Item Is Image Then
                    ' A late-bound read of the image's pixel width; images are drawn unscaled, so
                    ' this is their true span.
                    TextWidth = Item.width
                Else
                    ' Measured with the column's own font and the shared format, the same way
                    ' DrawTextConfig measures before drawing.
                    TextWidth = CInt(Me.m_Graphics.MeasureString(Item.ToString, .Font, CodeTable.MEASURE_MAX, Me.m_TextFormat).Width)
                End If

                If TextWidth > .ContentWidth Then
                    .ContentWidth = TextWidth
                End If

                ' Padding goes on both sides, plus one pixel, which matches the one pixel
                ' CalcColumnMetrics takes back when it works out the inclusive right edge.
                NewWidth = .ContentWidth + Me.m_ColumnPadding * 2 + 1
                If .Width < NewWidth And .ExpandToContents Then
                    .Width = NewWidth
                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Lays the columns out left to right from the scroll offset. For example, with offset 0, a
    ''' 64-wide column and a 30-wide column whose MinWidth is 40, the second column is raised to 40,
    ''' the right edges become 63 and 103, and ColumnDisplayMax is 104. The right edges are in
    ''' screen coordinates and feed the hit tests in GetColumn and GetResizeColumn.
    ''' </summary>
    Private Sub CalcColumnMetrics()
        Dim i As Integer
        Dim Left As Integer
        Dim ColumnWidth As Integer

        m_ColumnDisplayMax = 0
        Left = -m_ColumnOffsetX
        For i = 0 To m_Columns.Count - 1
            With m_Columns(i)
                ColumnWidth = .Width
                If ColumnWidth < .MinWidth Then
                    ColumnWidth = .MinWidth
                End If
                ' SetWidth is used rather than the Width property because the property's setter
                ' calls NotifyColumnUpdated, which would run this method again.
                .SetWidth(ColumnWidth)
                .OffsetRight = Left + ColumnWidth - 1
                m_ColumnDisplayMax = m_ColumnDisplayMax + ColumnWidth
                Left = Left + ColumnWidth
            End With
        Next

    End Sub
#End Region

#Region " alignment and refresh "
    ''------------------------------------------------------------------------
    '' align everything and resize the control without causing an infinite loop
    ''------------------------------------------------------------------------
    Private Sub AlignControls()
        ' The three child controls are repositioned with their layout suspended, then the scroll
        ' bars are recomputed to match the new size.
        picTable.SuspendLayout()
        hsTable.SuspendLayout()
        vsTable.SuspendLayout()
        With Me.picTable
            .Top = 0 : .Left = 0
            ' Leaves an 18-pixel strip at the right and bottom for the scroll bars. They take up
            ' that space even when they are disabled.
            .Height = Me.DisplayRectangle.Height - 18
            .Width = Me.DisplayRectangle.Width - 18
        End With
        With hsTable
            .Top = Me.DisplayRectangle.Bottom - 18 : .Left = 0
            .Height = 18
            .Width = Me.DisplayRectangle.Width - 18
        End With
        With vsTable
            .Top = 0 : .Left = Me.DisplayRectangle.Right - 18
            .Height = Me.DisplayRectangle.Height - 18
            .Width = 18
        End With

        ' Must come after the resizing, because ComputeBoundries reads picTable's new client size
        ' to work out how many rows fit.
        RefreshScrollbars()

        Me.picTable.ResumeLayout()
        Me.hsTable.ResumeLayout()
        Me.vsTable.ResumeLayout()
    End Sub
    ''' <summary>
    ''' The common repaint path used by almost every setter and notification. It re-lays out the
    ''' children, pulls the scroll state back into range, and then redraws at once through Refresh,
    ''' but only while the control is visible.
    ''' </summary>
    Private Sub RefreshTable()

        AlignControls()

        ''Don't update the graphics until everything is said and done
        If Me.Visible Then Me.picTable.Refresh()
    End Sub
    Private Sub CodeTable_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        RefreshTable()
    End Sub
#End Region

#Region " events "
    Private Sub picTable_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseClick
        Dim ClickedRow As Integer
        Dim ClickedColumn As Integer

        ClickedRow = Me.GetRow(e.Y)
        ClickedColumn = Me.GetColumn(e.X, e.Y)

        If ClickedRow <> -1 And ClickedColumn <> -1 Then
            RaiseEvent RowClicked(e, ClickedRow, ClickedColumn)
        End If

    End Sub
    Private Sub picTable_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseDoubleClick
        Dim ClickedRow As Integer
        Dim ClickedColumn As Integer

        ' Same resolution as the single-click handler: no event is raised over the header or
        ' outside every column.
        ClickedRow = Me.GetRow(e.Y)
        ClickedColumn = Me.GetColumn(e.X, e.Y)

        If ClickedRow <> -1 And ClickedColumn <> -1 Then
            RaiseEvent RowDoubleClicked(e, ClickedRow, ClickedColumn)
        End If

    End Sub
    ''' <summary>
    ''' Starts a column drag if the press lands on a resizable header border, and selects the row
    ''' under the pointer. The range check stops clicks in the empty area below the last row from
    ''' selecting anything.
    ''' </summary>
    Private Sub picTable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseDown
        Dim Row As Integer

        Me.m_ResizeColumn = GetResizeColumn(e.X, e.Y)

        Row = GetRow(e.Y)
        If Row >= 0 And Row < Me.m_Rows.Count Then
            With Me.m_Rows
                ProcessRowSelect(.Item(Row), True)
            End With
        End If

    End Sub
    ''' <summary>
    ''' Without a drag in progress this only changes the cursor over header borders. During a drag
    ''' the column's right edge follows the pointer, and widths at or below MinWidth are ignored, so
    ''' the column stops shrinking there. The drag calls CalcColumnMetrics directly rather than
    ''' NotifyColumnUpdated, so the row height is not recomputed while dragging.
    ''' </summary>
    Private Sub picTable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseMove
        Dim W As Integer

        ''------------------------------------------------------------
        '' handles drag and resize of column width
        ''------------------------------------------------------------
        If Me.m_ResizeColumn = -1 Then
            If GetResizeColumn(e.X, e.Y) = -1 Then
                Me.picTable.Cursor = System.Windows.Forms.Cursors.Arrow
            Else
                Me.picTable.Cursor = System.Windows.Forms.Cursors.SizeWE
            End If
        Else
            Me.picTable.Cursor = System.Windows.Forms.Cursors.SizeWE
            With Me.m_Columns(Me.m_ResizeColumn)
                ' New width is the old width plus the pointer's distance past the right edge. For
                ' example, Width 64 with OffsetRight 63 and the pointer at X 80 gives 64 + 17 =
                ' 81.
                W = .Width + (e.X - .OffsetRight)

                If W > .MinWidth Then
                    .SetWidth(W)
                    CalcColumnMetrics()
                    RefreshTable()
                End If
            End With
        End If

    End Sub
    Private Sub picTable_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTable.MouseUp
        Me.m_ResizeColumn = -1
    End Sub
    ''' <summary>
    ''' Every paint redraws the whole visible table from scratch, using the event's Graphics and its
    ''' clip.
    ''' </summary>
    Private Sub picTable_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picTable.Paint
        DrawTable(e.Graphics())
    End Sub
#End Region

#Region " ensure visible "
    ''' <summary>
    ''' For example, with m_RowStart 10 and 9 rows displayed, rows 10 through 18 count as visible.
    ''' </summary>
    Private Function IsRowVisible(ByVal Row As Integer) As Boolean
        Return Row >= m_RowStart And Row <= m_RowStart + m_RowsDisplayed - 1
    End Function
    ''' <summary>
    ''' Scrolls only when the row is out of view. When every row fits, the view goes back to the
    ''' top. While populating only m_RowStart changes and the repaint waits; ComputeBoundries clamps
    ''' the value on the next refresh.
    ''' </summary>
    Public Sub EnsureRowVisible(ByVal Row As Integer)

        If IsRowVisible(Row) = False Then
            If Me.m_RowsDisplayed >= m_Rows.Count Then
                Me.m_RowStart = 0
            ElseIf Row < Me.m_RowStart Then
                ' A row above the view becomes the top row; one below it becomes the bottom row.
                Me.m_RowStart = Row
            Else
                ' For example, with 9 rows displayed and target row 25, the top becomes 25 - 9 + 1
                ' = 17, so row 25 is the last full row.
                Me.m_RowStart = Row - m_RowsDisplayed + 1
            End If
            If Not Me.m_Populating Then
                RefreshTable()
            End If
        End If

    End Sub
#End Region

#Region " row selection "
    ''' <summary>
    ''' Clicked is True from MouseDown and False from NotifyRowUpdated, which runs after a row's
    ''' Selected property or content changes. In None mode the flag is always cleared. Highlight
    ''' acts only on clicks and makes the clicked row the only selection. In Toggle mode a click
    ''' flips the flag, and then the flag is reconciled with SelectedRows and SelectMax. Every path
    ''' ends in a repaint.
    ''' </summary>
    Friend Sub ProcessRowSelect(ByRef R As Row, ByVal Clicked As Boolean)
        With R
            Select Case Me.m_SelectMode
                Case SelectionMode.None
                    .SetSelected(False)
                Case SelectionMode.Highlight
                    If Clicked Then
                        SelectSingleRow(R)
                    End If
                Case SelectionMode.Toggle
                    If Clicked Then
                        R.SetSelected(Not R.Selected)
                    End If
                    If .Selected Then
                        ' A row already held is taken out first, so it is counted and held once.
                        Me.m_SelectedRows.Remove(R)
                        ' For example, with SelectMax 3 and three other rows held, a fourth row
                        ' toggled on finds the count already at 3, so its flag is turned back off.
                        ' A row that is already held is removed first, so confirming it again
                        ' re-adds it rather than dropping it.
                        If Me.m_SelectMax = 0 Then
                            .SetSelected(False)
                        ElseIf Me.m_SelectMax = 1 Then
                            SelectSingleRow(R)
                        ElseIf Me.m_SelectedRows.Count = Me.m_SelectMax Then
                            .SetSelected(False)
                        Else
                            Me.m_SelectedRows.Add(R)
                        End If
                    Else
                        Me.m_SelectedRows.Remove(R)
                    End If
            End Select
        End With
        RefreshTable()
    End Sub
#End Region

#Region " notify "
    ''------------------------------------------------------------------------
    '' Notification from a child component or collection
    ''------------------------------------------------------------------------    
    Friend Sub NotifyColumnUpdated()
        ' Skipped while populating; EndPopulate recomputes the column metrics but not the row
        ' height.
        If Not Me.m_Populating Then
            CalcColumnMetrics()
            ComputeRowHeight()
            RefreshTable()
        End If
    End Sub
    ''' <summary>
    ''' Content widths are measured even while populating, because EndPopulate measures only rows
    ''' from m_PopulateFrom on and an earlier row edited meanwhile would otherwise be missed.
    ''' Selection reconciling and repainting wait until populating is over.
    ''' </summary>
    Friend Sub NotifyRowUpdated(ByVal R As Row)
        UpdateContentWidth(R)

        If Not Me.m_Populating Then
            ProcessRowSelect(R, False)
            CalcColumnMetrics()
            RefreshTable()
        End If

    End Sub
    ''' <summary>
    ''' While populating, this only records the lowest index touched. For example, after
    ''' BeginPopulate with 10 rows, an Insert at index 2 lowers m_PopulateFrom to 2, and EndPopulate
    ''' then remeasures from row 2 onward.
    ''' </summary>
    Friend Sub NotifyRowAdded(ByVal Index As Integer)

        If Not Me.m_Populating Then
            UpdateContentWidth(Me.m_Rows.Item(Index))
            CalcColumnMetrics()
            RefreshTable()
        Else
            m_PopulateFrom = Math.Min(m_PopulateFrom, Index)
        End If

    End Sub
#End Region

#Region " clears "
    ''' <summary>
    ''' Column ContentWidth values and widths stay as they were; RefreshTable then pulls the scroll
    ''' position back into range for the now-empty list.
    ''' </summary>
    Public Sub ClearRows()
        Me.m_Rows.Clear()
        Me.m_SelectedRows.Clear()
        RefreshTable()
    End Sub
    ''' <summary>
    ''' Rows go too, because each cell is addressed by column position.
    ''' </summary>
    Public Sub ClearColumns()
        Me.m_Columns.Clear()
        Me.m_Rows.Clear()
        Me.m_SelectedRows.Clear()
        RefreshTable()
    End Sub
#End Region

#Region " drawing "

    ''' <summary>
    ''' A Nothing cell draws nothing, leaving the row background DrawRow already filled. Images skip
    ''' text layout entirely. Keyword colouring is used only when the caller does not ask for plain
    ''' text and the column has at least one keyword.
    ''' </summary>
    Private Sub DrawCell(ByRef g As Drawing.Graphics, _
                         ByVal Item As Object, _
                         ByVal Col As Column, _
                         ByVal Style As TextStyle, _
                         ByVal PlainText As Boolean, _
                         ByVal DrawTop As Integer, _
                         ByVal DrawLeft As Integer, _
                         ByVal DrawWidth As Integer, _
                         ByVal DrawHeight As Integer)

        Dim TextConfig As TextConfig

        If Item Is Nothing Then
            Return
        End If

        If TypeOf Item Is Image Then
            DrawImage(g, Item, Col.Align, DrawTop, DrawLeft, DrawWidth, DrawHeight)
            Return
        End If

        TextConfig = DrawTextConfig(g, Item.ToString, Col.Font, Col.Align, Col.Ellipsis, Style, DrawTop, DrawLeft, _
                                    DrawWidth, DrawHeight, Me.m_ColumnPadding, Me.m_RowPadding)

        If PlainText Or Col.Keywords.Count = 0 Then
            DrawText(g, Item.ToString, Col.Font, TextConfig, Style)
        Else
            DrawTextKeyword(g, Item.ToString, Col.Font, TextConfig, Style, Col.Keywords)
        End If

    End Sub
    ''' <summary>
    ''' The cell's area inside its padding, and the end the text is anchored to. Text that fits is
    ''' placed by its alignment; text that is too wide keeps the end that the ellipsis mode keeps
    ''' in view (Right cuts the tail, Left cuts the head).
    ''' </summary>
    Private Function DrawTextConfig(ByRef g As Drawing.Graphics, _
                                    ByVal Text As String, _
                                    ByVal DrawFont As Drawing.Font, _
                                    ByVal Align As ColumnAlign, _
                                    ByVal Ellipsis As EllipsisMode, _
                                    ByVal Style As TextStyle, _
                                    ByVal DrawTop As Integer, _
                                    ByVal DrawLeft As Integer, _
                                    ByVal DrawWidth As Integer, _
                                    ByVal DrawHeight As Integer, _
                                    ByVal PadX As Integer, _
                                    ByVal PadY As Integer) As TextConfig
        ' For example, a cell at left 100 that is 64 wide, with padding 4, has an inner area from
        ' 104 that is 56 wide; centred text 30 wide then gets a rectangle at 104 + 13 = 117 that
        ' is 31 wide. DrawText is False for empty text or a collapsed inner area, such as an
        ' 8-wide column with padding 4. When the text is too wide, EllipsisMode None behaves the
        ' same as Right.
        Dim Config As New TextConfig
        Dim TextWidth As Single
        Dim Inner As Drawing.RectangleF

        Inner = New Drawing.RectangleF(DrawLeft + PadX, DrawTop + PadY, DrawWidth - PadX * 2, DrawHeight - PadY * 2)
        Config.Rect = Inner
        Config.Direction = DirectionConfig.LeftToRight
        Config.DrawText = (Text <> "" And Inner.Width > 0 And Inner.Height > 0)
        If Not Config.DrawText Then Return Config

        ' Measured with the same font and format the drawing calls use, so the fit test agrees
        ' with what is painted.
        TextWidth = g.MeasureString(Text, DrawFont, CodeTable.MEASURE_MAX, Me.m_TextFormat).Width
        If TextWidth > Inner.Width Then
            If Ellipsis = EllipsisMode.Left Then Config.Direction = DirectionConfig.RightToLeft
        Else
            Select Case Align
                Case ColumnAlign.Right
                    Config.Direction = DirectionConfig.RightToLeft
                Case ColumnAlign.Center
                    ' The rectangle is narrowed to the text width plus one, so left-to-right
                    ' drawing starts at the centred position.
                    Config.Rect = New Drawing.RectangleF(Inner.Left + (Inner.Width - TextWidth) / 2, Inner.Top, TextWidth + 1, Inner.Height)
            End Select
        End If
        Return Config
    End Function

    ''' <summary>
    ''' Keywords.Parse splits the text into matches; a match with no Type uses the row's style, and
    ''' each other match uses its keyword's style. Each piece is filled with its own background and
    ''' drawn in its own foreground, so the row background shows only where no piece covers it.
    ''' </summary>
    Private Sub DrawTextKeyword(ByRef g As Drawing.Graphics, _
                                ByRef Text As String, _
                                ByVal DrawFont As Drawing.Font, _
                                ByVal Config As TextConfig, _
                                ByVal Style As TextStyle, _
                                ByVal Keywords As KeywordSet)

        Dim i As Integer
        Dim ComputedSize As SizeF
        Dim Matches As KeywordSet.Match()
        Dim CurrentMatch As KeywordSet.Match
        Dim CurrentStyle As TextStyle
        Dim CurrentWidth As Single
        Dim BoxWidth As Single
        Dim Rect As Drawing.RectangleF
        Dim RectLeft As Single

        ' Nothing is drawn when DrawTextConfig found no room or no text.
        If Config.DrawText = False Then Return

        Matches = Keywords.Parse(Text)

        ' With no matches nothing is drawn, not even the plain text.
        If Matches.Count = 0 Then Return

        'Parse the match list and draw the text

        ''-------------------------------------------------------------------------------------
        '' initially boxwidth is the width of the column
        '' read each word, if the keyword's style is null, use the default style
        '' otherwise use their keyword's style.
        '' draw text using that style and get the width of the text drawn
        '' decrement boxwidth by the width of the text drawn
        '' repeat until matches are drawn or box width is smaller
        '' than text rendered.
        ''-------------------------------------------------------------------------------------

        BoxWidth = Config.Rect.Width

        ''left to right
        Select Case Config.Direction
            Case DirectionConfig.LeftToRight

                ' Each piece is drawn from the running left edge into whatever width is left, then
                ' the left edge moves on by the piece's measured width. For example, with 56
                ' pixels and pieces 20, 30 and 15 wide, the rectangles are 56, 36 and 6 wide; the
                ' third piece is cut to 6 pixels and the loop ends once the remaining width goes
                ' negative.
                i = 0
                RectLeft = Config.Rect.Left
                While i < Matches.Count And BoxWidth >= 0
                    CurrentMatch = Matches(i)
                    If CurrentMatch.Type Is Nothing Then
                        CurrentStyle = Style
                    Else
                        CurrentStyle = CurrentMatch.Type.Style
                    End If
                    Rect = New RectangleF(RectLeft, Config.Rect.Top, BoxWidth, Config.Rect.Height)
                    ComputedSize = g.MeasureString(CurrentMatch.Text, DrawFont, CodeTable.MEASURE_MAX, Me.m_TextFormat)
                    CurrentWidth = ComputedSize.Width
                    g.FillRectangle(CurrentStyle.BackBrush, Rect)
                    g.DrawString(CurrentMatch.Text, DrawFont, CurrentStyle.ForeBrush, Rect, Me.m_TextFormat)
                    RectLeft = RectLeft + CurrentWidth
                    BoxWidth = BoxWidth - CurrentWidth
                    i = i + 1
                End While

            ' Walks the matches from the last one backwards, and within each match from its last
            ' character backwards, measuring and drawing one character at a time. A character that
            ' would cross the left edge is not drawn, and the loop ends there. Each background
            ' fill is one pixel narrower than its character.
            Case DirectionConfig.RightToLeft

                ''right to left
                Dim CharIndex As Int32

                i = Matches.Count - 1
                RectLeft = Config.Rect.Right

                While i >= 0 And RectLeft >= Config.Rect.Left
                    CurrentMatch = Matches(i)
                    If CurrentMatch.Type Is Nothing Then
                        CurrentStyle = Style
                    Else
                        CurrentStyle = CurrentMatch.Type.Style
                    End If
                    ' Counts the match text's characters, so CharIndex walks them from the end.
                    CharIndex = CurrentMatch.Text.Count - 1
                    While CharIndex >= 0 And RectLeft >= Config.Rect.Left
                        ComputedSize = g.MeasureString(CurrentMatch.Text(CharIndex), DrawFont, CodeTable.MEASURE_MAX, Me.m_TextFormat)
                        CurrentWidth = ComputedSize.Width

                        RectLeft = RectLeft - CurrentWidth
                        If RectLeft >= Config.Rect.Left Then
                            g.FillRectangle(CurrentStyle.BackBrush, RectLeft, Config.Rect.Top, CurrentWidth - 1, Config.Rect.Height)
                            g.DrawString(CurrentMatch.Text(CharIndex), DrawFont, CurrentStyle.ForeBrush, RectLeft, Config.Rect.Top, Me.m_TextFormat)
                        End If
                        CharIndex = CharIndex - 1
                    End While

                    i = i - 1
                End While

        End Select

    End Sub
    ''' <summary>
    ''' Left to right, the whole string is drawn once and cut at the rectangle's edge. Right to
    ''' left, characters are measured and drawn from the end. For example, with the right edge at
    ''' 160, the left edge at 104 and 7-pixel characters, eight fit (160 - 56 = 104); the ninth
    ''' would start at 97, so it is not drawn and the loop stops. No background is filled here; the
    ''' caller's row or header fill shows through.
    ''' </summary>
    Private Sub DrawText(ByRef g As Drawing.Graphics, _
                         ByVal Text As String, _
                         ByVal DrawFont As Drawing.Font, _
                         ByVal Config As TextConfig, _
                         ByVal Style As TextStyle)


        Dim ComputedSize As Drawing.SizeF
        Dim i As Integer
        Dim TextWidth As Single
        Dim BoxWidth As Single
        Dim RectLeft As Single
        Dim Rect As Drawing.RectangleF

        If Config.DrawText = False Then Return

        BoxWidth = Config.Rect.Width

        ''left to right
        Select Case Config.Direction
            Case DirectionConfig.LeftToRight
                Rect = New Drawing.RectangleF(Config.Rect.Left, Config.Rect.Top, BoxWidth, Config.Rect.Height)
                ComputedSize = g.MeasureString(Text, Me.Font, CodeTable.MEASURE_MAX, Me.m_TextFormat)
                TextWidth = ComputedSize.Width
                g.DrawString(Text, DrawFont, Style.ForeBrush, Rect, Me.m_TextFormat)

            Case DirectionConfig.RightToLeft
                ''right to left
                RectLeft = Config.Rect.Right

                i = Text.Count - 1
                While i >= 0 And RectLeft >= Config.Rect.Left
                    ComputedSize = g.MeasureString(Text(i), DrawFont, CodeTable.MEASURE_MAX, Me.m_TextFormat)
                    TextWidth = ComputedSize.Width
                    RectLeft = RectLeft - TextWidth
                    If RectLeft >= Config.Rect.Left Then
                        g.DrawString(Text(i), DrawFont, Style.ForeBrush, RectLeft, Config.Rect.Top, Me.m_TextFormat)
                    End If
                    i = i - 1
                End While

        End Select

    End Sub
    ''' <summary>
    ''' Images are never scaled. An image wider than the padded area starts at the left padding and
    ''' is cut to that width; a narrower one is placed by its alignment, with Center worked out
    ''' across the full cell width. For example, a 20-wide image in a 64-wide cell at 100 starts at
    ''' 122 when centred and at 100 + 44 - 4 = 140 when right-aligned. Taller images start at the
    ''' top padding and are cut; shorter ones are centred vertically.
    ''' </summary>
    Private Sub DrawImage(ByRef g As Graphics, _
                          ByVal Pic As Drawing.Image, _
                          ByVal Align As ColumnAlign, _
                          ByVal DrawTop As Integer, _
                          ByVal DrawLeft As Integer, _
                          ByVal DrawWidth As Integer, _
                          ByVal DrawHeight As Integer)
        ''basic image insert
        Dim PixWidth As Integer
        Dim PixHeight As Integer
        Dim PixLeft As Integer
        Dim PixTop As Integer

        PixWidth = DrawWidth - Me.m_ColumnPadding * 2

        ''same amount of free space left/right
        If PixWidth > 0 Then
            If Pic.Width > PixWidth Then
                PixLeft = DrawLeft + Me.m_ColumnPadding
            Else
                PixWidth = Pic.Width
                Select Case Align
                    Case ColumnAlign.Center : PixLeft = CInt(DrawLeft + (DrawWidth - Pic.Width) / 2)
                    Case ColumnAlign.Left : PixLeft = DrawLeft + Me.m_ColumnPadding
                    Case ColumnAlign.Right : PixLeft = DrawLeft + (DrawWidth - Pic.Width) - Me.m_ColumnPadding
                End Select
            End If

            PixHeight = DrawHeight - Me.m_RowPadding * 2
            If Pic.Height >= PixHeight Then
                PixTop = DrawTop + Me.m_RowPadding
            Else
                PixHeight = Pic.Height
                PixTop = CInt(DrawTop + (DrawHeight - Pic.Height) / 2)
            End If

            g.DrawImageUnscaledAndClipped(Pic, New Rectangle(PixLeft, PixTop, PixWidth, PixHeight))
        End If
    End Sub
    ''''------------------------------------------------------------------------
    ''' Draw the table
    ''''------------------------------------------------------------------------
    Private Sub DrawTable(ByVal g As System.Drawing.Graphics)
        ' Draws in layers: the table background, the header, the row backgrounds and cells, the
        ' grid lines, then the header borders drawn over them.
        Dim i As Integer
        Dim IndexLeft As Integer
        Dim IndexRow As Integer
        Dim IndexTop As Integer

        If g Is Nothing Then
            Return
        End If

        ' Clearing with TableBackColor is what shows in the area below the last row.
        g.Clear(Me.m_TableBackColor)

        ''draw headers
        If m_HeaderHeight >= 1 Then
            DrawHeaders(g)
        End If

        ''draw rows / lines
        If m_RowHeight >= 1 Then
            IndexRow = Me.m_RowStart
            IndexTop = Me.m_HeaderHeight
            ' Rows are drawn from the top visible row down until one starts past the clip's bottom
            ' or the rows run out, so a partly visible last row is still drawn.
            While IndexTop <= g.ClipBounds.Bottom And IndexRow < Me.m_Rows.Count
                DrawRow(g, IndexRow, IndexTop)
                IndexTop = IndexTop + Me.m_RowHeight
                IndexRow = IndexRow + 1
            End While

            IndexTop = Me.m_HeaderHeight
            ' Horizontal grid lines run to the bottom of the client area whatever the row count.
            ' The first line goes one row below the header, because the header line is drawn later
            ' as a border.
            While IndexTop <= picTable.ClientRectangle.Bottom
                IndexTop = IndexTop + Me.m_RowHeight
                g.DrawLine(Me.m_GridRowColor.Pen, 0, IndexTop, Me.picTable.ClientRectangle.Width, IndexTop)
            End While

            ''draw vertical lines
            IndexLeft = -Me.m_ColumnOffsetX
            For i = 0 To Me.m_Columns.Count - 1
                IndexLeft = IndexLeft + Me.m_Columns(i).Width
                ' Each vertical line sits on a column's right boundary, from under the header to
                ' the bottom of the client area.
                g.DrawLine(Me.m_GridColumnColor.Pen, IndexLeft, Me.m_HeaderHeight, IndexLeft, Me.picTable.ClientRectangle.Height)
            Next
        End If

        ''draw header borders
        g.DrawLine(Me.m_HeaderBorderColor.Pen, 0, Me.m_HeaderHeight, Me.picTable.ClientRectangle.Width, Me.m_HeaderHeight)

        ' Column separators inside the header, drawn in the header border colour at the same x
        ' positions as the grid lines.
        IndexLeft = -m_ColumnOffsetX
        For i = 0 To Me.m_Columns.Count - 1
            IndexLeft = IndexLeft + Me.m_Columns(i).Width
            g.DrawLine(m_HeaderBorderColor.Pen, IndexLeft, 0, IndexLeft, Me.m_HeaderHeight)
        Next

        ''border
        If Me.BorderStyle = System.Windows.Forms.BorderStyle.None Then
            g.DrawRectangle(Me.m_HeaderBorderColor.Pen, 0, 0, Me.picTable.ClientRectangle.Width - 1, Me.picTable.ClientRectangle.Height - 1)
        End If

    End Sub
    Private Sub DrawRow(ByRef g As Drawing.Graphics, ByVal Index As Integer, ByVal DrawTop As Integer)
        Dim i As Integer
        Dim IndexLeft As Integer
        Dim Col As Column
        Dim ColorSelected As Boolean
        Dim RowStyle As TextStyle

        ' The row's background spans the whole client width, so it runs past the last column.
        ' Selection swaps in the selection style for both background and text.
        With Me.m_Rows.Item(Index)
            If .Selected Then
                RowStyle = Me.m_SelectionStyle
                g.FillRectangle(Me.m_SelectionStyle.BackBrush, Me.picTable.ClientRectangle.Left, DrawTop, Me.picTable.ClientRectangle.Width, Me.m_RowHeight)
                ColorSelected = True
            Else
                RowStyle = .Style
                g.FillRectangle(.Style.BackBrush, Me.picTable.ClientRectangle.Left, DrawTop, Me.picTable.ClientRectangle.Width, Me.m_RowHeight)
                ColorSelected = False
            End If

            IndexLeft = -Me.m_ColumnOffsetX
            i = 0

            ' Cells are laid out from the scrolled left edge. IndexLeft is advanced before the
            ' test, so at that point it holds the column's right edge, and the cell's left edge is
            ' IndexLeft minus the column width.
            While IndexLeft <= g.ClipBounds.Right And i < Me.m_Columns.Count
                Col = Me.m_Columns(i)
                IndexLeft = IndexLeft + Col.Width
                If IndexLeft > g.ClipBounds.Left Then
                    ' Selected rows, and rows given a text colour of their own (not the default
                    ' black), are drawn as plain text, without keyword colours. A cell is drawn
                    ' only if its right edge passes the clip's left edge. The loop ends once a
                    ' column starts past the clip's right edge.
                    DrawCell(g, .Item(i), Col, RowStyle, ColorSelected Or .Style.ForeColor <> Color.Black, DrawTop, IndexLeft - Col.Width, Col.Width, Me.m_RowHeight)
                End If
                i = i + 1
            End While

        End With

    End Sub
    ''' <summary>
    ''' Headers always use the control's Font, the header style, the Right ellipsis mode and each
    ''' column's HeaderAlign, and are never keyword-coloured. The background is filled only across
    ''' the clip's width.
    ''' </summary>
    Private Sub DrawHeaders(ByRef g As Drawing.Graphics)
        Dim IndexLeft As Integer
        Dim i As Integer
        Dim Col As Column
        Dim TextConfig As TextConfig

        If g Is Nothing Then
            Return
        End If

        'draw background
        g.FillRectangle(Me.m_HeaderStyle.BackBrush, g.ClipBounds.Left, 0, g.ClipBounds.Width, Me.m_HeaderHeight)

        ' offset can be negative, which is scroll right

        IndexLeft = -m_ColumnOffsetX

        i = 0
        While IndexLeft < g.ClipBounds.Right And i < Me.m_Columns.Count
            Col = Me.m_Columns(i)
            If IndexLeft + Col.Width > g.ClipBounds.Left Then
                ''draw the title
                TextConfig = DrawTextConfig(g, Col.Title, Me.Font, Col.HeaderAlign, EllipsisMode.Right, Me.m_HeaderStyle, 0, _
                                          IndexLeft, Col.Width, Me.m_HeaderHeight, Me.m_ColumnPadding, Me.m_HeaderPadding)
                DrawText(g, Col.Title, Me.Font, TextConfig, Me.m_HeaderStyle)
            End If
            IndexLeft = IndexLeft + Col.Width
            Col = Nothing
            i = i + 1
        End While

    End Sub

#End Region

#End Region

#Region " Row "
    ''' <summary>
    ''' One table row: an ArrayList of cell values, which may be text, images or other objects shown
    ''' through ToString. It carries its own style, default black on transparent, and a
    ''' back-reference to its table. Setting cells through Item, ForeColor, BackColor or Selected
    ''' reports to the table through NotifyRowUpdated; cells appended with Add or the base list
    ''' methods do not.
    ''' </summary>
    Public Class Row
        Inherits Collections.ArrayList

        Private m_Selected As Boolean
        Private m_Owner As CodeTable
        ''' <summary>
        ''' DrawRow treats any ForeColor other than black as a reason to draw the row as plain text,
        ''' so giving a row its own text colour turns off keyword colouring for it.
        ''' </summary>
        Friend Style As TextStyle
        Public Tag As Object

#Region " colors "
        Public Property ForeColor() As Color
            Get
                Return Style.ForeColor
            End Get
            Set(ByVal value As Color)
                Style.ForeColor = value
                UpdateOwner()
            End Set
        End Property
        Public Property BackColor() As Color
            Get
                Return Style.BackColor
            End Get
            Set(ByVal value As Color)
                Style.BackColor = value
                UpdateOwner()
            End Set
        End Property
#End Region

#Region " owner, selected "
        Public Property Owner() As CodeTable
            Get
                Return m_Owner
            End Get
            Set(ByVal Value As CodeTable)
                ' Assigning Nothing leaves the existing owner in place and only prints a debug
                ' message.
                If Value Is Nothing Then
                    Debug.Print("ERROR!")
                Else
                    Me.m_Owner = Value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Going through NotifyRowUpdated means the selection mode and SelectMax rules then apply
        ''' to the new value.
        ''' </summary>
        Public Property Selected() As Boolean
            Get
                Return Me.m_Selected
            End Get
            Set(ByVal Value As Boolean)
                m_Selected = Value
                UpdateOwner()
            End Set
        End Property
        ''' <summary>
        ''' Changes only the flag, with no notification; used inside the selection logic so that
        ''' reconciling does not run again.
        ''' </summary>
        Friend Sub SetSelected(ByVal value As Boolean)
            m_Selected = value
        End Sub
#End Region

#Region " methods "
        Public Overloads Sub Add(ByVal Text As String)
            MyBase.Add(Text)
        End Sub
#End Region

#Region " constructors "
        ''' <summary>
        ''' Each argument becomes one cell, in column order.
        ''' </summary>
        Public Sub New(ByVal ParamArray Items() As Object)
            Dim i As Integer
            For i = 0 To Items.Count - 1
                MyBase.Add(Items(i))
            Next
            Me.Style = New TextStyle(System.Drawing.Color.Black, System.Drawing.Color.Transparent)
        End Sub
        Public Sub New()
            Me.Style = New TextStyle(System.Drawing.Color.Black, System.Drawing.Color.Transparent)
        End Sub
#End Region

#Region " item "
        ''' <summary>
        ''' Reading a column the row has no cell for returns an empty string, and writing to one is
        ''' ignored, so a row shorter than the column list shows empty cells.
        ''' </summary>
        Default Public Overloads Property Item(ByVal Column As Integer) As Object
            Get
                If Column >= 0 And Column < MyBase.Count Then
                    Return MyBase.Item(Column)
                End If
                Return ""
            End Get
            Set(ByVal Value As Object)
                If Column >= 0 And Column < MyBase.Count Then
                    MyBase.Item(Column) = Value
                    UpdateOwner()
                End If
            End Set
        End Property
        Private Sub UpdateOwner()
            If Me.Owner IsNot Nothing Then
                Me.Owner.NotifyRowUpdated(Me)
            End If
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' Wraps a private ArrayList of Row objects. Add and Insert stamp the table as each row's owner
    ''' and report the new index. Clear and Remove change only the list and are used by the table
    ''' itself, which repaints afterwards.
    ''' </summary>
    Public Class RowList
        Private m_List As New System.Collections.ArrayList
        Friend Owner As CodeTable
        Friend Sub New()

        End Sub
        Public Function Add(ByRef R As Row) As Integer
            R.Owner = Owner
            ' ArrayList.Add returns the new item's index, which becomes both the result and the
            ' index reported to the table.
            Add = m_List.Add(R)
            NotifyOwnerAdd(Add)
        End Function
        Public Function Add() As Integer
            Dim R As New Row
            R.Owner = Owner
            Add = m_List.Add(R)
            NotifyOwnerAdd(Add)
        End Function
        ''' <summary>
        ''' Reports the insertion index, so a populate in progress lowers m_PopulateFrom and the
        ''' shifted rows are remeasured.
        ''' </summary>
        Public Sub Insert(ByVal Index As Integer, ByRef R As Row)
            R.Owner = Owner
            m_List.Insert(Index, R)
            NotifyOwnerAdd(Index)
        End Sub
        Default Public Property Text(ByVal Row As Integer, ByVal Column As Integer) As String
            Get
                ' A row index out of range reads back as an empty string; the cell itself is
                ' converted with CType to String.
                If Row >= 0 And Row <= m_List.Count - 1 Then
                    Return CType(Item(Row).Item(Column), String)
                End If
                Return ""
            End Get
            Set(ByVal Value As String)
                Me.Item(Row).Item(Column) = Value
            End Set
        End Property
        Public Property Item(ByVal Index As Integer) As Row
            Get
                ' Out of range, a new Row that belongs to no table comes back instead of Nothing,
                ' so reads such as DrawRow and GetRow-based lookups do not need a null check.
                If Index >= 0 And Index <= m_List.Count - 1 Then
                    Return CType(m_List(Index), Row)
                End If
                Return New Row("")
            End Get
            Set(ByVal Value As Row)
                m_List(Index) = Value
            End Set
        End Property
        Private Sub NotifyOwnerUpdate(ByVal R As Row)
            If Owner IsNot Nothing Then
                Owner.NotifyRowUpdated(R)
            End If
        End Sub
        Private Sub NotifyOwnerAdd(ByVal Index As Integer)
            If Owner IsNot Nothing Then
                Owner.NotifyRowAdded(Index)
            End If
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return m_List.Count
            End Get
        End Property
        Friend Sub Clear()
            m_List.Clear()
        End Sub
        Friend Sub Remove(ByVal R As Row)
            m_List.Remove(R)
        End Sub
    End Class
#End Region

#Region " Column "
    ''' <summary>
    ''' Column settings for the table. It implements IComponent so the designer's collection editor
    ''' can host it, and DesignTimeVisible(False) keeps it out of the component tray. Every public
    ''' setter reports to the owning table, which recomputes column metrics and row height and
    ''' repaints. Keywords holds the per-column colouring rules that DrawCell passes to
    ''' DrawTextKeyword.
    ''' </summary>
    <DesignTimeVisible(False)> _
    Public Class Column
        Implements System.ComponentModel.IComponent

#Region " Member Variables "
        Private m_Title As String
        Private m_Align As ColumnAlign
        Private m_Font As Font
        Private m_Ellipsis As EllipsisMode
        Private m_ExpandToContents As Boolean
        Private m_Resizable As Boolean
        Private m_MinWidth As Integer
        Private m_Width As Integer

        ''' <summary>
        ''' Widest cell content measured so far, in pixels without padding; written only by
        ''' UpdateContentWidth.
        ''' </summary>
        Friend ContentWidth As Integer
        ''' <summary>
        ''' Pixel x of the column's last pixel after scrolling, written by CalcColumnMetrics and
        ''' read by the hit tests.
        ''' </summary>
        Friend OffsetRight As Integer
        Friend Keywords As New KeywordSet
        Private m_HeaderAlign As ColumnAlign
        Friend Owner As CodeTable
#End Region

#Region " Constructors "
        ''' <summary>
        ''' Copies the title, ellipsis, widths, font, alignment and the two flags. The new column
        ''' starts with its own empty KeywordSet, no owner and a ContentWidth of zero.
        ''' </summary>
        Friend Sub New(ByVal Col As Column)
            With Col
                Me.m_Title = .Title
                Me.m_Ellipsis = .Ellipsis
                Me.m_Width = .Width
                Me.m_MinWidth = .MinWidth
                Me.m_Font = .Font
                Me.m_Align = .Align
                Me.m_Resizable = .Resizable
                Me.m_ExpandToContents = .ExpandToContents
            End With
        End Sub
        Public Sub New()
            Me.m_Font = System.Drawing.SystemFonts.DefaultFont
            Me.m_Title = "Untitled"
            Me.m_Ellipsis = EllipsisMode.Right
            Me.m_Width = 64
            Me.m_MinWidth = 8
            Me.m_Align = ColumnAlign.Left
            Me.m_Resizable = True
            Me.m_ExpandToContents = False
        End Sub
        ''' <summary>
        ''' Unlike the parameterless constructor, this one defaults the alignment to Center.
        ''' </summary>
        Public Sub New(ByVal Title As String, _
        Optional ByVal Align As ColumnAlign = ColumnAlign.Center, _
        Optional ByVal Ellipsis As EllipsisMode = EllipsisMode.Right, _
        Optional ByVal Width As Integer = 64, _
        Optional ByVal Resizable As Boolean = True, _
        Optional ByVal ExpandToContents As Boolean = False)
            Me.m_Font = System.Drawing.SystemFonts.DefaultFont
            Me.m_Title = Title
            Me.m_Ellipsis = Ellipsis
            Me.m_Width = Width
            Me.m_MinWidth = 8
            Me.m_Align = Align
            Me.m_Resizable = Resizable
            Me.m_ExpandToContents = ExpandToContents
        End Sub
#End Region

#Region " private methods "
        Private Sub NotifyOwner()
            If Owner IsNot Nothing Then
                Owner.NotifyColumnUpdated()
            End If
        End Sub
#End Region

#Region " Properties "
        Public Property Title() As String
            Get
                Return Me.m_Title
            End Get
            Set(ByVal value As String)
                Me.m_Title = value
                NotifyOwner()
            End Set
        End Property
        Public Property Align() As ColumnAlign
            Get
                Return Me.m_Align
            End Get
            Set(ByVal value As ColumnAlign)
                Me.m_Align = value
                NotifyOwner()
            End Set
        End Property
        Public Property HeaderAlign() As ColumnAlign
            Get
                Return Me.m_HeaderAlign
            End Get
            Set(ByVal value As ColumnAlign)
                Me.m_HeaderAlign = value
                NotifyOwner()
            End Set
        End Property
        Public Property Font() As Font
            Get
                Return m_Font
            End Get
            Set(ByVal value As Font)
                m_Font = value
                NotifyOwner()
            End Set
        End Property
        Public Property Ellipsis() As EllipsisMode
            Get
                Return Me.m_Ellipsis
            End Get
            Set(ByVal value As EllipsisMode)
                Me.m_Ellipsis = value
                NotifyOwner()
            End Set
        End Property
        ''------------------------------------------------------------------------
        '' Expand the column width if item's contents exceeds the current 
        '' width 
        ''------------------------------------------------------------------------
        Public Property ExpandToContents() As Boolean
            Get
                Return Me.m_ExpandToContents
            End Get
            Set(ByVal value As Boolean)
                Me.m_ExpandToContents = value
                NotifyOwner()
            End Set
        End Property
        ''' <summary>
        ''' The public setter notifies the table; SetWidth below stores the value without notifying
        ''' and is used from inside the metrics code and the drag handling.
        ''' </summary>
        Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                m_Width = value
                NotifyOwner()
            End Set
        End Property
        Friend Sub SetWidth(ByVal value As Integer)
            m_Width = value
        End Sub
        ''' <summary>
        ''' Enforced by CalcColumnMetrics, which raises narrower columns, and by the drag handling,
        ''' which refuses widths at or below it.
        ''' </summary>
        Public Property MinWidth() As Integer
            Get
                Return m_MinWidth
            End Get
            Set(ByVal value As Integer)
                m_MinWidth = value
                NotifyOwner()
            End Set
        End Property
        ''' <summary>
        ''' GetResizeColumn ignores columns with this off, so their borders neither change the
        ''' cursor nor start a drag.
        ''' </summary>
        Public Property Resizable() As Boolean
            Get
                Return m_Resizable
            End Get
            Set(ByVal value As Boolean)
                m_Resizable = value
                NotifyOwner()
            End Set
        End Property
#End Region

#Region " IComponent implementation and Dispose Pattern "


        Public Event Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements System.ComponentModel.IComponent.Disposed


        Private m_Site As System.ComponentModel.ISite

        Public Property Site() As System.ComponentModel.ISite Implements System.ComponentModel.IComponent.Site
            Get
                Return Me.m_Site
            End Get
            Set(ByVal value As System.ComponentModel.ISite)
                Me.m_Site = value
            End Set
        End Property

#Region "IDisposable Support"
        Private disposedValue As Boolean = False

        ''' <summary>
        ''' Holds no resources, so disposing only records that it happened.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then

                End If

            End If
            Me.disposedValue = True
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#End Region

    End Class
    ''' <summary>
    ''' ArrayList of columns whose overloads report changes to the owning table. Adding a column
    ''' that already belongs to a table first removes it from that table's list, which repaints that
    ''' table, and then gives it this owner. A column with no font takes the owner's font. Reading
    ''' an index out of range returns a new, unowned Column rather than Nothing.
    ''' </summary>
    Public Class ColumnList
        Inherits System.Collections.ArrayList
        Friend Owner As CodeTable
#Region " constructors "
        Public Sub New()

        End Sub
#End Region

#Region " add "
        Public Overloads Function Add(ByVal Value As Column) As Integer

            If Value.Owner IsNot Nothing Then
                Value.Owner.Columns.Remove(Value)
            End If
            Value.Owner = Owner

            ''assign owner's font to column if column's font is null
            If Value.Font Is Nothing And Owner.Font IsNot Nothing Then
                Value.Font = Owner.Font
            End If

            ' The owner is notified only after the column is in the list, so the row-height and
            ' metrics passes include it.
            Add = MyBase.Add(Value)
            NotifyOwner()
        End Function
#End Region

#Region " item "
        Default Public Overloads Property Item(ByVal Index As Integer) As Column
            Get
                If Index >= 0 And Index <= MyBase.Count - 1 Then
                    Return CType(MyBase.Item(Index), Column)  ' Needs cast from ArrayList.
                End If
                Return New Column("")
            End Get
            Set(ByVal value As Column)
                MyBase.Item(Index) = value
            End Set
        End Property
#End Region

#Region " notify owner "
        Private Sub NotifyOwner()
            If Owner IsNot Nothing Then
                Owner.NotifyColumnUpdated()
            End If
        End Sub
#End Region

#Region " collection methods "
        Public Overloads Sub Remove(ByVal obj As Column)
            MyBase.Remove(obj)
            NotifyOwner()
        End Sub
        Public Overloads Sub RemoveAt(ByVal Index As Integer)
            MyBase.RemoveAt(Index)
            NotifyOwner()
        End Sub
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As Column)
            MyBase.Insert(index, value)
            NotifyOwner()
        End Sub
        Public Overloads Function Contains(ByVal item As Column) As Boolean
            Return MyBase.Contains(item)
        End Function
#End Region

    End Class
#End Region

#Region " Interface properties and methods "

#Region " Selection Mode "
    ''' <summary>
    ''' None clears any selection, Highlight keeps exactly one row selected on click, and Toggle
    ''' flips rows on click up to SelectMax.
    ''' </summary>
    Public Enum SelectionMode
        None
        Highlight
        Toggle
    End Enum
    Public Enum SizeMode
        None
        Expand
        EllipsisLeft
        EllipsisRight
    End Enum
    ''' <summary>
    ''' Used for cell text, header text and images. For text, Right and Center apply only when the
    ''' text fits its cell.
    ''' </summary>
    Public Enum ColumnAlign
        Left = 0
        Right = 1
        Center = 2
    End Enum
    ''' <summary>
    ''' Only Left changes the drawing: text too wide for its cell keeps its end visible. Right and
    ''' None both keep the start visible and cut the end.
    ''' </summary>
    Public Enum EllipsisMode
        None = 0
        Left = 1
        Right = 2
    End Enum
    <System.ComponentModel.Editor(GetType(System.ComponentModel.Design.CollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Columns() As ColumnList
        Get
            Return Me.m_Columns
        End Get
    End Property
    ''' <summary>
    ''' Builds one row from the arguments in column order and adds it through RowList.Add, so it
    ''' gets this table as owner and goes through NotifyRowAdded.
    ''' </summary>
    Public Sub Add(ByVal ParamArray Items() As Object)
        Dim Row As Row
        Row = New Row(Items)
        m_Rows.Add(Row)
    End Sub
#End Region

#Region " Row Highlight and Selection "
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Rows() As RowList
        Get
            Return Me.m_Rows
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property SelectedRows() As RowList
        Get
            ' Filled and emptied by the selection logic; the rows in it are the same objects as in
            ' Rows.
            Return Me.m_SelectedRows
        End Get
    End Property
#End Region

#End Region

#Region " RESIZE ROW / COLUMN CODE "
    ''' <summary>
    ''' Searches from the last column backwards and takes the first resizable column whose right
    ''' edge is within 5 pixels of X. Where two borders are that close, the higher index wins. For
    ''' example, a right edge at 63 is caught for any X from 58 to 68, but only in the header band.
    ''' </summary>
    Private Function GetResizeColumn(ByVal X As Integer, ByVal Y As Integer) As Integer
        ''-----------------------------------------------------------------------------
        '' PURPOSE: Given coordinant check to see if the user is clicking on a
        ''          column border region on the headers
        '' RESULT: Index of column to resize, -1 if no column
        ''-----------------------------------------------------------------------------
        Dim i As Integer
        Dim found As Boolean

        found = False
        GetResizeColumn = -1

        ''Y is in the header
        If Y < m_HeaderHeight Then
            i = m_Columns.Count - 1
            While i >= 0 And Not found
                With m_Columns(i)
                    If .Resizable And Math.Abs(.OffsetRight - X) <= 5 Then
                        found = True
                        GetResizeColumn = i
                    End If
                End With
                i = i - 1
            End While
        End If

    End Function
#End Region

#Region " Clear all selected "
    ''' <summary>
    ''' Clears the flag on every row and empties the selected list; it does not repaint.
    ''' </summary>
    Private Sub ClearAllSelected()
        Dim i As Integer

        For i = 0 To Me.m_Rows.Count - 1
            Me.m_Rows.Item(i).SetSelected(False)
        Next
        Me.m_SelectedRows.Clear()
    End Sub
#End Region

#Region " get row and column based on pixels "
    Private Function GetRow(ByVal PixelY As Integer) As Integer
        ' Y inside the header returns -1, which the click handlers treat as no row.
        If PixelY < Me.m_HeaderHeight Then
            Return -1
        End If
        ' Row index counts from m_RowStart, with the rows starting below the header. With
        ' HeaderHeight 22, RowHeight 18, m_RowStart 10 and Y 50: Int(28 / 18) = 1, so 10 + 1 = 11.
        ' The result is not bounded by Rows.Count.
        Return CInt(Me.m_RowStart + Int((PixelY - Me.m_HeaderHeight) / Me.m_RowHeight))
    End Function
    ''-----------------------------------------------------------------------------
    '' PURPOSE: Get the column index based on an X and Y coordinance
    '' RESULT:  Returns the column index if the row and column is valid, -1 if invalid
    ''----------------------------------------------------------------------------
    Private Function GetColumn(ByVal X As Integer, ByVal Y As Integer) As Integer
        Dim i As Integer
        Dim found As Boolean

        found = False
        GetColumn = -1

        ''Click is not in a row.. exit
        If Y < m_HeaderHeight Then
            Exit Function
        End If

        ' The span tested runs from OffsetRight - Width to OffsetRight inclusive, so neighbouring
        ' columns share one pixel and the lower index takes it. For example, with two 64-wide
        ' columns and no scroll, X 63 returns 0 and X 64 returns 1. X past the last column returns
        ' -1.
        i = 0
        While Not found And i < Me.m_Columns.Count
            ''See if X is in the column
            With Me.m_Columns(i)
                If X >= .OffsetRight - .Width And X <= .OffsetRight Then
                    found = True
                    GetColumn = i
                End If
            End With
            i = i + 1
        End While
    End Function
#End Region

#Region " Table Text "
    Public Property SelectMax() As Integer
        Get
            Return m_SelectMax
        End Get
        Set(ByVal value As Integer)
            ' Changing the limit drops every current selection rather than trimming it, then
            ' repaints.
            m_SelectMax = value
            ClearAllSelected()
            RefreshTable()
        End Set
    End Property
    ''' <summary>
    ''' Clears the flag on every row, then holds only R. It does not repaint; ProcessRowSelect
    ''' repaints afterwards.
    ''' </summary>
    Private Sub SelectSingleRow(ByRef R As Row)
        Dim i As Integer

        For i = 0 To Me.m_Rows.Count - 1
            m_Rows.Item(i).SetSelected(False)
        Next

        Me.m_SelectedRows.Clear()

        R.SetSelected(True)
        Me.m_SelectedRows.Add(R)
    End Sub
#End Region

#Region " Color and Border "
    ''' <summary>
    ''' Each colour setter repaints at once so the change shows straight away.
    ''' </summary>
    Public Property GridColumnColor() As Color
        Get
            Return Me.m_GridColumnColor.Color
        End Get
        Set(ByVal value As Color)
            Me.m_GridColumnColor.Color = value
            RefreshTable()
        End Set
    End Property
    Public Property GridRowColor() As Color
        Get
            Return Me.m_GridRowColor.Color
        End Get
        Set(ByVal value As Color)
            Me.m_GridRowColor.Color = value
            RefreshTable()
        End Set
    End Property
    Public Property HeaderForeColor() As Color
        Get
            Return Me.m_HeaderStyle.ForeColor
        End Get
        Set(ByVal value As Color)
            Me.m_HeaderStyle.ForeColor = value
            RefreshTable()
        End Set
    End Property
    Public Property HeaderBackColor() As Color
        Get
            Return Me.m_HeaderStyle.BackColor
        End Get
        Set(ByVal value As Color)
            Me.m_HeaderStyle.BackColor = value
            RefreshTable()
        End Set
    End Property
    Public Property HeaderBorderColor() As Color
        Get
            Return Me.m_HeaderBorderColor.Color
        End Get
        Set(ByVal value As Color)
            Me.m_HeaderBorderColor.Color = value
            RefreshTable()
        End Set
    End Property
#End Region

#Region " Table Padding "
    ''' <summary>
    ''' Column padding sets the cells' inner areas and the width UpdateContentWidth asks for.
    ''' Existing column widths are expanded again only when rows are next measured.
    ''' </summary>
    Public Property ColumnPadding() As Int16
        Get
            Return Me.m_ColumnPadding
        End Get
        Set(ByVal Value As Int16)
            Me.m_ColumnPadding = Value
            ComputeHeaderHeight()
            ComputeRowHeight()
            RefreshTable()
        End Set
    End Property
    ''' <summary>
    ''' For example, with a 15-high tallest font, raising RowPadding from 4 to 6 changes the row
    ''' height from 23 to 27, and so how many rows fit.
    ''' </summary>
    Public Property RowPadding() As Int16
        Get
            Return Me.m_RowPadding
        End Get
        Set(ByVal Value As Int16)
            Me.m_RowPadding = Value
            ComputeRowHeight()
            RefreshTable()
        End Set
    End Property
    ''' <summary>
    ''' For example, with a 13-high control font, raising HeaderPadding from 4 to 6 makes the header
    ''' 25 high, and every row moves down by 4.
    ''' </summary>
    Public Property HeaderPadding() As Int16
        Get
            Return m_HeaderPadding
        End Get
        Set(ByVal value As Int16)
            Me.m_HeaderPadding = value
            ComputeHeaderHeight()
            RefreshTable()
        End Set
    End Property
    ''-----------------------------------------------------------------------------
    '' Background color beneath the rows ( gaps at the end of the table )
    ''----------------------------------------------------------------------------
    Public Property TableBackColor() As System.Drawing.Color
        Get
            Return Me.m_TableBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me.m_TableBackColor = Value
            RefreshTable()
        End Set
    End Property
    ''' <summary>
    ''' The minimum is applied to the font height before padding, so the real row height is at least
    ''' RowMinHeight + 2 * RowPadding.
    ''' </summary>
    Public Property RowMinHeight() As Int16
        Get
            Return Me.m_RowMinHeight
        End Get
        Set(ByVal Value As Int16)
            Me.m_RowMinHeight = Value
            ComputeRowHeight()
            RefreshTable()
        End Set
    End Property
#End Region

#Region " Row Selection Mode "
    ''' <summary>
    ''' Switching mode clears every selection flag and the selected list; the change shows on the
    ''' next repaint.
    ''' </summary>
    Public Property Mode() As SelectionMode
        Get
            Return Me.m_SelectMode
        End Get
        Set(ByVal Value As SelectionMode)
            Me.m_SelectMode = Value
            ClearAllSelected()
        End Set
    End Property
#End Region

#Region " font (override) "
    ''' <summary>
    ''' The control's font sets the header height and the header text. Column fonts are separate,
    ''' and a column takes this font only if it has none when added.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
            ComputeHeaderHeight()
            RefreshTable()
        End Set
    End Property
#End Region

#Region " populate "
    ''' <summary>
    ''' Holds off per-row measuring, selection reconciling and repaints until EndPopulate. Rows
    ''' already present are treated as measured.
    ''' </summary>
    Public Sub BeginPopulate()
        m_Populating = True
        m_PopulateFrom = m_Rows.Count
    End Sub
    Public Sub EndPopulate()
        Dim i As Integer

        ' Rows added while populating were not measured by NotifyRowAdded, so they are measured
        ' here before the metrics and repaint. The rows before them were measured already, and
        ' ContentWidth is a running maximum, so a long list costs only its new rows.
        Me.m_Populating = False

        ' For example, with 100 rows before BeginPopulate and 50 added after it, rows 100 to 149
        ' are measured here.
        For i = m_PopulateFrom To Me.m_Rows.Count - 1
            UpdateContentWidth(Me.m_Rows.Item(i))
        Next

        CalcColumnMetrics()

        RefreshTable()

    End Sub
#End Region

#Region " SCROLL BARS "
    ''' <summary>
    ''' The vertical bar counts in rows and the horizontal bar in pixels. A WinForms scroll bar
    ''' reaches at most Maximum - LargeChange + 1, so 100 rows with 9 shown reach 91, and 500 pixels
    ''' of columns in a 300-pixel client reach 200; these match the limits ComputeBoundries
    ''' enforces. Value is assigned only when in range, because an out-of-range Value throws.
    ''' </summary>
    Private Sub RefreshScrollbars()
        ComputeBoundries()

        With Me.vsTable
            .SuspendLayout()
            ' A negative count (client shorter than the header) can't serve as LargeChange, so the
            ' bar is disabled instead.
            If m_RowsDisplayed >= 0 Then
                .LargeChange = Me.m_RowsDisplayed
                .Maximum = Me.m_Rows.Count - 1
                .Minimum = 0
                .Enabled = Me.m_Rows.Count > Me.m_RowsDisplayed
                If Me.m_RowStart <= Me.m_Rows.Count - 1 And Me.m_RowStart >= 0 Then
                    .Value = m_RowStart
                End If
            Else
                .Enabled = False
            End If
            .ResumeLayout()
        End With

        With Me.hsTable
            .SuspendLayout()
            .LargeChange = Me.picTable.ClientRectangle.Width
            .Minimum = 0
            .Maximum = m_ColumnDisplayMax - 1
            .Enabled = Me.m_ColumnDisplayMax > Me.picTable.ClientRectangle.Width
            If Me.m_ColumnOffsetX <= .Maximum And Me.m_ColumnOffsetX >= 0 Then
                .Value = m_ColumnOffsetX
            End If
            .ResumeLayout()
        End With

    End Sub

    ''' <summary>
    ''' RefreshTable assigns this bar's Value again through RefreshScrollbars; the counter stops
    ''' that assignment from entering this handler a second time.
    ''' </summary>
    Private Sub vsTable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsTable.ValueChanged
        If Me.m_Working = 0 Then
            Me.m_Working = Me.m_Working + 1
            Me.m_RowStart = vsTable.Value
            RefreshTable()
            Me.m_Working = Me.m_Working - 1
        End If
    End Sub
    ''' <summary>
    ''' A horizontal scroll changes every column's screen position, so the offsets are recomputed
    ''' before repainting.
    ''' </summary>
    Private Sub hsTable_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsTable.ValueChanged
        If Me.m_Working = 0 Then
            Me.m_Working = Me.m_Working + 1
            Me.m_ColumnOffsetX = Me.hsTable.Value
            CalcColumnMetrics()
            RefreshTable()
            Me.m_Working = Me.m_Working - 1
        End If
    End Sub
    Private Sub ComputeBoundries()
        ''------------------------------------------------------------------------
        '' Will calculate boundries for anychanges
        '' if it is called by the row and row has no changes, this is called
        '' by the scrollbar, then it will do nothing.
        ''------------------------------------------------------------------------

        If m_RowHeight > 0 Then
            ' The header's height is subtracted first. A 196-pixel client with a 22-pixel header and
            ' 18-pixel rows gives Int(9.67) = 9 rows. When RowHeight is 0 the previous count is kept.
            Me.m_RowsDisplayed = CInt(Int((picTable.ClientSize.Height - Me.m_HeaderHeight) / Me.m_RowHeight))
        End If

        ' For example, with 100 rows and 9 displayed, a top row of 95 is pulled back to 91 so the
        ' last row sits at the bottom. When every row fits, the view returns to the top.
        If m_RowsDisplayed >= m_Rows.Count Then
            Me.m_RowStart = 0
        ElseIf m_RowStart + m_RowsDisplayed > m_Rows.Count Then
            Me.m_RowStart = m_Rows.Count - m_RowsDisplayed
        ElseIf m_RowStart < 0 Then
            Me.m_RowStart = 0
        End If

        ''right to left draws
        If Me.m_ColumnDisplayMax < Me.picTable.ClientRectangle.Width Then
            Me.m_ColumnOffsetX = 0
        ElseIf Me.m_ColumnOffsetX >= Me.m_ColumnDisplayMax - Me.picTable.ClientRectangle.Width Then
            Me.m_ColumnOffsetX = Me.m_ColumnDisplayMax - Me.picTable.ClientRectangle.Width
        ElseIf Me.m_ColumnOffsetX < 0 Then
            Me.m_ColumnOffsetX = 0
        End If

    End Sub
#End Region

#Region " Using Structs for cached data "
    ''' <summary>
    ''' Result of DrawTextConfig for one cell: the rectangle to draw in, which end the text is
    ''' anchored to, and whether anything should be drawn at all. DrawText and DrawTextKeyword read
    ''' it.
    ''' </summary>
    Private Structure TextConfig
        Public Rect As System.Drawing.RectangleF
        Public Direction As DirectionConfig
        Public DrawText As Boolean
    End Structure
#End Region

End Class
#End Region
