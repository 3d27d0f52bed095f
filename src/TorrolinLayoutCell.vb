''' <summary>
''' A panel placed in a TorrolinLayoutTable at Row and Column, spanning RowSpan by ColumnSpan. It
''' aligns its children, reports the minimum size it needs to the table, and draws its own border
''' lines.
''' </summary>
Public Class TorrolinLayoutCell
    Inherits System.Windows.Forms.Panel

#Region "Declarations"
    ''' <summary>
    ''' Starts at -1 from Initialize until the cell is placed. RowEnd adds the span to this value,
    ''' so an unplaced cell reports an end of span minus 2.
    ''' </summary>
    Private m_Row As Short 'The row holding the cell.
    Private m_Column As Short 'The column holding the cell.
    ''' <summary>
    ''' The span setters keep this at 1 or more. A span of 2 or more also forces the matching
    ''' options to AutoSize.
    ''' </summary>
    Private m_RowSpan As Short 'The number of rows the cell will span.
    Private m_ColumnSpan As Short 'The number of columns the cell will span.
    ''' <summary>
    ''' SpanSizeOptions is a class, so RowOptions hands out this same object. Changes made through
    ''' it change this cell's settings.
    ''' </summary>
    Private m_RowOptions As SpanSizeOptions 'Specifies the sizing options
    'for the height of the cell
    Private m_ColumnOptions As SpanSizeOptions 'Specifies the sizing options
    'for the width of the cell
    Private m_AlignV As AlignVertical 'The vertical alignment of the cell.
    Private m_AlignH As AlignHorizontal 'The horizontal alignment of the cell.
    Private m_Border As CellBorderStyle 'Specifies how to render the border.
    ''' <summary>
    ''' Both etch colors are set in Initialize. DrawBackground makes a pen from each one on every
    ''' paint. Solid and Inset borders also use the shadow color.
    ''' </summary>
    Private m_EtchLightColor As System.Drawing.Color
    Private m_EtchShadowColor As System.Drawing.Color

#End Region

    ''' <summary>
    ''' Shadows the Panel property, so only code typed against TorrolinLayoutCell sees the extended
    ''' styles. Code holding it as a Panel sees only the base border.
    ''' </summary>
    Public Shadows Property BorderStyle() As CellBorderStyle
        Get
            BorderStyle = m_Border
        End Get

        Set(ByVal Value As CellBorderStyle)
            ' Only Fixed3D is drawn by the base panel. Every other style sets the base border to
            ' None, and DrawBackground paints the lines inside the client area, which avoids a
            ' doubled frame.
            m_Border = Value
            If m_Border = CellBorderStyle.Fixed3D Then
                MyBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Else
                MyBase.BorderStyle = System.Windows.Forms.BorderStyle.None
            End If
            ' Refresh repaints at once so the new lines show. The parent table is not notified,
            ' though BorderPadding changes with the style.
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Resets span, placement, alignment and etch colors. The sizing options and border style are
    ''' left alone. New calls this last, and a later call restores these defaults without notifying
    ''' the table.
    ''' </summary>
    Public Sub Initialize()
        m_RowSpan = 1
        m_ColumnSpan = 1
        m_Row = -1
        m_Column = -1
        m_AlignV = AlignVertical.Middle
        m_AlignH = AlignHorizontal.Center
        m_EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        m_EtchShadowColor = System.Drawing.SystemColors.ControlDark
    End Sub

#Region "New Public Properties"

    ''' <summary>
    ''' None and Fixed3D carry the same numbers as the Windows Forms BorderStyle members of those
    ''' names. The remaining styles exist only here and are drawn by DrawBackground.
    ''' </summary>
    Public Enum CellBorderStyle
        None = 0
        Fixed3D = 2
        [Solid] = 3
        Etched = 4
        Inset = 5
        EtchedTop = 6
        EtchedBottom = 7
    End Enum

