' Holds the settings of one chart axis, loads them from a DataRow and writes them back, and draws
' the axis onto either a GDI+ Graphics surface or a Telerik PDF content editor. The constructor
' reaches the Chart, the ChartArea and the drawing targets through the ChartSeries and then calls
' Load. UpdateRow is the reverse of Load and uses the same Prefix-based column names. Draw
' reserves space on the shared ChartArea and then steps from MinValue to MaxValue by the major
' interval. For each step it uses ScaleValue to turn the value into a pixel position and
' FormatValue to build the label, and PixelValue maps pixels back to values. Option Compare Text
' makes the = and <> string comparisons here case-insensitive.
Option Compare Text
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows
Imports Utilities

Public Class ChartAxis
  'Axis Properties
  Public _Visible As Boolean
  Public _Title As String
  Public _TitleUnit As String
  Public _TitleFont As System.Drawing.Font
  Public _TitleForeColor As System.Drawing.Color
  ''' <summary>
  ''' Controls whether Draw writes the axis title; the text comes from the set-up Title, with
  ''' TitleUnit appended when Title does not already contain it.
  ''' </summary>
  Public _DisplayTitle As Boolean
  ''' <summary>
  ''' Draws a small sample of the series style at the far end of the axis, and moves vertical titles
  ''' to start at the bottom of the axis line instead of its middle.
  ''' </summary>
  Public _DisplayMarker As Boolean
  ''' <summary>
  ''' Top, Bottom, Left and Right choose which edges get an axis line, ticks and labels. Load reads
  ''' only the pair that matches the orientation, so the other pair stays False unless it is set
  ''' from outside.
  ''' </summary>
  Public _Top As Boolean
  Public _Bottom As Boolean
  Public _Left As Boolean
  Public _Right As Boolean
  ''' <summary>
  ''' Offset from the plot edge, multiplied by Chart.XImageScale when drawn, that Draw uses for the
  ''' first axis placed on a side.
  ''' </summary>
  Public _Distance As Single
  Public _MajorGridLinesVisible As Boolean
  ''' <summary>
  ''' Its meaning depends on the axis mode. Linear axes add it to each tick value, logarithmic axes
  ''' multiply by it (10 gives 1, 10, 100), and date axes treat it as a day count that AddTime and
  ''' FormatValue interpret: below 1 is part of a day, 30 is a month and 365 is a year.
  ''' </summary>
  Public _MajorGridInterval As Double
  Public _MajorGridCount As Int32
  Public _MajorGridLinesColor As System.Drawing.Color
  Public _MajorGridLinesWidth As Single
  Public _MajorTicksVisible As Boolean
  ''' <summary>
  ''' Besides tick length, it sets the gap before tick labels (1.04 times) and before horizontal
  ''' titles and legend samples (4 times) in Draw.
  ''' </summary>
  Public _MajorTickLength As Single
  Public _MinorGridLinesVisible As Boolean
  ''' <summary>
  ''' Linear and date axes use it as the spacing of minor ticks between two majors. Logarithmic axes
  ''' multiply it by the current major value, so 1 with a major at 10 and MajorGridInterval 10 gives
  ''' minors at 20, 30 and so on up to 90.
  ''' </summary>
  Public _MinorGridInterval As Double
  Public _MinorGridLinesColor As System.Drawing.Color
  Public _MinorGridLinesWidth As Single
  Public _MinorTicksVisible As Boolean
  Public _MinorTickLength As Single
  Public _ValueFormat As String
  Public _ValueFont As System.Drawing.Font
  Public _ValueForeColor As System.Drawing.Color
  ''' <summary>
  ''' Rotation passed to Chart.DrawText for each tick label; titles use fixed angles of 0, -90 or 90
  ''' instead.
  ''' </summary>
  Public _ValueAngle As Single
  Public _ValueScale As Double
  Public _AutoScale As Boolean
  ''' <summary>
  ''' Values on such an axis are OLE Automation dates, days held in a Double. Draw steps them with
  ''' AddTime and spaces minors by calendar span, and FormatValue prints them as dates.
  ''' </summary>
  Public _IsDateTime As Boolean
  Public _IsLogarithmic As Boolean
  Public _IsZeroBased As Boolean  'not longer used
  ''' <summary>
  ''' Value of the first major tick, and the zero point from which ScaleValue and PixelValue measure
  ''' offsets.
  ''' </summary>
  Public _MinValue As Double
  ''' <summary>
  ''' The tick loop in Draw keeps going while the value is no more than this plus 0.0000001.
  ''' </summary>
  Public _MaxValue As Double
  Public _MaxLength As Double
  ''' <summary>
  ''' Flips the direction of ScaleValue and PixelValue: horizontal values then grow leftward from
  ''' r.Right, and vertical values grow downward from r.Top.
  ''' </summary>
  Public _Reverse As Boolean
  '
  'not saved to the database.  Structure so you can put several axes on one axis if desired
  Public DataRow As System.Data.DataRow
  Public Chart As Chart
  Public ChartArea As ChartArea
  Public ChartSeries As ChartSeries
  ''' <summary>
  ''' Column-name prefix for Load and UpdateRow. The value "XAxis" also makes the axis horizontal.
  ''' </summary>
  Public Prefix As String = ""
  ''' <summary>
  ''' Each property below only reads or writes the underscore field of the same name, with no
  ''' checks. Load and UpdateRow go through these properties.
  ''' </summary>
  Property Visible() As Boolean
    Get
      Return _Visible
    End Get
    Set(ByVal Value As Boolean)
      _Visible = Value
    End Set
  End Property
  Property Title() As String
    Get
      Return _Title
    End Get
    Set(ByVal Value As String)
      _Title = Value
    End Set
  End Property
  Property TitleUnit() As String
    Get
      Return _TitleUnit
    End Get
    Set(ByVal Value As String)
      _TitleUnit = Value
    End Set
  End Property
  Property TitleFont() As System.Drawing.Font
    Get
      Return _TitleFont
    End Get
    Set(ByVal Value As System.Drawing.Font)
      _TitleFont = Value
    End Set
  End Property
  Property TitleForeColor() As System.Drawing.Color
    Get
      Return _TitleForeColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      _TitleForeColor = Value
    End Set
  End Property
  Property DisplayTitle() As Boolean
    Get
      Return _DisplayTitle
    End Get
    Set(ByVal Value As Boolean)
      _DisplayTitle = Value
    End Set
  End Property
  Property DisplayMarker() As Boolean
    Get
      Return _DisplayMarker
    End Get
    Set(ByVal Value As Boolean)
      _DisplayMarker = Value
    End Set
  End Property

  Property Top() As Boolean
    Get
      Return _Top
    End Get
    Set(ByVal Value As Boolean)
      _Top = Value
    End Set
  End Property
  Property Bottom() As Boolean
    Get
      Return _Bottom
    End Get
    Set(ByVal Value As Boolean)
      _Bottom = Value
    End Set
  End Property
  Property Left() As Boolean
    Get
      Return _Left
    End Get
    Set(ByVal Value As Boolean)
      _Left = Value
    End Set
  End Property
  Property Right() As Boolean
    Get
      Return _Right
    End Get
    Set(ByVal Value As Boolean)
      _Right = Value
    End Set
  End Property
  Property Distance() As Single
    Get
      Return _Distance
    End Get
    Set(ByVal Value As Single)
      _Distance = Value
    End Set
  End Property
  Property MajorGridLinesVisible() As Boolean
    Get
      Return _MajorGridLinesVisible
    End Get
    Set(ByVal Value As Boolean)
      _MajorGridLinesVisible = Value
    End Set
  End Property
  Property MajorGridInterval() As Double
    Get
      Return _MajorGridInterval
    End Get
    Set(ByVal Value As Double)
      _MajorGridInterval = Value
    End Set
  End Property
  Property MajorGridCount() As Double
    Get
      Return _MajorGridCount
    End Get
    Set(ByVal Value As Double)
      _MajorGridCount = Value
    End Set
  End Property
  Property MajorGridLinesColor() As System.Drawing.Color
    Get
      Return _MajorGridLinesColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      _MajorGridLinesColor = Value
    End Set
  End Property
  Property MajorGridLinesWidth() As Single
    Get
      Return _MajorGridLinesWidth
    End Get
    Set(ByVal Value As Single)
      _MajorGridLinesWidth = Value
    End Set
  End Property
  Property MajorTicksVisible() As Boolean
    Get
      Return _MajorTicksVisible
    End Get
    Set(ByVal Value As Boolean)
      _MajorTicksVisible = Value
    End Set
  End Property
  Property MajorTickLength() As Single
    Get
      Return _MajorTickLength
    End Get
    Set(ByVal Value As Single)
      _MajorTickLength = Value
    End Set
  End Property
  Property MinorGridLinesVisible() As Boolean
    Get
      Return _MinorGridLinesVisible
    End Get
    Set(ByVal Value As Boolean)
      _MinorGridLinesVisible = Value
    End Set
  End Property
  Property MinorGridInterval() As Double
    Get
      Return _MinorGridInterval
    End Get
    Set(ByVal Value As Double)
      _MinorGridInterval = Value
    End Set
  End Property
  Property MinorGridLinesColor() As System.Drawing.Color
    Get
      Return _MinorGridLinesColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      _MinorGridLinesColor = Value
    End Set
  End Property
  Property MinorGridLinesWidth() As Single
    Get
      Return _MinorGridLinesWidth
    End Get
    Set(ByVal Value As Single)
      _MinorGridLinesWidth = Value
    End Set
  End Property
  Property MinorTicksVisible() As Boolean
    Get
      Return _MinorTicksVisible
    End Get
    Set(ByVal Value As Boolean)
      _MinorTicksVisible = Value
    End Set
  End Property
  Property MinorTickLength() As Single
    Get
      Return _MinorTickLength
    End Get
    Set(ByVal Value As Single)
      _MinorTickLength = Value
    End Set
  End Property
  Property ValueFormat() As String
    Get
      Return _ValueFormat
    End Get
    Set(ByVal Value As String)
      _ValueFormat = Value
    End Set
  End Property
  Property ValueFont() As System.Drawing.Font
    Get
      Return _ValueFont
    End Get
    Set(ByVal Value As System.Drawing.Font)
      _ValueFont = Value
    End Set
  End Property
  Property ValueForeColor() As System.Drawing.Color
    Get
      Return _ValueForeColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      _ValueForeColor = Value
    End Set
  End Property
  Property ValueAngle() As Single
    Get
      Return _ValueAngle
    End Get
    Set(ByVal Value As Single)
      _ValueAngle = Value
    End Set
  End Property
  Property ValueScale() As Double
    Get
      Return _ValueScale
    End Get
    Set(ByVal Value As Double)
      _ValueScale = Value
    End Set
  End Property
  Property AutoScale() As Boolean
    Get
      Return _AutoScale
    End Get
    Set(ByVal Value As Boolean)
      _AutoScale = Value
    End Set
  End Property
  Property IsDateTime() As Boolean
    Get
      Return _IsDateTime
    End Get
    Set(ByVal Value As Boolean)
      _IsDateTime = Value
    End Set
  End Property
  Property IsLogarithmic() As Boolean
    Get
      Return _IsLogarithmic
    End Get
    Set(ByVal Value As Boolean)
      _IsLogarithmic = Value
    End Set
  End Property
  Property IsZeroBased() As Boolean
    Get
      Return _IsZeroBased
    End Get
    Set(ByVal Value As Boolean)
      _IsZeroBased = Value
    End Set
  End Property
  Property MinValue() As Double
    Get
      Return _MinValue
    End Get
    Set(ByVal Value As Double)
      _MinValue = Value
    End Set
  End Property
  Property MaxValue() As Double
    Get
      Return _MaxValue
    End Get
    Set(ByVal Value As Double)
      _MaxValue = Value
    End Set
  End Property
  Property MaxLength() As Double
    Get
      Return _MaxLength
    End Get
    Set(ByVal Value As Double)
      _MaxLength = Value
    End Set
  End Property
  Property Reverse() As Boolean
    Get
      Return _Reverse
    End Get
    Set(ByVal Value As Boolean)
      _Reverse = Value
    End Set
  End Property

  ''' <summary>
  ''' Follows ChartSeries to ChartArea to Chart, so the series must already belong to an area and
  ''' the area to a chart. Any exception in this body is shown in a message box and leaves the
  ''' object partly filled.
  ''' </summary>
  Public Sub New(ByVal ChartSeries As ChartSeries, ByVal DataRow As System.Data.DataRow, ByVal Prefix As String)
    Try
      Me.ChartSeries = ChartSeries
      Me.ChartArea = Me.ChartSeries.ChartArea
      Me.Chart = Me.ChartArea.Chart
      Me.DataRow = DataRow
      Me.Prefix = Prefix
      ' Horizontal must be set before Load, because it decides which pair of side columns Load
      ' reads. Under Option Compare Text "xaxis" also matches, and any other prefix makes a
      ' vertical axis.
      Horizontal = Me.Prefix = "XAxis"
      ' These drawing targets are only initial values; Draw fetches g, r and the PDF editor again
      ' on every call.
      g = Chart.g
      r = Me.ChartArea.r
      PDFEditor = Me.Chart.PDFEditor
      '
      Load(DataRow)
      '
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  '
  Private Sub Load(ByVal DataRow As System.Data.DataRow)
    ' Reads each setting from the column named Prefix plus the property name; the visibility flag
    ' uses the bare Prefix as its column name. A missing column makes DataRow.Item throw. The
    ' catch reports it, and every setting after the failing one keeps its type default.
    Try
      Visible = nz(DataRow.Item(Prefix), True)
      Title = nz(DataRow.Item(Prefix + "Title"), "")
      TitleUnit = nz(DataRow.Item(Prefix + "TitleUnit"), "")
      ' Fonts go through Chart.GetFont here and through Chart.SetFont in UpdateRow, so both must
      ' agree on the stored form.
      TitleFont = Chart.GetFont(nz(DataRow.Item(Prefix + "TitleFont"), ""))
      ' Colors are stored as ARGB integers. Color.FromArgb turns the stored number back into a
      ' Color, and UpdateRow writes it with ToArgb.
      TitleForeColor = Color.FromArgb(nz(DataRow.Item(Prefix + "TitleForeColor"), Color.Black.ToArgb))
      DisplayTitle = nz(DataRow.Item(Prefix + "DisplayTitle"), True)
      DisplayMarker = nz(DataRow.Item(Prefix + "DisplayMarker"), True)
      ' Only the side flags for this orientation are read, so a vertical axis never loads Top or
      ' Bottom and a horizontal one never loads Left or Right.
      If Horizontal Then
        Top = nz(DataRow.Item(Prefix + "Top"), False)
        Bottom = nz(DataRow.Item(Prefix + "Bottom"), True)
      Else
        Left = nz(DataRow.Item(Prefix + "Left"), True)
        Right = nz(DataRow.Item(Prefix + "Right"), False)
      End If
      Distance = nz(DataRow.Item(Prefix + "Distance"), 0)
      MajorGridLinesVisible = nz(DataRow.Item(Prefix + "MajorGridLinesVisible"), True)
      MajorGridInterval = nz(DataRow.Item(Prefix + "MajorGridInterval"), 1)
      MajorGridCount = nz(DataRow.Item(Prefix + "MajorGridCount"), -1)
      MajorGridLinesColor = Color.FromArgb(nz(DataRow.Item(Prefix + "MajorGridLinesColor"), Color.Black.ToArgb))
      MajorGridLinesWidth = nz(DataRow.Item(Prefix + "MajorGridLinesWidth"), 0.1)
      MajorTicksVisible = nz(DataRow.Item(Prefix + "MajorTicksVisible"), True)
      MajorTickLength = nz(DataRow.Item(Prefix + "MajorTickLength"), 1)
      MinorGridLinesVisible = nz(DataRow.Item(Prefix + "MinorGridLinesVisible"), False)
      MinorGridInterval = nz(DataRow.Item(Prefix + "MinorGridInterval"), 0.2)
      MinorGridLinesColor = Color.FromArgb(nz(DataRow.Item(Prefix + "MinorGridLinesColor"), Color.Black.ToArgb))
      MinorGridLinesWidth = nz(DataRow.Item(Prefix + "MinorGridLinesWidth"), 0.1)
      MinorTicksVisible = nz(DataRow.Item(Prefix + "MinorTicksVisible"), True)
      MinorTickLength = nz(DataRow.Item(Prefix + "MinorTickLength"), 0.7)
      ValueFormat = nz(DataRow.Item(Prefix + "ValueFormat"), "")
      ValueFont = Chart.GetFont(nz(DataRow.Item(Prefix + "ValueFont"), ""))
      ValueForeColor = Color.FromArgb(nz(DataRow.Item(Prefix + "ValueForeColor"), Color.Black.ToArgb))
      ValueAngle = nz(DataRow.Item(Prefix + "ValueAngle"), 0)
      ValueScale = nz(DataRow.Item(Prefix + "ValueScale"), 1)
      AutoScale = nz(DataRow.Item(Prefix + "AutoScale"), True)
      IsDateTime = nz(DataRow.Item(Prefix + "IsDateTime"), False)
      IsLogarithmic = nz(DataRow.Item(Prefix + "IsLogarithmic"), False)
      IsZeroBased = nz(DataRow.Item(Prefix + "IsZeroBased"), False)
      MinValue = nz(DataRow.Item(Prefix + "MinValue"), -999)
      MaxValue = nz(DataRow.Item(Prefix + "MaxValue"), -999)
      MaxLength = nz(DataRow.Item(Prefix + "MaxLength"), -999)
      Reverse = nz(DataRow.Item(Prefix + "Reverse"), False)
      '
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Sub UpdateRow()
    ' Writes the settings back into the same columns that Load reads, in the same order, so the
    ' two methods must be changed together when a setting is added. Booleans are stored directly,
    ' colors as ARGB integers and fonts through Chart.SetFont.
    Try
      DataRow.Item(Prefix) = Visible
      DataRow.Item(Prefix + "Title") = nulv(Title, "")
      DataRow.Item(Prefix + "TitleUnit") = nulv(TitleUnit, "")
      DataRow.Item(Prefix + "TitleFont") = Chart.SetFont(TitleFont)
      DataRow.Item(Prefix + "TitleForeColor") = TitleForeColor.ToArgb
      DataRow.Item(Prefix + "DisplayTitle") = DisplayTitle
      DataRow.Item(Prefix + "DisplayMarker") = DisplayMarker
      ' As in Load, Horizontal decides which pair of side columns is written; the other pair is
      ' left as it was in the row.
      If Horizontal Then
        DataRow.Item(Prefix + "Top") = Top
        DataRow.Item(Prefix + "Bottom") = Bottom
      Else
        DataRow.Item(Prefix + "Left") = Left
        DataRow.Item(Prefix + "Right") = Right
      End If
      DataRow.Item(Prefix + "Distance") = nulv(Distance, -999)
      DataRow.Item(Prefix + "MajorGridLinesVisible") = MajorGridLinesVisible
      DataRow.Item(Prefix + "MajorGridInterval") = nulv(MajorGridInterval, -999)
      DataRow.Item(Prefix + "MajorGridCount") = nulv(MajorGridCount, -999)
      DataRow.Item(Prefix + "MajorGridLinesColor") = MajorGridLinesColor.ToArgb
      DataRow.Item(Prefix + "MajorGridLinesWidth") = nulv(MajorGridLinesWidth, -999)
      DataRow.Item(Prefix + "MajorTicksVisible") = MajorTicksVisible
      DataRow.Item(Prefix + "MajorTickLength") = nulv(MajorTickLength, -999)
      DataRow.Item(Prefix + "MinorGridLinesVisible") = MinorGridLinesVisible
      DataRow.Item(Prefix + "MinorGridInterval") = nulv(MinorGridInterval, -999)
      DataRow.Item(Prefix + "MinorGridLinesColor") = MinorGridLinesColor.ToArgb
      DataRow.Item(Prefix + "MinorGridLinesWidth") = nulv(MinorGridLinesWidth, -999)
      DataRow.Item(Prefix + "MinorTicksVisible") = MinorTicksVisible
      DataRow.Item(Prefix + "MinorTickLength") = nulv(MinorTickLength, -999)
      DataRow.Item(Prefix + "ValueFormat") = nulv(ValueFormat, "")
      DataRow.Item(Prefix + "ValueFont") = Chart.SetFont(ValueFont)
      DataRow.Item(Prefix + "ValueForeColor") = ValueForeColor.ToArgb
      DataRow.Item(Prefix + "ValueAngle") = nulv(ValueAngle, -999)
      DataRow.Item(Prefix + "ValueScale") = nulv(ValueScale, -999)
      DataRow.Item(Prefix + "AutoScale") = AutoScale
      DataRow.Item(Prefix + "IsDateTime") = IsDateTime
      DataRow.Item(Prefix + "IsLogarithmic") = IsLogarithmic
      DataRow.Item(Prefix + "IsZeroBased") = IsZeroBased
      DataRow.Item(Prefix + "MinValue") = nulv(MinValue, -999)
      DataRow.Item(Prefix + "MaxValue") = nulv(MaxValue, -999)
      DataRow.Item(Prefix + "MaxLength") = nulv(MaxLength, -999)
      DataRow.Item(Prefix + "Reverse") = Reverse
      '
      '
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  '
  ' Main routine to draw axis
  '
  Public g As System.Drawing.Graphics
  ''' <summary>
  ''' Plot rectangle of the ChartArea. Its edges are the origins for ScaleValue and PixelValue and
  ''' the ends of every grid line.
  ''' </summary>
  Public r As New System.Windows.Rect
  Public PDFEditor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor
  ''' <summary>
  ''' Pixels per data unit, or per unit of log10 on logarithmic axes. ScaleValue and PixelValue read
  ''' it, so it must be set before either gives a useful position.
  ''' </summary>
  Public Scale As Double
  ''' <summary>
  ''' Set once in the constructor from Prefix; it decides whether ticks move along x (iStart, xplus)
  ''' or along y (iStop, yplus).
  ''' </summary>
  Public Horizontal As Boolean
  Public MergedTitle As String = ""
  Public Skip As Boolean = False
  '
  Public Sub Draw()
    ' Draws one axis in stages. First it reserves a side offset on the ChartArea. Then one loop
    ' over the major values draws grid lines, ticks, the minors up to the next major, and the
    ' label. After the loop it draws the axis lines, the title and the legend sample. Each stage
    ' has a PDF branch that goes through Chart.DrawLine or the PDF editor, and a screen branch
    ' that uses the Graphics and pens, both with the same coordinates.
    Dim xstart As Single
    Dim xend As Single
    Dim yloc As Single
    Dim yend As Single
    Dim iStart As Single
    Dim iStop As Single
    Dim VV As Double
    Dim Incr As Double
    Dim vStart As Double
    Dim xplus As Single
    Dim yplus As Single
    '
    Try
      '
      'needs to be called each time in case window is resized
      g = Chart.g
      r = ChartArea.r
      PDFEditor = ChartArea.PDFEditor
      '
      If Not Visible Then Exit Sub
      ' Screen pen widths are multiplied by Chart.XImageScale, like every other length in Draw.
      Dim p1 As New Drawing.Pen(MajorGridLinesColor, MajorGridLinesWidth * Chart.XImageScale)
      Dim p1m As New Drawing.Pen(MinorGridLinesColor, MinorGridLinesWidth * Chart.XImageScale)
      Dim VV2 As Double
      Dim TickValue As String
      Dim Dt1 As Date
      Dim MergeTitle As String
      '
      If Horizontal Then
        ' Side offsets add up on the shared ChartArea across axes, so the order in which axes are
        ' drawn decides how they stack. A side whose offset is still 0 takes this axis's Distance,
        ' and otherwise the offset grows by 12. Example: with Distance 5 the first bottom axis
        ' sits at 5 and the second at 17.
        If Bottom Then
          If ChartArea.BottomAxisDistance = 0 Then
            ChartArea.BottomAxisDistance += Distance
          Else
            ChartArea.BottomAxisDistance += 12
          End If
        End If
        If Top Then
          ChartArea.TopAxisDistance += Distance
        Else
          ChartArea.TopAxisDistance += 12
        End If
        xstart = CSng(r.Left)
        xend = CSng(r.Right)
        ' yloc is the bottom axis line pushed below the plot and yend the top one pushed above it,
        ' each by its reserved offset times XImageScale. The vertical branch does the same to
        ' xstart and xend.
        yloc = CSng(r.Bottom + ChartArea.BottomAxisDistance * Chart.XImageScale)
        yend = CSng(r.Top - ChartArea.TopAxisDistance * Chart.XImageScale)
      Else
        If Left Then
          If ChartArea.LeftAxisDistance = 0 Then
            ChartArea.LeftAxisDistance += Distance
          Else
            ' Vertical axes on the same side stack 17 units apart, so with Distance 5 a second
            ' left axis sits at 22.
            ChartArea.LeftAxisDistance += 17
          End If
        End If
        If Right Then
          If ChartArea.RightAxisDistance = 0 Then
            ChartArea.RightAxisDistance += Distance
          Else
            ChartArea.RightAxisDistance += 17
          End If
        End If
        xstart = CSng(r.Left - ChartArea.LeftAxisDistance * Chart.XImageScale)
        xend = CSng(r.Right + ChartArea.RightAxisDistance * Chart.XImageScale)
        yloc = CSng(r.Bottom)
        yend = CSng(r.Top)
      End If
      '
      '
      VV = MinValue
      '
      If Reverse Then
        ' The first major tick is MinValue. ScaleValue maps it to r.Left on a horizontal axis
        ' (r.Right when reversed) and to r.Bottom on a vertical one (r.Top when reversed). iStart
        ' holds the horizontal position and iStop the vertical one.
        iStart = r.Right
        iStop = r.Top
      Else
        iStart = r.Left
        iStop = r.Bottom
      End If
      '
      Do While VV <= MaxValue + 0.0000001
        '
        ' draw major grid lines
        '
        If MajorGridLinesVisible And ChartSeries.DrawGrid Then
          ' The 0.0000001 slack in the loop test keeps a last tick that rounding pushed just past
          ' MaxValue. Example: stepping 0 by 0.1 gives 0.30000000000000004 at the third step,
          ' which would otherwise miss MaxValue 0.3. Major grid lines need this axis flag and the
          ' series' DrawGrid, and they cross the whole plot rectangle.
          If Chart.DrawMode = Chart.DrawModeDef.PDF Then
            If Horizontal Then
              Chart.DrawLine(iStart, r.Top, iStart, r.Bottom, MajorGridLinesColor, MajorGridLinesWidth)
            Else
              Chart.DrawLine(r.Left, iStop, r.Right, iStop, MajorGridLinesColor, MajorGridLinesWidth)
            End If
          Else
            If Horizontal Then
              g.DrawLine(p1, CSng(iStart), CSng(r.Top), CSng(iStart), CSng(r.Bottom))
            Else
              g.DrawLine(p1, CSng(r.Left), CSng(iStop), CSng(r.Right), CSng(iStop))
            End If
          End If
        End If
        ' draw tickmarks
        If MajorTicksVisible Then
          ' Ticks point outward from each enabled axis line: down from the bottom, up from the
          ' top, left of xstart and right of xend. Unlike grid lines, they ignore DrawGrid.
          If Chart.DrawMode = Chart.DrawModeDef.PDF Then
            If Bottom Then Chart.DrawLine(iStart, yloc, iStart, yloc + MajorTickLength * Chart.XImageScale, MajorGridLinesColor, MajorGridLinesWidth)
            If Top Then Chart.DrawLine(iStart, yend, iStart, yend - MajorTickLength * Chart.XImageScale, MajorGridLinesColor, MajorGridLinesWidth)
            If Left Then Chart.DrawLine(xstart, iStop, xstart - MajorTickLength * Chart.XImageScale, iStop, MajorGridLinesColor, MajorGridLinesWidth)
            If Right Then Chart.DrawLine(xend, iStop, xend + MajorTickLength * Chart.XImageScale, iStop, MajorGridLinesColor, MajorGridLinesWidth)
          Else
            If Bottom Then g.DrawLine(p1, iStart, yloc, iStart, yloc + MajorTickLength * Chart.XImageScale)
            If Top Then g.DrawLine(p1, iStart, yend, iStart, yend - MajorTickLength * Chart.XImageScale)
            If Left Then g.DrawLine(p1, xstart, iStop, xstart - MajorTickLength * Chart.XImageScale, iStop)
            If Right Then g.DrawLine(p1, xend, iStop, xend + MajorTickLength * Chart.XImageScale, iStop)
          End If
        End If
        ' draw minor ticks
        If (MinorGridLinesVisible Or MinorTicksVisible) And ChartSeries.DrawGrid Then
          ' Minor positions run from one step past the current major up to, but not including, the
          ' next major. Linear example: major 2 and minor 0.5 at value 0 give minors at 0.5, 1.0
          ' and 1.5, because the loop stops before 2 - 0.05. On logarithmic axes the step grows
          ' with the major value, so each decade gets the same number of minors.
          If IsLogarithmic Then
            Incr = VV * MinorGridInterval
            VV2 = VV * MajorGridInterval
          ElseIf IsDateTime Then
            Incr = MinorGridInterval
            VV2 = VV
            AddTime(VV2, MajorGridInterval)
            ' Date axes divide the real span to the next major by the nominal ratio of the two
            ' intervals, so calendar months of any length get evenly spaced minors. Example: major
            ' 30 and minor 10 over a 31-day month give CInt(3) parts of about 10.33 days.
            Incr = (VV2 - VV) / CInt(MajorGridInterval / MinorGridInterval)
          Else
            Incr = MinorGridInterval
            VV2 = VV + MajorGridInterval
          End If
          vStart = VV + Incr
          If Horizontal Then
            xplus = ScaleValue(vStart)
          Else
            yplus = ScaleValue(vStart)
          End If
          ' The 0.1 * Incr margin keeps rounding from putting a minor on top of the next major.
          ' The MaxValue test stops minors beyond the end of the axis when the last major is
          ' followed by a partial interval.
          Do While vStart < VV2 - 0.1 * Incr And vStart < MaxValue
            If MinorGridLinesVisible Then
              If Chart.DrawMode = Chart.DrawModeDef.PDF Then
                If Horizontal Then
                  Chart.DrawLine(xplus, r.Top, xplus, r.Bottom, MinorGridLinesColor, MinorGridLinesWidth)
                Else
                  Chart.DrawLine(r.Left, yplus, r.Right, yplus, MinorGridLinesColor, MinorGridLinesWidth)
                End If
              Else
                If Horizontal Then
                  g.DrawLine(p1m, CSng(xplus), CSng(r.Top), CSng(xplus), CSng(r.Bottom))
                Else
                  g.DrawLine(p1m, CSng(r.Left), CSng(yplus), CSng(r.Right), CSng(yplus))
                End If
              End If
            End If
            If MinorTicksVisible Then
              If Chart.DrawMode = Chart.DrawModeDef.PDF Then
                If Bottom Then Chart.DrawLine(xplus, yloc, xplus, yloc + MinorTickLength * Chart.XImageScale, MinorGridLinesColor, MinorGridLinesWidth)
                If Top Then Chart.DrawLine(xplus, yend, xplus, yend - MinorTickLength * Chart.XImageScale, MinorGridLinesColor, MinorGridLinesWidth)
                If Left Then Chart.DrawLine(xstart, yplus, xstart - MinorTickLength * Chart.XImageScale, yplus, MinorGridLinesColor, MinorGridLinesWidth)
                If Right Then Chart.DrawLine(xend, yplus, xend + MinorTickLength * Chart.XImageScale, yplus, MinorGridLinesColor, MinorGridLinesWidth)
              Else
                If Bottom Then g.DrawLine(p1m, xplus, yloc, xplus, yloc + MinorTickLength * Chart.XImageScale)
                If Top Then g.DrawLine(p1m, xplus, yend, xplus, yend - MinorTickLength * Chart.XImageScale)
                If Left Then g.DrawLine(p1m, xstart, yplus, xstart - MinorTickLength * Chart.XImageScale, yplus)
                If Right Then g.DrawLine(p1m, xend, yplus, xend + MinorTickLength * Chart.XImageScale, yplus)
              End If
            End If
            vStart += Incr
            If Horizontal Then
              xplus = ScaleValue(vStart)
            Else
              yplus = ScaleValue(vStart)
            End If
          Loop
        End If
        'draw tick labels
        TickValue = FormatValue(VV, False)
        ' Labels start 1.04 tick lengths past the axis line, just beyond the tick end. They are
        ' anchored so the text grows away from the plot: centered below or above horizontal axes,
        ' end-aligned on the left and start-aligned on the right.
        If Bottom Then Chart.DrawText(TickValue, iStart, yloc + 1.04 * MajorTickLength * Chart.XImageScale, ValueAngle, "Middle", "Top", ValueFont, ValueForeColor)
        If Top Then Chart.DrawText(TickValue, iStart, yend - 1.04 * MajorTickLength * Chart.XImageScale, ValueAngle, "Middle", "Bottom", ValueFont, ValueForeColor)
        If Left Then Chart.DrawText(TickValue, xstart - 1.04 * MajorTickLength * Chart.XImageScale, iStop, ValueAngle, "End", "Center", ValueFont, ValueForeColor)
        If Right Then Chart.DrawText(TickValue, xend + 1.04 * MajorTickLength * Chart.XImageScale, iStop, ValueAngle, "Start", "Center", ValueFont, ValueForeColor)
        '
        If IsLogarithmic Then
          ' Moves to the next major: logarithmic axes multiply, date axes step by calendar through
          ' AddTime, and the rest add. The new value is then converted for the next pass, so the
          ' loop condition and the drawing both use the updated VV.
          VV *= MajorGridInterval
        ElseIf IsDateTime Then
          AddTime(VV, MajorGridInterval)
          Dt1 = Date.FromOADate(VV)
        Else
          VV += MajorGridInterval
        End If
        If Horizontal Then
          iStart = ScaleValue(VV)
        Else
          iStop = ScaleValue(VV)
        End If
      Loop
      ' Axis lines are drawn after the loop, so they paint over the grid lines. They span xstart
      ' to xend or yloc to yend, which include the reserved offsets of the crossing axes.
      If Chart.DrawMode = Chart.DrawModeDef.PDF Then
        If Bottom Then Chart.DrawLine(xstart, yloc, xend, yloc, MajorGridLinesColor, MajorGridLinesWidth)
        If Top Then Chart.DrawLine(xstart, yend, xend, yend, MajorGridLinesColor, MajorGridLinesWidth)
        If Left Then Chart.DrawLine(xstart, yloc, xstart, yend, MajorGridLinesColor, MajorGridLinesWidth)
        If Right Then Chart.DrawLine(xend, yloc, xend, yend, MajorGridLinesColor, MajorGridLinesWidth)
      Else
        If Bottom Then g.DrawLine(p1, xstart, yloc, xend, yloc)
        If Top Then g.DrawLine(p1, xstart, yend, xend, yend)
        If Left Then g.DrawLine(p1, xstart, yloc, xstart, yend)
        If Right Then g.DrawLine(p1, xend, yloc, xend, yend)
      End If
      ' draw title
      If DisplayTitle Then
        ' The title is trimmed, and the unit is appended after a space only when the set-up Title
        ' does not already contain it, compared without regard to case. Example: Title "Depth (m)"
        ' with unit "(m)" is left unchanged.
        MergeTitle = Trim(nz(MergedTitle, Chart.TextSetup(Title)))
        If Chart.TextSetup(TitleUnit) <> "" Then
          If InStr(Chart.TextSetup(Title), Chart.TextSetup(TitleUnit), CompareMethod.Text) = 0 Then
            MergeTitle += " " + Chart.TextSetup(TitleUnit)
          End If
        End If
        ' With a legend marker, vertical titles start at yloc and run along the axis, while the
        ' marker sits at yend. Without one, they are centered between yloc and yend. Horizontal
        ' titles are placed the same way in both cases.
        If DisplayMarker Then
          If Bottom Then Chart.DrawText(MergeTitle, (xstart + xend) / 2, yloc + 4 * MajorTickLength * Chart.XImageScale, 0, "Middle", "Top", TitleFont, TitleForeColor)
          If Top Then Chart.DrawText(MergeTitle, (xstart + xend) / 2, yend - 4 * MajorTickLength * Chart.XImageScale, 0, "Middle", "Bottom", TitleFont, TitleForeColor)
          If Left Then Chart.DrawText(MergeTitle, xstart - 19.3 * Chart.XImageScale, yloc, -90, "Start", "Top", TitleFont, TitleForeColor)
          If Right Then Chart.DrawText(MergeTitle, xend + 19.3 * Chart.XImageScale, yloc, 90, "End", "Top", TitleFont, TitleForeColor)
        Else
          If Bottom Then Chart.DrawText(MergeTitle, (xstart + xend) / 2, yloc + 4 * MajorTickLength * Chart.XImageScale, 0, "Middle", "Top", TitleFont, TitleForeColor)
          If Top Then Chart.DrawText(MergeTitle, (xstart + xend) / 2, yend - 4 * MajorTickLength * Chart.XImageScale, 0, "Middle", "Bottom", TitleFont, TitleForeColor)
          If Left Then Chart.DrawText(MergeTitle, xstart - 18 * Chart.XImageScale, (yloc + yend) / 2, -90, "Middle", "Baseline", TitleFont, TitleForeColor)
          If Right Then Chart.DrawText(MergeTitle, xend + 18 * Chart.XImageScale, (yloc + yend) / 2, 90, "Middle", "Baseline", TitleFont, TitleForeColor)
        End If
      End If
      'draw legend marker
      If DisplayMarker Then
        ' The legend sample goes at the far end of the axis. For horizontal axes it sits at xend,
        ' 4 tick lengths beyond the axis line. For vertical axes it sits at yend, 12 units outside
        ' the axis line.
        If Chart.DrawMode = Chart.DrawModeDef.PDF Then
          If Bottom Then DrawLegendX(PDFEditor, xend, yloc + 4 * MajorTickLength * Chart.XImageScale)
          If Top Then DrawLegendX(PDFEditor, xend, yend - 4 * MajorTickLength * Chart.XImageScale)
          If Left Then DrawLegendY(PDFEditor, xstart - 12 * Chart.XImageScale, yend)
          If Right Then DrawLegendY(PDFEditor, xend + 12 * Chart.XImageScale, yend)
        Else
          If Bottom Then DrawLegendX(g, xend, yloc + 4 * MajorTickLength * Chart.XImageScale)
          If Top Then DrawLegendX(g, xend, yend - 4 * MajorTickLength * Chart.XImageScale)
          If Left Then DrawLegendY(g, xstart - 12 * Chart.XImageScale, yend)
          If Right Then DrawLegendY(g, xend + 12 * Chart.XImageScale, yend)
        End If
      End If


    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  'add specified amount of time to VV, assume Units and OADATE values.
  Private Sub AddTime(ByRef v As Double, ByVal Interval As Double)
    ' Moves an OLE Automation date forward by one major step, snapping longer steps to calendar
    ' boundaries. The branches are tested in order, so exactly 30 and exactly 365 are handled
    ' before the larger ranges. Examples: 0.25 adds six hours, 30 goes to the first of the next
    ' month, 45 becomes CInt(1.5) = 2 months, and 365 goes to 1 January of the next year.
    Try
      Dim d1 As Date
      d1 = Date.FromOADate(v)
      If Interval < 1 Then
        v += Interval
      ElseIf Interval = 365 Then
        v = DateSerial(d1.Year + 1, 1, 1).ToOADate
      ElseIf Interval > 365 Then
        ' For steps over a year, the interval is added and the result snaps to the nearest 1
        ' January: back to the start of that year before June, forward to the next year from June
        ' on. Example: 730 days from a 1 January lands at the end of the next year or at the
        ' following 1 January, and both give 1 January two years on.
        d1 = Date.FromOADate(v + Interval)
        If d1.Month < 6 Then
          v = DateSerial(d1.Year, 1, 1).ToOADate
        Else
          v = DateSerial(d1.Year + 1, 1, 1).ToOADate
        End If
      ElseIf Interval = 30 Then
        ' Monthly steps restart from the first of the current month, so a start in mid-month moves
        ' to the first of the next month rather than by a whole month.
        v = DateAdd(DateInterval.Month, 1, DateSerial(d1.Year, d1.Month, 1)).ToOADate
      ElseIf Interval > 30 Then
        Dim Months As Integer
        Months = CInt(Interval / 30)
        v = DateAdd(DateInterval.Month, Months, DateSerial(d1.Year, d1.Month, 1)).ToOADate
      ElseIf Interval >= 1 Then
        ' Day steps from 1 up to, but not including, 30 round v to the nearest whole day with CInt
        ' before adding, which drops any time of day.
        v = CInt(v) + CInt(Interval)
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Draws a sample of the series style that ends at (x, y) for a horizontal axis. Scatter gets one
  ''' marker, the line types a 5-unit line, and ScatterLine the same line with a marker at each end.
  ''' The shape types get a 5 by 3 filled rectangle, outlined when EnableOutline is set. All sizes
  ''' are multiplied by Chart.XImageScale, and other chart types draw nothing.
  ''' </summary>
  Public Sub DrawLegendX(g As System.Drawing.Graphics, ByVal x As Single, ByVal y As Single)
    'draw marker legend
    Try
      Dim sb As New SolidBrush(ChartSeries.PointColor)
      Dim p As New Pen(ChartSeries.LineColor, ChartSeries.LineWidth * Chart.XImageScale)
      Dim o As New Pen(ChartSeries.OutlineColor, ChartSeries.OutlineWidth * Chart.XImageScale)
      Dim v As PointF
      Dim lp As MarkerUtilities.Marker
      If ChartSeries.ChartType = Chart.ChartType.Scatter Then
        v.X = x
        v.Y = y
        lp = New MarkerUtilities.Marker(g, v, ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
      ElseIf ChartSeries.ChartType = Chart.ChartType.Line Or ChartSeries.ChartType = Chart.ChartType.PrimaryValueOnly Or ChartSeries.ChartType = Chart.ChartType.DependentValueOnly Then
        Dim lp1(1) As PointF
        lp1(0).X = x - (5 * Chart.XImageScale)
        lp1(0).Y = y
        lp1(1).X = x
        lp1(1).Y = y
        ' A two-point DrawPolygon strokes the segment out and back, which shows as a plain line.
        g.DrawPolygon(p, lp1)
      ElseIf ChartSeries.ChartType = Chart.ChartType.ScatterLine Then
        Dim lp1(1) As PointF
        Dim lp2 As MarkerUtilities.Marker
        Dim lp3 As MarkerUtilities.Marker
        lp1(0).X = x - (5 * Chart.XImageScale)
        lp1(0).Y = y
        lp1(1).X = x
        lp1(1).Y = y
        g.DrawPolygon(p, lp1)
        lp2 = New MarkerUtilities.Marker(g, lp1(0), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
        lp3 = New MarkerUtilities.Marker(g, lp1(1), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
      ElseIf ChartSeries.ChartType = Chart.ChartType.Shape Or ChartSeries.ChartType = Chart.ChartType.ShapeDiff Then
        Dim r1 As Rectangle
        r1.X = x - (5 * Chart.XImageScale)
        ' The rectangle is centered on y and ends at x. Rectangle holds integers, so the scaled
        ' values are rounded when assigned.
        r1.Y = y - (1.5 * Chart.XImageScale)
        r1.Width = 5 * Chart.XImageScale
        r1.Height = 3 * Chart.XImageScale
        g.FillRectangle(New SolidBrush(ChartSeries.FillColor), r1)
        If ChartSeries.EnableOutline Then
          g.DrawRectangle(o, r1)
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' PDF form of the Graphics overload, with the same geometry for each chart type. The editor's
  ''' GraphicProperties carry over between draw calls, so each branch sets stroke and fill before it
  ''' draws.
  ''' </summary>
  Public Sub DrawLegendX(PDFEditor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, ByVal x As Single, ByVal y As Single)
    'draw marker legend
    Try
      Dim v As PointF
      Dim lp As MarkerUtilities.Marker
      If ChartSeries.ChartType = Chart.ChartType.Scatter Then
        v.X = x
        v.Y = y
        lp = New MarkerUtilities.Marker(PDFEditor, v, ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
      ElseIf ChartSeries.ChartType = Chart.ChartType.Line Or ChartSeries.ChartType = Chart.ChartType.PrimaryValueOnly Or ChartSeries.ChartType = Chart.ChartType.DependentValueOnly Then
        Dim lp1(1) As PointF
        lp1(0).X = x - (5 * Chart.XImageScale)
        lp1(0).Y = y
        lp1(1).X = x
        lp1(1).Y = y
        ' Filling is turned off so the two-point line is only stroked, whatever fill an earlier
        ' shape left set.
        PDFEditor.GraphicProperties.IsStroked = True
        PDFEditor.GraphicProperties.IsFilled = False
        PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.LineColor.A, ChartSeries.LineColor.R, ChartSeries.LineColor.G, ChartSeries.LineColor.B)
        PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.LineWidth * Chart.XImageScale
        PDFEditor.DrawLine(New Windows.Point(lp1(0).X, lp1(0).Y), New Windows.Point(lp1(1).X, lp1(1).Y))
      ElseIf ChartSeries.ChartType = Chart.ChartType.ScatterLine Then
        Dim lp1(1) As PointF
        Dim lp2 As MarkerUtilities.Marker
        Dim lp3 As MarkerUtilities.Marker
        lp1(0).X = x - (5 * Chart.XImageScale)
        lp1(0).Y = y
        lp1(1).X = x
        lp1(1).Y = y
        PDFEditor.GraphicProperties.IsStroked = True
        PDFEditor.GraphicProperties.IsFilled = False
        PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.LineColor.A, ChartSeries.LineColor.R, ChartSeries.LineColor.G, ChartSeries.LineColor.B)
        PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.LineWidth * Chart.XImageScale
        PDFEditor.DrawLine(New Windows.Point(lp1(0).X, lp1(0).Y), New Windows.Point(lp1(1).X, lp1(1).Y))
        lp2 = New MarkerUtilities.Marker(PDFEditor, lp1(0), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
        lp3 = New MarkerUtilities.Marker(PDFEditor, lp1(1), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
      ElseIf ChartSeries.ChartType = Chart.ChartType.Shape Or ChartSeries.ChartType = Chart.ChartType.ShapeDiff Then
        Dim r1 As New Windows.Rect
        r1.X = x - (5 * Chart.XImageScale)
        r1.Y = y - (1.5 * Chart.XImageScale)
        r1.Width = 5 * Chart.XImageScale
        r1.Height = 3 * Chart.XImageScale
        ' Stroking is set explicitly on both paths, so an outline setting from an earlier call
        ' cannot carry into this rectangle.
        PDFEditor.GraphicProperties.IsFilled = True
        PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.FillColor.R, ChartSeries.FillColor.G, ChartSeries.FillColor.B)
        If ChartSeries.EnableOutline Then
          PDFEditor.GraphicProperties.IsStroked = True
          PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.OutlineColor.R, ChartSeries.OutlineColor.G, ChartSeries.OutlineColor.B)
          PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.OutlineWidth * Chart.XImageScale
        Else
          PDFEditor.GraphicProperties.IsStroked = False
        End If
        PDFEditor.DrawRectangle(r1)
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  '
  '
  Public Sub DrawLegendY(g As System.Drawing.Graphics, ByVal x As Single, ByVal y As Single)
    'draw marker legend
    Try
      ' Vertical counterpart of DrawLegendX. Line samples run 5 units down from (x, y), and the
      ' shape is a 3 by 5 rectangle starting 5 units below y. Split series draw in gray with white
      ' marker points instead of the series colors. Scatter and the line types test SplitSeries
      ' against SplitIntoSeries, while ScatterLine tests SubSeries.
      Dim sb As New SolidBrush(ChartSeries.PointColor)
      Dim p As New Pen(ChartSeries.LineColor, ChartSeries.LineWidth * Chart.XImageScale)
      Dim o As New Pen(ChartSeries.OutlineColor, ChartSeries.OutlineWidth * Chart.XImageScale)
      Dim sb1 As New SolidBrush(Color.White)
      Dim p1 As New Pen(Color.Gray, ChartSeries.LineWidth * Chart.XImageScale)
      Dim o1 As New Pen(Color.Gray, ChartSeries.OutlineWidth * Chart.XImageScale)
      Dim v As PointF
      Dim lp As MarkerUtilities.Marker
      If ChartSeries.ChartType = Chart.ChartType.Scatter Then
        v.X = x
        v.Y = y
        If ChartSeries.SplitSeries = Chart.SplitSeriesType.SplitIntoSeries Then
          lp = New MarkerUtilities.Marker(g, v, ChartSeries.Marker, Color.White, ChartSeries.PointSize, Color.Gray, ChartSeries.EnableOutline, Color.Gray, ChartSeries.OutlineWidth)
        Else
          lp = New MarkerUtilities.Marker(g, v, ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
        End If
      ElseIf ChartSeries.ChartType = Chart.ChartType.Line Or ChartSeries.ChartType = Chart.ChartType.PrimaryValueOnly Or ChartSeries.ChartType = Chart.ChartType.DependentValueOnly Then
        Dim lp1(1) As PointF
        lp1(0).X = x
        lp1(0).Y = y + (5 * Chart.XImageScale)
        lp1(1).X = x
        lp1(1).Y = y
        If ChartSeries.SplitSeries = Chart.SplitSeriesType.SplitIntoSeries Then
          g.DrawPolygon(p1, lp1)
        Else
          g.DrawPolygon(p, lp1)
        End If
      ElseIf ChartSeries.ChartType = Chart.ChartType.ScatterLine Then
        Dim lp1(1) As PointF
        Dim lp2 As MarkerUtilities.Marker
        Dim lp3 As MarkerUtilities.Marker
        lp1(0).X = x
        lp1(0).Y = y + (5 * Chart.XImageScale)
        lp1(1).X = x
        lp1(1).Y = y
        If ChartSeries.SubSeries Then
          g.DrawPolygon(p1, lp1)
          lp2 = New MarkerUtilities.Marker(g, lp1(0), ChartSeries.Marker, Color.White, ChartSeries.PointSize, Color.Gray, ChartSeries.EnableOutline, Color.Gray, ChartSeries.OutlineWidth)
          lp3 = New MarkerUtilities.Marker(g, lp1(1), ChartSeries.Marker, Color.White, ChartSeries.PointSize, Color.Gray, ChartSeries.EnableOutline, Color.Gray, ChartSeries.OutlineWidth)
        Else
          g.DrawPolygon(p, lp1)
          lp2 = New MarkerUtilities.Marker(g, lp1(0), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
          lp3 = New MarkerUtilities.Marker(g, lp1(1), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
        End If
      ElseIf ChartSeries.ChartType = Chart.ChartType.Shape Or ChartSeries.ChartType = Chart.ChartType.ShapeDiff Then
        Dim r1 As Rectangle
        r1.X = x + (1.5 * Chart.XImageScale)
        r1.Y = y + (5 * Chart.XImageScale)
        r1.Width = 3 * Chart.XImageScale
        r1.Height = 5 * Chart.XImageScale
        g.FillRectangle(New SolidBrush(ChartSeries.FillColor), r1)
        If ChartSeries.EnableOutline Then
          g.DrawRectangle(o, r1)
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' PDF form of the Graphics overload, with the same positions and the same gray styling for split
  ''' and sub-series. Stroke settings are set on the editor before each line, because they persist
  ''' between calls.
  ''' </summary>
  Public Sub DrawLegendY(PDFEditor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor, ByVal x As Single, ByVal y As Single)
    'draw marker legend
    Try
      Dim v As PointF
      Dim lp As MarkerUtilities.Marker
      If ChartSeries.ChartType = Chart.ChartType.Scatter Then
        v.X = x
        v.Y = y
        If ChartSeries.SplitSeries = Chart.SplitSeriesType.SplitIntoSeries Then
          lp = New MarkerUtilities.Marker(PDFEditor, v, ChartSeries.Marker, Color.White, ChartSeries.PointSize, Color.Gray, ChartSeries.EnableOutline, Color.Gray, ChartSeries.OutlineWidth)
        Else
          lp = New MarkerUtilities.Marker(PDFEditor, v, ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
        End If
      ElseIf ChartSeries.ChartType = Chart.ChartType.Line Or ChartSeries.ChartType = Chart.ChartType.PrimaryValueOnly Or ChartSeries.ChartType = Chart.ChartType.DependentValueOnly Then
        Dim lp1(1) As PointF
        lp1(0).X = x
        lp1(0).Y = y + (5 * Chart.XImageScale)
        lp1(1).X = x
        lp1(1).Y = y
        If ChartSeries.SplitSeries = Chart.SplitSeriesType.SplitIntoSeries Then
          PDFEditor.GraphicProperties.IsStroked = True
          PDFEditor.GraphicProperties.IsFilled = False
          ' Gray is passed with its alpha, red, green and blue parts so the PDF line matches the
          ' gray pen used on screen.
          PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(Drawing.Color.Gray.A, Drawing.Color.Gray.R, Drawing.Color.Gray.G, Drawing.Color.Gray.B)
          PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.LineWidth * Chart.XImageScale
          PDFEditor.DrawLine(New Windows.Point(lp1(0).X, lp1(0).Y), New Windows.Point(lp1(1).X, lp1(1).Y))
        Else
          PDFEditor.GraphicProperties.IsStroked = True
          PDFEditor.GraphicProperties.IsFilled = False
          PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.LineColor.A, ChartSeries.LineColor.R, ChartSeries.LineColor.G, ChartSeries.LineColor.B)
          PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.LineWidth * Chart.XImageScale
          PDFEditor.DrawLine(New Windows.Point(lp1(0).X, lp1(0).Y), New Windows.Point(lp1(1).X, lp1(1).Y))
        End If
      ElseIf ChartSeries.ChartType = Chart.ChartType.ScatterLine Then
        Dim lp1(1) As PointF
        Dim lp2 As MarkerUtilities.Marker
        Dim lp3 As MarkerUtilities.Marker
        lp1(0).X = x
        lp1(0).Y = y + (5 * Chart.XImageScale)
        lp1(1).X = x
        lp1(1).Y = y
        If ChartSeries.SubSeries Then
          PDFEditor.GraphicProperties.IsStroked = True
          PDFEditor.GraphicProperties.IsFilled = False
          PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(Drawing.Color.Gray.A, Drawing.Color.Gray.R, Drawing.Color.Gray.G, Drawing.Color.Gray.B)
          PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.LineWidth * Chart.XImageScale
          PDFEditor.DrawLine(New Windows.Point(lp1(0).X, lp1(0).Y), New Windows.Point(lp1(1).X, lp1(1).Y))
          lp2 = New MarkerUtilities.Marker(PDFEditor, lp1(0), ChartSeries.Marker, Color.White, ChartSeries.PointSize, Color.Gray, ChartSeries.EnableOutline, Color.Gray, ChartSeries.OutlineWidth)
          lp3 = New MarkerUtilities.Marker(PDFEditor, lp1(1), ChartSeries.Marker, Color.White, ChartSeries.PointSize, Color.Gray, ChartSeries.EnableOutline, Color.Gray, ChartSeries.OutlineWidth)
        Else
          PDFEditor.GraphicProperties.IsStroked = True
          PDFEditor.GraphicProperties.IsFilled = False
          PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.LineColor.A, ChartSeries.LineColor.R, ChartSeries.LineColor.G, ChartSeries.LineColor.B)
          PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.LineWidth * Chart.XImageScale
          PDFEditor.DrawLine(New Windows.Point(lp1(0).X, lp1(0).Y), New Windows.Point(lp1(1).X, lp1(1).Y))
          lp2 = New MarkerUtilities.Marker(PDFEditor, lp1(0), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
          lp3 = New MarkerUtilities.Marker(PDFEditor, lp1(1), ChartSeries.Marker, ChartSeries.PointColor, ChartSeries.PointSize, ChartSeries.FillColor, ChartSeries.EnableOutline, ChartSeries.OutlineColor, ChartSeries.OutlineWidth)
        End If
      ElseIf ChartSeries.ChartType = Chart.ChartType.Shape Or ChartSeries.ChartType = Chart.ChartType.ShapeDiff Then
        Dim r1 As New Windows.Rect
        r1.X = x + (1.5 * Chart.XImageScale)
        r1.Y = y + (5 * Chart.XImageScale)
        r1.Width = 3 * Chart.XImageScale
        r1.Height = 5 * Chart.XImageScale
        PDFEditor.GraphicProperties.IsFilled = True
        PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.FillColor.R, ChartSeries.FillColor.G, ChartSeries.FillColor.B)
        If ChartSeries.EnableOutline Then
          PDFEditor.GraphicProperties.IsStroked = True
          PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(ChartSeries.OutlineColor.R, ChartSeries.OutlineColor.G, ChartSeries.OutlineColor.B)
          PDFEditor.GraphicProperties.StrokeThickness = ChartSeries.OutlineWidth * Chart.XImageScale
        Else
          PDFEditor.GraphicProperties.IsStroked = False
        End If
        PDFEditor.DrawRectangle(r1)
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  '
  '
  Public Function ScaleValue(ByVal Value As Double) As Single
    ' Maps a data value to a pixel position: its offset from MinValue times Scale. On logarithmic
    ' axes the offset is the difference of Chart.log10 values. Horizontal positions are measured
    ' from r.Left, or back from r.Right when reversed. Vertical positions are measured upward from
    ' r.Bottom, because screen y grows downward, or downward from r.Top when reversed. Example:
    ' r.Left 50, MinValue 0 and Scale 20 put 2.5 at 100.
    Try
      If IsLogarithmic Then
        ' Values of zero or below are raised to 0.0000001 so the logarithm always receives a
        ' positive argument.
        If Value <= 0 Then Value = 0.0000001
      End If
      If Horizontal Then
        If Reverse Then
          If IsLogarithmic Then
            Return CSng(r.Right - ((Chart.log10(Value) - Chart.log10(MinValue)) * Scale))
          Else
            Return CSng(r.Right - ((Value - MinValue) * Scale))
          End If
        Else
          If IsLogarithmic Then
            Return CSng(r.Left + ((Chart.log10(Value) - Chart.log10(MinValue)) * Scale))
          Else
            Return CSng(r.Left + ((Value - MinValue) * Scale))
          End If
        End If
      Else
        If Reverse Then
          If IsLogarithmic Then
            Return CSng(r.Top + ((Chart.log10(Value) - Chart.log10(MinValue)) * Scale))
          Else
            Return CSng(r.Top + ((Value - MinValue) * Scale))
          End If
        Else
          If IsLogarithmic Then
            Return CSng(r.Bottom - ((Chart.log10(Value) - Chart.log10(MinValue)) * Scale))
          Else
            Return CSng(r.Bottom - ((Value - MinValue) * Scale))
          End If
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return 0
    End Try
  End Function
  ''' <summary>
  ''' Inverse of ScaleValue for the same r, Scale, MinValue, Reverse and mode. It divides the pixel
  ''' offset by Scale and adds MinValue, or on logarithmic axes returns Math.Pow(10, offset / Scale
  ''' + Chart.log10(MinValue)). Example: r.Left 50, MinValue 0 and Scale 20 turn pixel 100 back into
  ''' 2.5. These are floating-point divisions, so a Scale of 0 gives an infinite or NaN result
  ''' rather than an exception.
  ''' </summary>
  Public Function PixelValue(ByVal Pixel As Integer) As Double
    Try
      If Horizontal Then
        If Reverse Then
          If IsLogarithmic Then
            Return Math.Pow(10, (r.Right - Pixel) / Scale + Chart.log10(MinValue))
          Else
            Return (r.Right - Pixel) / Scale + MinValue
          End If
        Else
          If IsLogarithmic Then
            Return Math.Pow(10, (Pixel - r.Left) / Scale + Chart.log10(MinValue))
          Else
            Return (Pixel - r.Left) / Scale + MinValue
          End If
        End If
      Else
        If Reverse Then
          If IsLogarithmic Then
            Return Math.Pow(10, (Pixel - r.Top) / Scale + Chart.log10(MinValue))
          Else
            Return (Pixel - r.Top) / Scale + MinValue
          End If
        Else
          If IsLogarithmic Then
            Return Math.Pow(10, (r.Bottom - Pixel) / Scale + Chart.log10(MinValue))
          Else
            Return (r.Bottom - Pixel) / Scale + MinValue
          End If
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return 0
    End Try
  End Function
  ''' <summary>
  ''' Builds a tick label, or an overlay label when OverLay is True. Values beyond plus or minus
  ''' 90000000000 give an empty string. Date axes also give an empty string outside the open range
  ''' -36522 to 73051. Numeric axes use ValueFormat when it is set. Errors are shown in a message
  ''' box and give an empty string.
  ''' </summary>
  Public Function FormatValue(ByVal v As Double, Optional ByVal OverLay As Boolean = False) As String
    Try
      Dim s1 As String
      If v < -90000000000.0# Then
        s1 = ""
      ElseIf v > 90000000000.0# Then
        s1 = ""
      ElseIf IsDateTime Then
        If v > -36522 And v < 73051 Then
          Dim Dt1 As Date
          Dt1 = Date.FromOADate(v)
          ' Overlay labels ignore the grid step and use ValueFormat, or a plain year.month.day
          ' date when no format is set.
          If OverLay Then
            If ValueFormat <> "" Then
              s1 = Format(Dt1, ValueFormat)
            Else
              s1 = Format(Dt1, "yyyy.MM.dd")
            End If
          Else
            ' The date pattern follows the major step, so labels show about as much detail as
            ' neighbouring ticks differ by. Example: a 7-day step gives yyyy.MM.dd, and a 30-day
            ' step gives yyyy.MM.
            If MajorGridInterval < 1 Then
              s1 = Format(Dt1, "yyyy.MM.dd HH:mm")
            ElseIf MajorGridInterval < 30 Then
              s1 = Format(Dt1, "yyyy.MM.dd")
            ElseIf MajorGridInterval < 365 Then
              s1 = Format(Dt1, "yyyy.MM")
            Else
              s1 = Format(Dt1, "yyyy")
            End If
          End If
        Else
          s1 = ""
        End If
      Else
        If ValueFormat <> "" Then
          s1 = Format(v, ValueFormat)
        Else
          Dim Value As Double
          Value = ChartSeries.AutoValue(v)
          'step out how many decimal places
          If v < 90000000000.0# Then
            ' Without ValueFormat, the value is written in E3 notation and converted back into the
            ' Double, which rounds it to four significant digits. Example: 0.1 + 0.2 becomes
            ' "3.000E-001", then 0.3, and prints as "0.3"; 12344 becomes 12340.
            v = Format(v, "E3")
          End If
          ' A tiny leftover near zero, such as one from repeated additions of a fractional step,
          ' prints as 0 rather than in exponent form.
          If Math.Abs(v) < 0.000000001 Then v = 0
          s1 = v.ToString
        End If
      End If
      Return s1
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return ""
    End Try
  End Function
End Class