#Region "Layout Properties"

    <System.ComponentModel.Description("The column that the cell is anchored to.")> Public Property Column() As Short
        Get
            Column = m_Column
        End Get

        Set(ByVal Value As Short)
            ' Not range-checked; any Short is stored and passed on to the table through
            ' NotifyParent.
            m_Column = Value
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("The row that the cell is anchored to.")> Public Property Row() As Short
        Get
            Row = m_Row
        End Get

        Set(ByVal Value As Short)
            m_Row = Value
            NotifyParent()
        End Set
    End Property


    <System.ComponentModel.Description("The number of columns the cell will span.")> Public Property ColumnSpan() As Short
        Get
            ColumnSpan = m_ColumnSpan
        End Get

        Set(ByVal Value As Short)
            ' Values below 1 clamp to 1. A span of 2 or more forces AutoSize, because WidthScale
            ' refuses other scales on multi-column cells. For example, setting WidthScale to Fixed
            ' and then ColumnSpan to 3 leaves AutoSize, and going back to 1 does not restore
            ' Fixed.
            If Value < 1 Then
                m_ColumnSpan = 1
            ElseIf Value >= 2 Then
                m_ColumnSpan = Value
                m_ColumnOptions.MeasureBy = MeasureScale.AutoSize
            Else
                m_ColumnSpan = Value
            End If
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("The number of rows the cell will span.")> Public Property RowSpan() As Short
        Get
            RowSpan = m_RowSpan
        End Get

        Set(ByVal Value As Short)
            ' Same rules as ColumnSpan: clamp to 1, and force AutoSize height once the cell covers
            ' two or more rows.
            If Value < 1 Then
                m_RowSpan = 1
            ElseIf Value >= 2 Then
                m_RowSpan = Value
                m_RowOptions.MeasureBy = MeasureScale.AutoSize
            Else
                m_RowSpan = Value
            End If
            NotifyParent()
        End Set
    End Property

    ''' <summary>
    ''' The last row covered, inclusive. Row 2 with RowSpan 3 covers rows 2 to 4, so this returns 4.
    ''' </summary>
    Friend Function RowEnd() As Integer
        RowEnd = m_Row + m_RowSpan - 1
    End Function

    Friend Function ColumnEnd() As Integer
        ColumnEnd = m_Column + m_ColumnSpan - 1
    End Function
#End Region

#Region "Height Sizing Properties"

    ''' <summary>
    ''' Replacing the object here does not call NotifyParent, unlike the public height properties
    ''' that edit it.
    ''' </summary>
    Friend Property RowOptions() As SpanSizeOptions
        Get
            RowOptions = m_RowOptions
        End Get

        Set(ByVal Value As SpanSizeOptions)
            m_RowOptions = Value
        End Set
    End Property

    <System.ComponentModel.Description("The scale used to calculate the height of the cell.")> Public Property HeightScale() As MeasureScale
        Get
            HeightScale = m_RowOptions.MeasureBy
        End Get

        Set(ByVal Value As MeasureScale)
            ' A cell spanning several rows ignores the requested scale and stays AutoSize, so the
            ' two setters agree.
            If m_RowSpan = 1 Then
                m_RowOptions.MeasureBy = Value
            Else
                m_RowOptions.MeasureBy = MeasureScale.AutoSize
            End If
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("The number of logical units used by the HeightScale() property.")> Public Property HeightUnits() As Short
        Get
            HeightUnits = m_RowOptions.MeasureUnits
        End Get

        Set(ByVal Value As Short)
            ' Stored unchecked and read back through RowOptions. No check ties it to the current
            ' scale.
            m_RowOptions.MeasureUnits = Value
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("The minimum height (in pixels) of the cell.")> Public Property HeightMin() As Short
        Get
            HeightMin = m_RowOptions.MinSize
        End Get

        Set(ByVal Value As Short)
            ' GetMinHeight starts from this value, so it is a floor that child controls can raise
            ' but never lower.
            m_RowOptions.MinSize = Value
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("Specifies if the height of the cell can be resized by the parent table.")> Public Property HeightResizable() As Boolean
        Get
            HeightResizable = m_RowOptions.Resizable
        End Get

        Set(ByVal Value As Boolean)
            ' Only stored here; this class does not read it.
            m_RowOptions.Resizable = Value
            NotifyParent()
        End Set
    End Property
#End Region

#Region "Width Sizing Properties"
    Friend Property ColumnOptions() As SpanSizeOptions
        Get
            ColumnOptions = m_ColumnOptions
        End Get

        Set(ByVal Value As SpanSizeOptions)
            m_ColumnOptions = Value
        End Set
    End Property

    <System.ComponentModel.Description("The scale used to calculate the width of the cell.")> Public Property WidthScale() As MeasureScale
        Get
            WidthScale = m_ColumnOptions.MeasureBy
        End Get

        Set(ByVal Value As MeasureScale)
            ' Mirrors HeightScale: any column span above 1 pins the width scale to AutoSize.
            If m_ColumnSpan = 1 Then
                m_ColumnOptions.MeasureBy = Value
            Else
                m_ColumnOptions.MeasureBy = MeasureScale.AutoSize
            End If
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("The number of logical units used by the WidthScale() property.")> Public Property WidthUnits() As Short
        Get
            WidthUnits = m_ColumnOptions.MeasureUnits
        End Get

        Set(ByVal Value As Short)
            m_ColumnOptions.MeasureUnits = Value
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("The minimum width (in pixels) of the cell.")> Public Property WidthMin() As Short
        Get
            WidthMin = m_ColumnOptions.MinSize
        End Get

        Set(ByVal Value As Short)
            ' GetMinWidth's starting value. An empty cell, or one aligned Fill, reports exactly
            ' this.
            m_ColumnOptions.MinSize = Value
            NotifyParent()
        End Set
    End Property

    <System.ComponentModel.Description("Specifies if the width of the cell can be resized by the parent table.")> Public Property WidthResizable() As Boolean
        Get
            WidthResizable = m_ColumnOptions.Resizable
        End Get

        Set(ByVal Value As Boolean)
            m_ColumnOptions.Resizable = Value
            NotifyParent()
        End Set
    End Property
#End Region

#End Region

    'Sets the bounds of all the child controls.
    Friend Sub AlignControls()
        Dim ControlObject As System.Windows.Forms.Control
        Dim ControlLeft, ControlTop, ControlWidth, ControlHeight As Integer
        Dim ResetDock As Boolean
        Dim i As Short
        Dim rPanel As System.Drawing.Rectangle

        ' Calls this class's own DisplayRectangle, which shrinks the base area by the drawn
        ' border, so children are not placed over the lines.
        rPanel = DisplayRectangle()
        For i = 0 To Controls.Count - 1
            ControlObject = Controls.Item(i)
            ResetDock = False

            Select Case m_AlignH
                Case AlignHorizontal.Left
                    ControlLeft = rPanel.Left
                    ControlWidth = ControlObject.Width
                    ResetDock = True
                Case AlignHorizontal.Center
                    ' Dividing with / gives a Double that is rounded back to Integer with banker's
                    ' rounding. A 101-pixel area and a 50-pixel child give 25.5, which rounds to
                    ' 26. A child wider than the area gets a negative offset and overhangs both
                    ' sides evenly.
                    ControlLeft = rPanel.Left + (rPanel.Width - ControlObject.Width) / 2
                    ControlWidth = ControlObject.Width
                    ResetDock = True
                Case AlignHorizontal.Right
                    ControlLeft = rPanel.Left + (rPanel.Width - ControlObject.Width)
                    ControlWidth = ControlObject.Width
                    ResetDock = True
                Case AlignHorizontal.Fill
                    ControlLeft = rPanel.Left
                    ControlWidth = rPanel.Width
                    ResetDock = True
                ' Manual keeps the child's own position and size. ResetDock is not set, so docking
                ' stays untouched unless the other axis clears it.
                Case AlignHorizontal.Manual
                    ControlLeft = ControlObject.Left
                    ControlWidth = ControlObject.Width
            End Select

            Select Case m_AlignV
                Case AlignVertical.Top
                    ControlTop = rPanel.Top
                    ControlHeight = ControlObject.Height
                    ResetDock = True
                Case AlignVertical.Middle
                    ControlTop = rPanel.Top + (rPanel.Height - ControlObject.Height) / 2
                    ControlHeight = ControlObject.Height
                    ResetDock = True
                Case AlignVertical.Bottom
                    ControlTop = rPanel.Top + (rPanel.Height - ControlObject.Height)
                    ControlHeight = ControlObject.Height
                    ResetDock = True
                Case AlignVertical.Fill
                    ControlTop = rPanel.Top
                    ControlHeight = rPanel.Height
                    ResetDock = True
                Case AlignVertical.Manual
                    ControlTop = ControlObject.Top
                    ControlHeight = ControlObject.Height
            End Select

            ' Children are skipped when the computed width or height is not positive. This happens
            ' with Fill in an area narrower than the border inset, such as an Etched cell under 4
            ' pixels wide.
            If ControlWidth > 0 And ControlHeight > 0 Then
                With ControlObject
                    .SuspendLayout()
                    ' A docked child would have its bounds reset by the panel's own layout.
                    ' Docking is therefore cleared whenever either axis is aligned by this class.
                    If ResetDock And (ControlObject.Dock <> System.Windows.Forms.DockStyle.None) Then
                        ControlObject.Dock = System.Windows.Forms.DockStyle.None
                    End If
                    .SetBounds(ControlLeft, ControlTop, ControlWidth, ControlHeight)
                    .ResumeLayout()
                End With
            End If
        Next i
    End Sub

#Region "Column & Row Sizing Functions"
    ''' <summary>
    ''' Returns border thickness per side. GetMinWidth and GetMinHeight double it for centred
    ''' alignments, and add it once for Manual.
    ''' </summary>
    Private Function BorderPadding() As Short
        'This function accounts for the border thickness when the table
        'expands the cell to accomidate the largest control in the cell.
        'Otherwise, the bottom border control will clipped.
        Select Case m_Border
            Case CellBorderStyle.Solid, CellBorderStyle.Inset
                BorderPadding = 1
            Case CellBorderStyle.Etched, CellBorderStyle.EtchedTop
                BorderPadding = 2
            Case Else
                BorderPadding = 0
        End Select
    End Function

    Private Function DisplayRectangle() As System.Drawing.Rectangle
        Dim rClient As System.Drawing.Rectangle
        Dim rDisplay As System.Drawing.Rectangle

        ' Starts from the base panel's display rectangle and only insets it for the styles this
        ' class draws.
        rClient = MyBase.DisplayRectangle

        Select Case m_Border
            Case CellBorderStyle.Etched
                ' An Etched border is two pixels deep on each side. A 100 by 40 area becomes 96 by
                ' 36, starting two pixels in.
                rDisplay.X = rClient.X + 2
                rDisplay.Y = rClient.Y + 2
                rDisplay.Width = rClient.Width - 4
                rDisplay.Height = rClient.Height - 4
            Case CellBorderStyle.Solid, CellBorderStyle.Inset
                rDisplay.X = rClient.X + 1
                rDisplay.Y = rClient.Y + 1
                rDisplay.Width = rClient.Width - 2
                rDisplay.Height = rClient.Height - 2
            Case Else
                rDisplay = rClient
        End Select

        DisplayRectangle = rDisplay
    End Function

    Friend Function GetMinWidth() As Integer
        'This function scans child control widths and returns the value of
        'the widest child control. From this value, the table class then 
        'determines how to size all the rest of the cells - based on this
        'width. The column options variables MeasureBy and MeasuerUnits
        'are examined so the appropriate unit size can be returned (by a
        'helper function in the siezing class).
        Dim i As Short
        Dim PadX As Short
        Dim Temp As Integer

        ' An empty cell returns MinSize unchanged, as does a Fill cell.
        GetMinWidth = m_ColumnOptions.MinSize
        Select Case m_AlignH
            Case AlignHorizontal.Left, AlignHorizontal.Center, AlignHorizontal.Right
                ' Padding and border count on both sides because the child is positioned between
                ' them. With children 80 and 120 wide, Padding 3 per side and a Solid border, PadX
                ' is 8 and the result is 128.
                PadX = Padding.Left + Padding.Right + BorderPadding() * 2
                For i = 0 To Controls.Count - 1
                    Temp = Controls.Item(i).Width + PadX
                    If Temp > GetMinWidth Then GetMinWidth = Temp
                Next i
            Case AlignHorizontal.Fill
                'AutoSize
            Case AlignHorizontal.Manual
                ' Right already includes the child's left offset, so only the far-side padding and
                ' one border width are added. A child at Left 10 and 50 wide ends at 60; with
                ' Padding.Right 4 and an Etched border this gives 66.
                PadX = Padding.Right + BorderPadding()
                For i = 0 To Controls.Count - 1
                    Temp = Controls.Item(i).Right + PadX
                    If Temp > GetMinWidth Then GetMinWidth = Temp
                Next i
        End Select
    End Function

    Friend Function GetMinHeight() As Integer
        'This function scans child control heights and returns the value of
        'the highest child control. From this value, the table class then 
        'determines how to size all the rest of the cells - based on this
        'height. The row options variables MeasureBy and MeasuerUnits
        'are examined so the appropriate unit size can be returned (by a
        'helper function in the sizing class).
        Dim i As Short
        Dim PadY As Short
        Dim Temp As Integer

        ' Same scheme as GetMinWidth on the vertical axis, starting from the HeightMin floor.
        GetMinHeight = m_RowOptions.MinSize
        Select Case m_AlignV
            Case AlignVertical.Top, AlignVertical.Middle, AlignVertical.Bottom
                PadY = Padding.Top + Padding.Bottom + BorderPadding() * 2
                For i = 0 To Controls.Count - 1
                    Temp = Controls.Item(i).Height + PadY
                    If Temp > GetMinHeight Then GetMinHeight = Temp
                Next i
            Case AlignVertical.Fill
                'AutoSize
            Case AlignVertical.Manual
                ' Bottom includes the child's top offset. A child at Top 5 and 20 high, with
                ' Padding.Bottom 2 and no drawn border, needs 27.
                PadY = Padding.Bottom + BorderPadding()
                For i = 0 To Controls.Count - 1
                    Temp = Controls.Item(i).Bottom + PadY
                    If Temp > GetMinHeight Then GetMinHeight = Temp
                Next i
        End Select
    End Function

#End Region

#Region "Layout & Rendering"

    <System.ComponentModel.Description("Specifies how child controls will be aligned vertically.")> Public Property AlignV() As AlignVertical
        Get
            AlignV = m_AlignV
        End Get

        Set(ByVal Value As AlignVertical)
            ' Neither alignment setter realigns or notifies the table. The new value takes effect
            ' the next time AlignControls runs, for example on Resize.
            m_AlignV = Value
        End Set
    End Property

    <System.ComponentModel.Description("Specifies how child controls will be aligned horizontally.")> Public Property AlignH() As AlignHorizontal
        Get
            AlignH = m_AlignH
        End Get

        Set(ByVal Value As AlignHorizontal)
            m_AlignH = Value
        End Set
    End Property

    ''' <summary>
    ''' The base panel still paints the background; this only adds the border lines on top.
    ''' </summary>
    Private Sub TorrolinLayoutCell_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        DrawBackground(e.Graphics)
    End Sub

    Private Sub Cell_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Re-places children whenever the cell's size changes, so Fill and centred children follow
        ' the size the table gives the cell.
        AlignControls()
    End Sub

    Public Sub New()
        MyBase.New()

        'Initialize all properties
        m_RowOptions = New SpanSizeOptions
        ' Both option objects must exist before anything sets spans or scales, since those setters
        ' write through them and would fail on Nothing.
        m_ColumnOptions = New SpanSizeOptions

        InitializeComponent()
        Initialize()

    End Sub

    Private Sub NotifyParent()
        ' Outside a TorrolinLayoutTable, including before the cell is added to one, this does
        ' nothing and the values are only stored.
        If TypeOf Parent Is TorrolinLayoutTable Then
            Dim Table As TorrolinLayoutTable
            Table = CType(Parent, TorrolinLayoutTable)
            ' Every public layout or sizing setter ends here, so the table hears of each change as
            ' it happens.
            Table.NotifyCellChanged()
        End If
    End Sub

    Private Sub DrawBackground(ByVal g As System.Drawing.Graphics)
        'Draw the control's background
        Dim LineLight As System.Drawing.Pen
        Dim LineShadow As System.Drawing.Pen
        Dim Left As Short, Right As Short, Top As Short, Bottom As Short

        Dim rClip As System.Drawing.Rectangle
        LineLight = New System.Drawing.Pen(m_EtchLightColor)
        LineShadow = New System.Drawing.Pen(m_EtchShadowColor)

        rClip = ClientRectangle
        Left = rClip.Left
        ' Right and Bottom are the last pixels inside the client area. A 100 by 30 cell gives Left
        ' 0, Right 99, Top 0 and Bottom 29.
        Right = rClip.Right - 1
        Top = rClip.Top
        Bottom = rClip.Bottom - 1
        Select Case m_Border
            Case CellBorderStyle.Etched
                ' Each etched edge pairs a shadow line with a light line one pixel away to form a
                ' groove. For the 100 by 30 cell, the top shadow runs 0 to 98 on row 0 and the
                ' light line runs 1 to 97 on row 1.
                g.DrawLine(LineShadow, Left, Top, Right - 1, Top)
                g.DrawLine(LineLight, Left + 1, Top + 1, Right - 2, Top + 1)
                g.DrawLine(LineShadow, Left, Bottom - 1, Right - 1, Bottom - 1)
                g.DrawLine(LineLight, Left, Bottom, Right, Bottom)
                g.DrawLine(LineShadow, Left, Top, Left, Bottom - 1)
                g.DrawLine(LineLight, Left + 1, Top + 1, Left + 1, Bottom - 2)
                g.DrawLine(LineShadow, Right - 1, Top, Right - 1, Bottom - 1)
                g.DrawLine(LineLight, Right, Top, Right, Bottom)
            ' EtchedTop and EtchedBottom draw full-width lines along a single edge. Fixed3D and
            ' None draw nothing here.
            Case CellBorderStyle.EtchedTop
                g.DrawLine(LineShadow, Left, Top, Right, Top)
                g.DrawLine(LineLight, Left, Top + 1, Right, Top + 1)
            Case CellBorderStyle.EtchedBottom
                g.DrawLine(LineShadow, Left, Bottom - 1, Right, Bottom - 1)
                g.DrawLine(LineLight, Left, Bottom, Right, Bottom)
            Case CellBorderStyle.Solid
                ' DrawRectangle covers width plus one pixel, so passing Right minus Left outlines
                ' the outermost pixels 0 through 99.
                g.DrawRectangle(LineShadow, Left, Top, Right - Left, Bottom - Top)
            Case CellBorderStyle.Inset
                ' Shadow on the top and left and light on the bottom and right gives a sunken look
                ' with one line per edge.
                g.DrawLine(LineShadow, Left, Top, Right - 1, Top)
                g.DrawLine(LineLight, Left, Bottom, Right, Bottom)
                g.DrawLine(LineShadow, Left, Top, Left, Bottom - 1)
                g.DrawLine(LineLight, Right, Top, Right, Bottom)
        End Select
        ' Both pens are made on every paint, so they are disposed here each time.
        LineLight.Dispose()
        LineShadow.Dispose()
    End Sub
#End Region

#Region "Defaults"
    <System.ComponentModel.Description("The highlight color used to draw the etched border.")> Public Property EtchLightColor() As System.Drawing.Color
        Get
            EtchLightColor = m_EtchLightColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' No repaint is requested; the new color appears on the next paint.
            m_EtchLightColor = Value
        End Set
    End Property

    <System.ComponentModel.Description("The shadow color used to draw the etched border.")> Public Property EtchShadowColor() As System.Drawing.Color
        Get
            EtchShadowColor = m_EtchShadowColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_EtchShadowColor = Value
        End Set
    End Property

#End Region

End Class

#Region "Other Classes"
''' <summary>
''' How a cell's width or height is measured: from its contents, as a share of the room left, or in
''' fixed pixels.
''' </summary>
Public Enum MeasureScale
    ''' <summary>
    ''' AutoSize is the default from SpanSizeOptions and the only scale allowed once a cell spans
    ''' more than one row or column.
    ''' </summary>
    AutoSize
    Percent
    Fixed
End Enum

''' <summary>
''' Stretch is another name for Fill: the child takes the cell's whole height.
''' </summary>
Public Enum AlignVertical
    Top
    Middle
    Bottom
    Fill
    Stretch = Fill
    ''' <summary>
    ''' Stretch shares Fill's value, so Manual takes the next number after Fill.
    ''' </summary>
    Manual
End Enum

''' <summary>
''' Stretch is another name for Fill: the child takes the cell's whole width.
''' </summary>
Public Enum AlignHorizontal
    Left
    Center
    Right
    Fill
    Stretch = Fill
    Manual
End Enum

''' <summary>
''' Holds one axis's sizing settings. Each cell owns one instance for rows and one for columns,
''' created in its constructor.
''' </summary>
Friend Class SpanSizeOptions
    Private m_MeasureBy As MeasureScale
    Private m_MeasureUnits As Short
    ''' <summary>
    ''' Declared Integer but only written through the Short property, so values always fit a Short.
    ''' </summary>
    Private m_MinSize As Integer
    Private m_Resizable As Boolean
    Public Sub New()
        MyBase.New()
        ' MeasureUnits is not set here and starts at zero.
        Me.m_MeasureBy = MeasureScale.AutoSize
        Me.m_MinSize = 0
        Me.m_Resizable = False
    End Sub

    Public Property MeasureBy() As MeasureScale
        Get
            MeasureBy = m_MeasureBy
        End Get

        Set(ByVal Value As MeasureScale)
            m_MeasureBy = Value
        End Set
    End Property

    Public Property MeasureUnits() As Short
        Get
            MeasureUnits = m_MeasureUnits
        End Get

        Set(ByVal Value As Short)
            m_MeasureUnits = Value
        End Set
    End Property

    Public Property MinSize() As Short
        Get
            MinSize = m_MinSize
        End Get

        Set(ByVal Value As Short)
            m_MinSize = Value
        End Set
    End Property

    Public Property Resizable() As Boolean
        Get
            Resizable = m_Resizable
        End Get

        Set(ByVal Value As Boolean)
            m_Resizable = Value
        End Set
    End Property

End Class

#End Region
