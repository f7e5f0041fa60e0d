' Holds one lower/upper limit definition for a chart series and keeps it in step with a row of the
' chart data set's limits table and a row of its limit references table. Load fills the properties
' from a row and then loads each child reference row. UpdateRow writes the properties back and
' then refreshes the reference row, and Save chains UpdateRow with a save of the chart data set.
' Initiate, run once Chart and ChartSeries are set, turns the definition into parallel arrays of
' limit values and labels: either one fixed pair or one entry per matching row of a lookup table
' in Chart.DSet. Copy makes a new stored limit, Clone a detached twin with the same ids, and every
' failure is shown in a message box. Option Compare Text makes string comparisons such as
' ColumnsList = "" case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

#Region " ChartLimit "

''' <summary>
''' RRow, LimitId, ChartLimitId, ChartId and Active, and the LoadReference and UpdateReferenceRow
''' calls, are not declared in this class and are used here as members reached through
''' ChartLimitReference.
''' </summary>
Public Class ChartLimit
Inherits ChartLimitReference

    ''' <summary>
    ''' These public backing fields mirror the properties below one for one, and the setters only
    ''' assign. Neither path writes anything into DataRow until UpdateRow runs.
    ''' </summary>
    Public _SeriesId As Guid
    Public _Sequence As Integer
    Public _Limit As String
    Public _TableId As Guid
    ''' <summary>
    ''' Semicolon-separated column names; Initiate trims each one and matches the series row's
    ''' values in those columns against the lookup table named by TableId.
    ''' </summary>
    Public _ColumnsList As String
    Public _DisplayLowerLimit As Boolean
    ''' <summary>
    ''' Fixed lower value used by Initiate when ColumnsList is empty or the lookup table is absent;
    ''' Load gives -999 when the stored column is null.
    ''' </summary>
    Public _LowerLimit As Double
    Public _LowerLimitColumn As String
    ''' <summary>
    ''' Load falls back to "Auto" for a null marker, while UpdateRow writes an empty string for a
    ''' Nothing marker.
    ''' </summary>
    Public _LowerLimitMarker As String
    Public _LowerLimitPointColor As Color
    Public _LowerLimitPointSize As Single
    Public _LowerLimitLineColor As Color
    Public _LowerLimitLineWidth As Single
    Public _LowerLimitLabelMask As String
    ''' <summary>
    ''' Label fonts live here as Font objects and are converted to and from their stored text by
    ''' Chart.GetFont in Load and Chart.SetFont in UpdateRow.
    ''' </summary>
    Public _LowerLimitLabelFont As Font
    Public _LowerLimitLabelForeColor As Color
    Public _DisplayUpperLimit As Boolean
    Public _UpperLimit As Double
    Public _UpperLimitColumn As String
    Public _UpperLimitMarker As String
    Public _UpperLimitPointColor As Color
    Public _UpperLimitPointSize As Single
    Public _UpperLimitLineColor As Color
    Public _UpperLimitLineWidth As Single
    Public _UpperLimitLabelMask As String
    Public _UpperLimitLabelFont As Font
    Public _UpperLimitLabelForeColor As Color

    ''' <summary>
    ''' DataRow is this limit's own row in ChartLimitsDataTab. The following fields are the owning
    ''' objects, and Chart must be set before Load or UpdateRow because both use it for font
    ''' conversion.
    ''' </summary>
    Public DataRow As DataRow
    Public Chart As Chart
    Public ChartArea As ChartArea
    Public ChartSeries As ChartSeries
    Public ChartPointList As ChartPointList

    '------------------------------
    '   Local part of Limit table
    '------------------------------

    Public LTab As DataTable
    ''' <summary>
    ''' Filter expression last built by Initiate, kept for inspection; reset to empty on each run,
    ''' so it stays empty when the fixed-value path is taken.
    ''' </summary>
    Public WStrg As String = ""

    Public LowerLimitValue() As Object = Nothing
    Public UpperLimitValue() As Object = Nothing
    Public LowerLimitLabel() As String
    Public UpperLimitLabel() As String
    ''' <summary>
    ''' Number of lookup rows matched by Initiate. It is 0 both when nothing matched (the arrays are
    ''' then empty) and in the fixed-value case, where the arrays hold one entry at index 0.
    ''' </summary>
    Public LimitCount As Integer = 0

    '------------------------------
    '   Property Definitions
    '------------------------------

    Public Property SeriesId As Guid
        Get
            Return _SeriesId
        End Get
        Set(ByVal Value As Guid)
            _SeriesId = Value
        End Set
    End Property

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            _Sequence = Value
        End Set
    End Property

    Public Property Limit As String
        Get
            Return _Limit
        End Get
        Set(ByVal Value As String)
            _Limit = Value
        End Set
    End Property

    Public Property TableId As Guid
        Get
            Return _TableId
        End Get
        Set(ByVal Value As Guid)
            _TableId = Value
        End Set
    End Property

    Public Property ColumnsList As String
        Get
            Return _ColumnsList
        End Get
        Set(ByVal Value As String)
            _ColumnsList = Value
        End Set
    End Property

    Public Property DisplayLowerLimit As Boolean
        Get
            Return _DisplayLowerLimit
        End Get
        Set(ByVal Value As Boolean)
            _DisplayLowerLimit = Value
        End Set
    End Property

    Public Property LowerLimit As Double
        Get
            Return _LowerLimit
        End Get
        Set(ByVal Value As Double)
            _LowerLimit = Value
        End Set
    End Property

    Public Property LowerLimitColumn As String
        Get
            Return _LowerLimitColumn
        End Get
        Set(ByVal Value As String)
            _LowerLimitColumn = Value
        End Set
    End Property

    Public Property LowerLimitMarker As String
        Get
            Return _LowerLimitMarker
        End Get
        Set(ByVal Value As String)
            _LowerLimitMarker = Value
        End Set
    End Property

    Public Property LowerLimitPointColor As Color
        Get
            Return _LowerLimitPointColor
        End Get
        Set(ByVal Value As Color)
            _LowerLimitPointColor = Value
        End Set
    End Property

    Public Property LowerLimitPointSize As Single
        Get
            Return _LowerLimitPointSize
        End Get
        Set(ByVal Value As Single)
            _LowerLimitPointSize = Value
        End Set
    End Property

    Public Property LowerLimitLineColor As Color
        Get
            Return _LowerLimitLineColor
        End Get
        Set(ByVal Value As Color)
            _LowerLimitLineColor = Value
        End Set
    End Property

    Public Property LowerLimitLineWidth As Single
        Get
            Return _LowerLimitLineWidth
        End Get
        Set(ByVal Value As Single)
            _LowerLimitLineWidth = Value
        End Set
    End Property

    Public Property LowerLimitLabelMask As String
        Get
            Return _LowerLimitLabelMask
        End Get
        Set(ByVal Value As String)
            _LowerLimitLabelMask = Value
        End Set
    End Property

    Public Property LowerLimitLabelFont As Font
        Get
            Return _LowerLimitLabelFont
        End Get
        Set(ByVal Value As Font)
            _LowerLimitLabelFont = Value
        End Set
    End Property

    Public Property LowerLimitLabelForeColor As Color
        Get
            Return _LowerLimitLabelForeColor
        End Get
        Set(ByVal Value As Color)
            _LowerLimitLabelForeColor = Value
        End Set
    End Property

    Public Property DisplayUpperLimit As Boolean
        Get
            Return _DisplayUpperLimit
        End Get
        Set(ByVal Value As Boolean)
            _DisplayUpperLimit = Value
        End Set
    End Property

    Public Property UpperLimit As Double
        Get
            Return _UpperLimit
        End Get
        Set(ByVal Value As Double)
            _UpperLimit = Value
        End Set
    End Property

    Public Property UpperLimitColumn As String
        Get
            Return _UpperLimitColumn
        End Get
        Set(ByVal Value As String)
            _UpperLimitColumn = Value
        End Set
    End Property

    Public Property UpperLimitMarker As String
        Get
            Return _UpperLimitMarker
        End Get
        Set(ByVal Value As String)
            _UpperLimitMarker = Value
        End Set
    End Property

    Public Property UpperLimitPointColor As Color
        Get
            Return _UpperLimitPointColor
        End Get
        Set(ByVal Value As Color)
            _UpperLimitPointColor = Value
        End Set
    End Property

    Public Property UpperLimitPointSize As Single
        Get
            Return _UpperLimitPointSize
        End Get
        Set(ByVal Value As Single)
            _UpperLimitPointSize = Value
        End Set
    End Property

    Public Property UpperLimitLineColor As Color
        Get
            Return _UpperLimitLineColor
        End Get
        Set(ByVal Value As Color)
            _UpperLimitLineColor = Value
        End Set
    End Property

    Public Property UpperLimitLineWidth As Single
        Get
            Return _UpperLimitLineWidth
        End Get
        Set(ByVal Value As Single)
            _UpperLimitLineWidth = Value
        End Set
    End Property

    Public Property UpperLimitLabelMask As String
        Get
            Return _UpperLimitLabelMask
        End Get
        Set(ByVal Value As String)
            _UpperLimitLabelMask = Value
        End Set
    End Property

    Public Property UpperLimitLabelFont As Font
        Get
            Return _UpperLimitLabelFont
        End Get
        Set(ByVal Value As Font)
            _UpperLimitLabelFont = Value
        End Set
    End Property

    Public Property UpperLimitLabelForeColor As Color
        Get
            Return _UpperLimitLabelForeColor
        End Get
        Set(ByVal Value As Color)
            _UpperLimitLabelForeColor = Value
        End Set
    End Property

    '------------------------------
    '   Constructors
    '------------------------------

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a brand new limit for the series. Fresh rows are made in the limits and references
    ''' tables, given new LimitId and ChartLimitId values and filled by UpdateRow, and only then
    ''' added to their tables. An error is shown in a message box and leaves the object partly
    ''' built.
    ''' </summary>
    Public Sub New( _
                  ByVal ChartSeries As ChartSeries)

        REM Creates a new ChartLimit

        Try

            Me.ChartSeries = ChartSeries
            ' Chart has to be assigned before UpdateRow below, which calls Chart.SetFont for both
            ' label fonts.
            Chart = ChartSeries.Chart

            DataRow = Chart.ChartDataSet.ChartLimitsDataTab.NewRow
            RRow = Chart.ChartDataSet.ChartLimitReferencesDataTab.NewRow

            SeriesId = ChartSeries.SeriesId

            REM Create new id to avoid duplicates
            LimitId = Guid.NewGuid
            Limit = "New Limit"

            REM Create new id to avoid duplicates
            ChartLimitId = Guid.NewGuid

            ' Filling both rows before Rows.Add means they enter their tables already carrying the
            ' new ids and this object's property values.
            UpdateRow()

            Chart.ChartDataSet.ChartLimitsDataTab.Rows.Add(DataRow)
            Chart.ChartDataSet.ChartLimitReferencesDataTab.Rows.Add(RRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps an existing limits row. The row is kept by reference, so later UpdateRow calls write
    ''' straight into the same row.
    ''' </summary>
    Public Sub New( _
              ByVal ChartSeries As ChartSeries, _
              ByVal DataRow As DataRow)

        Try

            Me.DataRow = DataRow
            Me.ChartSeries = ChartSeries
            Chart = ChartSeries.Chart

            ' Load depends on Chart, assigned just above, for GetFont.
            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads every property from the row, using the second argument of Utilities.Strings.nz as the
    ''' fallback for each column. Colours are stored as ARGB integers and fonts as text. Fallbacks
    ''' are -999 for Sequence and both limits, "Auto" for markers, 7 for point size and 0.3 for line
    ''' width, with red points and dark red lines and labels.
    ''' </summary>
    Public Sub Load( _
            ByVal DataRow As DataRow)

        Try

            SeriesId = Utilities.Strings.nz(DataRow("SeriesId"), Guid.Empty)
            LimitId = Utilities.Strings.nz(DataRow("LimitId"), Guid.Empty)
            Sequence = Utilities.Strings.nz(DataRow("Sequence"), -999)
            Limit = Utilities.Strings.nz(DataRow("Limit"), "")

            TableId = Utilities.Strings.nz(DataRow("TableId"), Guid.Empty)
            ColumnsList = Utilities.Strings.nz(DataRow("ColumnsList"), "")

            DisplayLowerLimit = Utilities.Strings.nz(DataRow("DisplayLowerLimit"), False)
            LowerLimit = Utilities.Strings.nz(DataRow("LowerLimit"), -999)
            LowerLimitColumn = Utilities.Strings.nz(DataRow("LowerLimitColumn"), "")
            LowerLimitMarker = Utilities.Strings.nz(DataRow("LowerLimitMarker"), "Auto")
            LowerLimitPointColor = Color.FromArgb(CInt(Utilities.Strings.nz( _
                DataRow("LowerLimitPointColor"), System.Drawing.Color.Red.ToArgb)))
            LowerLimitPointSize = Utilities.Strings.nz(DataRow("LowerLimitPointSize"), 7)
            LowerLimitLineColor = Color.FromArgb(CInt(Utilities.Strings.nz( _
                DataRow("LowerLimitLineColor"), System.Drawing.Color.DarkRed.ToArgb)))
            LowerLimitLineWidth = Utilities.Strings.nz(DataRow("LowerLimitLineWidth"), 0.3)
            LowerLimitLabelMask = Utilities.Strings.nz(DataRow("LowerLimitLabelMask"), "")
            LowerLimitLabelFont = Chart.GetFont( _
                CStr(Utilities.Strings.nz(DataRow("LowerLimitLabelFont"), "")))
            LowerLimitLabelForeColor = Color.FromArgb(CInt(Utilities.Strings.nz( _
                DataRow("LowerLimitLabelForeColor"), System.Drawing.Color.DarkRed.ToArgb)))

            DisplayUpperLimit = Utilities.Strings.nz(DataRow("DisplayUpperLimit"), False)
            UpperLimit = Utilities.Strings.nz(DataRow("UpperLimit"), -999)
            UpperLimitColumn = Utilities.Strings.nz(DataRow("UpperLimitColumn"), "")
            UpperLimitMarker = Utilities.Strings.nz(DataRow("UpperLimitMarker"), "Auto")
            UpperLimitPointColor = Color.FromArgb(CInt(Utilities.Strings.nz( _
                DataRow("UpperLimitPointColor"), System.Drawing.Color.Red.ToArgb)))
            UpperLimitPointSize = Utilities.Strings.nz(DataRow("UpperLimitPointSize"), 7)
            UpperLimitLineColor = Color.FromArgb(CInt(Utilities.Strings.nz( _
                DataRow("UpperLimitLineColor"), System.Drawing.Color.DarkRed.ToArgb)))
            UpperLimitLineWidth = Utilities.Strings.nz(DataRow("UpperLimitLineWidth"), 0.3)
            UpperLimitLabelMask = Utilities.Strings.nz(DataRow("UpperLimitLabelMask"), "")
            UpperLimitLabelFont = Chart.GetFont( _
                CStr(Utilities.Strings.nz(DataRow("UpperLimitLabelFont"), "")))
            UpperLimitLabelForeColor = Color.FromArgb(CInt(Utilities.Strings.nz( _
                DataRow("UpperLimitLabelForeColor"), System.Drawing.Color.DarkRed.ToArgb)))

            ' After the limit's own columns, each row reached through the ChartLimitReferences
            ' relation is handed to LoadReference in turn on this same object.
            For Each ChildRow As DataRow In DataRow.GetChildRows("ChartLimitReferences")

                LoadReference(ChildRow)

            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of Load. It writes each property into DataRow through Utilities.Strings.nulv, colours
    ''' as ToArgb integers and fonts through Chart.SetFont, then calls UpdateReferenceRow so the
    ''' reference row is refreshed in the same pass. It does not add the row to any table.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow("SeriesId") = Utilities.Strings.nulv(SeriesId, Guid.Empty)
            DataRow("LimitId") = Utilities.Strings.nulv(LimitId, Guid.Empty)
            DataRow("Sequence") = Utilities.Strings.nulv(Sequence, "")
            DataRow("Limit") = Utilities.Strings.nulv(Limit, "")

            DataRow("TableId") = Utilities.Strings.nulv(TableId, Guid.Empty)
            DataRow("ColumnsList") = Utilities.Strings.nulv(ColumnsList, "")

            DataRow("DisplayLowerLimit") = DisplayLowerLimit
            DataRow("LowerLimit") = Utilities.Strings.nulv(LowerLimit, -999)
            DataRow("LowerLimitColumn") = Utilities.Strings.nulv(LowerLimitColumn, "")
            DataRow("LowerLimitMarker") = Utilities.Strings.nulv(LowerLimitMarker, "")
            DataRow("LowerLimitPointColor") = LowerLimitPointColor.ToArgb
            DataRow("LowerLimitPointSize") = Utilities.Strings.nulv(LowerLimitPointSize, -999)
            DataRow("LowerLimitLineColor") = LowerLimitLineColor.ToArgb
            DataRow("LowerLimitLineWidth") = Utilities.Strings.nulv(LowerLimitLineWidth, -999)
            DataRow("LowerLimitLabelMask") = Utilities.Strings.nulv(LowerLimitLabelMask, "")
            DataRow("LowerLimitLabelFont") = Chart.SetFont(LowerLimitLabelFont)
            DataRow("LowerLimitLabelForeColor") = LowerLimitLabelForeColor.ToArgb

            DataRow("DisplayUpperLimit") = DisplayUpperLimit
            DataRow("UpperLimit") = Utilities.Strings.nulv(UpperLimit, -999)
            DataRow("UpperLimitColumn") = Utilities.Strings.nulv(UpperLimitColumn, "")
            DataRow("UpperLimitMarker") = Utilities.Strings.nulv(UpperLimitMarker, "")
            DataRow("UpperLimitPointColor") = UpperLimitPointColor.ToArgb
            DataRow("UpperLimitPointSize") = Utilities.Strings.nulv(UpperLimitPointSize, -999)
            DataRow("UpperLimitLineColor") = UpperLimitLineColor.ToArgb
            DataRow("UpperLimitLineWidth") = Utilities.Strings.nulv(UpperLimitLineWidth, -999)
            DataRow("UpperLimitLabelMask") = Utilities.Strings.nulv(UpperLimitLabelMask, "")
            DataRow("UpperLimitLabelFont") = Chart.SetFont(UpperLimitLabelFont)
            DataRow("UpperLimitLabelForeColor") = UpperLimitLabelForeColor.ToArgb

            UpdateReferenceRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Makes a second stored limit on the same series. The constructor adds fresh rows with new
    ''' ids, then this row's values overwrite the new limits row, Load re-reads them, and a new
    ''' LimitId and name suffix are written back. Example: a limit named "Spec" yields "Spec Copy"
    ''' with its own LimitId. Returns Nothing on error.
    ''' </summary>
    Public Function Copy() As ChartLimit

        Dim Stamp As String = ""

        Try

            Copy = New ChartLimit(ChartSeries)
            ' ItemArray carries every column, including this limit's LimitId, which is why LimitId
            ' is replaced after the reload.
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)

            Copy.LimitId = Guid.NewGuid
            Copy.Limit = Limit & " Copy"
            Copy.UpdateRow()

            Return Copy

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The result keeps the same LimitId and ChartLimitId as the source. Font objects are shared by
    ''' reference rather than copied. Assigning to Clone sets the return value, and Nothing is
    ''' returned on error.
    ''' </summary>
    Public Function Clone() As ChartLimit

        '-----------------------------------------------------
        '   Creates a new instance with the same properties
        '    on the same ChartSeries
        '-----------------------------------------------------

        Try

            Clone = New ChartLimit

            Clone.SeriesId = SeriesId
            Clone.LimitId = LimitId
            Clone.Sequence = Sequence
            Clone.Limit = Limit

            Clone.TableId = TableId
            Clone.ColumnsList = ColumnsList

            Clone.DisplayLowerLimit = DisplayLowerLimit
            Clone.LowerLimit = LowerLimit
            Clone.LowerLimitColumn = LowerLimitColumn
            Clone.LowerLimitMarker = LowerLimitMarker
            Clone.LowerLimitPointColor = LowerLimitPointColor
            Clone.LowerLimitPointSize = LowerLimitPointSize
            Clone.LowerLimitLineColor = LowerLimitLineColor
            Clone.LowerLimitLineWidth = LowerLimitLineWidth
            Clone.LowerLimitLabelMask = LowerLimitLabelMask
            Clone.LowerLimitLabelFont = LowerLimitLabelFont
            Clone.LowerLimitLabelForeColor = LowerLimitLabelForeColor

            Clone.DisplayUpperLimit = DisplayUpperLimit
            Clone.UpperLimit = UpperLimit
            Clone.UpperLimitColumn = UpperLimitColumn
            Clone.UpperLimitMarker = UpperLimitMarker
            Clone.UpperLimitPointColor = UpperLimitPointColor
            Clone.UpperLimitPointSize = UpperLimitPointSize
            Clone.UpperLimitLineColor = UpperLimitLineColor
            Clone.UpperLimitLineWidth = UpperLimitLineWidth
            Clone.UpperLimitLabelMask = UpperLimitLabelMask
            Clone.UpperLimitLabelFont = UpperLimitLabelFont
            Clone.UpperLimitLabelForeColor = UpperLimitLabelForeColor

            Clone.ChartId = ChartId
            Clone.ChartLimitId = ChartLimitId
            Clone.LimitId = LimitId

            Clone.Active = Active

            Clone.ChartSeries = ChartSeries
            Clone.Chart = ChartSeries.Chart

            ' NewRow plus ItemArray gives a row with the same values that is never added to the
            ' table, so the clone is not part of the data set and edits to its row leave the
            ' original alone.
            Clone.DataRow = DataRow.Table.NewRow
            Clone.DataRow.ItemArray = DataRow.ItemArray

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Only this limit's own row is marked deleted; RRow is not touched here. In ADO.NET an added
    ''' row that was never accepted is removed at once, while any other row keeps the Deleted state
    ''' until changes are saved or accepted.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' UpdateRow runs first so property edits not yet written into the rows are included. There is
    ''' no Try here, so a failure in the data set save reaches the caller, while UpdateRow handles
    ''' its own errors.
    ''' </summary>
    Public Sub Save()

        UpdateRow()
        Chart.ChartDataSet.Save(Nothing)

    End Sub

    ''' <summary>
    ''' Builds a predicate for List(Of ChartLimit).Find and similar calls, with the lambda capturing
    ''' the LimitId argument. For example, list.Find(ChartLimit.FindByLimitId(id)) returns the first
    ''' limit whose LimitId equals id.
    ''' </summary>
    Public Shared Function FindByLimitId(ByVal LimitId As Guid) As Predicate(Of ChartLimit)

        Return Function(ChartLimit2 As ChartLimit) LimitId = ChartLimit2.LimitId

    End Function

    ''' <summary>
    ''' Prepares limit values and labels. It leaves the arrays as they were when the limit is
    ''' inactive or neither side is displayed. Otherwise it looks up LTab in Chart.DSet by the text
    ''' of TableId, then uses either the fixed LowerLimit and UpperLimit or the lookup rows whose
    ''' ColumnsList columns match the series row.
    ''' </summary>
    Public Sub Initiate()

        Dim DRow As DataRow
        Dim RRows() As DataRow

        Dim FilterStrg As String = ""

        Try

            '------------------------------
            '   Check that limit is active
            '------------------------------

            If Not Active Or (Not DisplayLowerLimit And Not DisplayUpperLimit) Then Exit Sub

            '------------------------------
            '   Retrieve corresponding Table
            '------------------------------

            If Chart.DSet.Tables.Contains(TableId.ToString) Then LTab = Chart.DSet.Tables(TableId.ToString) Else LTab = Nothing

            '------------------------------
            '   Find records for which there is a limit
            '    that match the values in the series record
            '------------------------------

            Dim Fieldname As String
            Dim TokenList() As String
            ' These locals shadow the class fields: inside Initiate, DataRow is the series'
            ' current row, not this limit's stored row, and DataTab is that series row's table.
            Dim DataTab As DataTable = Me.ChartSeries.DTab
            Dim DataRow As DataRow = Me.ChartSeries.DRow

            ' Reset so that a fixed-value run does not keep a filter left from an earlier call.
            WStrg = ""

            '------------------------------
            '   Initialize limits to single value
            '------------------------------

            If ColumnsList = "" OrElse IsNothing(LTab) Then

                ' The fixed path is taken when there are no columns to match or the table named by
                ' TableId is absent. Each array gets one slot, and LimitCount stays 0 to mark this
                ' case.
                LimitCount = 0
                ReDim LowerLimitValue(0)
                ReDim UpperLimitValue(0)
                ReDim LowerLimitLabel(0)
                ReDim UpperLimitLabel(0)

                '------------------------------
                '   Use fixed value
                '------------------------------

                LowerLimitValue(0) = LowerLimit
                UpperLimitValue(0) = UpperLimit

                ' In the fixed case the label masks are used as they are, with no Substitute pass.
                LowerLimitLabel(0) = LowerLimitLabelMask
                UpperLimitLabel(0) = UpperLimitLabelMask

            Else


                '------------------------------
                '   Gather columns to match combination
                '    of values with column values from
                '    limit reference table
                '------------------------------

                TokenList = ColumnsList.Split(";"c)

                ' Each token is trimmed, so "Site; Grade" works. A column is skipped when the
                ' series table lacks it or the series row holds DBNull there. Strings are quoted
                ' with apostrophes doubled, Guids are quoted, and anything else is written by
                ' ToString. Example: Site = O'Neil (String) and Grade = 3 (Integer) give Site =
                ' 'O''Neil' AND Grade = 3.
                For Each Item In TokenList

                    Fieldname = Item

                    Fieldname = Trim(Fieldname)

                    If Not DataTab.Columns.Contains(Fieldname) Then
                    ElseIf IsDBNull(DataRow(Fieldname)) Then
                    ElseIf DataTab.Columns(Fieldname).DataType Is _
                        GetType(System.String) Then

                        ' The AND separator is added only once a condition already exists, so
                        ' skipped columns never leave a leading or doubled AND.
                        If FilterStrg <> "" Then FilterStrg &= " AND "
                        FilterStrg = FilterStrg + Fieldname + " = '" + DataRow(Fieldname).ToString.Replace("'", "''") + "'"

                    ElseIf DataTab.Columns(Fieldname).DataType Is _
                            GetType(System.Guid) Then

                        If FilterStrg <> "" Then FilterStrg &= " AND "
                        FilterStrg &= Fieldname & " = '" & DataRow(Fieldname).ToString & "'"

                    Else

                        If FilterStrg <> "" Then FilterStrg &= " AND "
                        FilterStrg &= Fieldname & " = " & DataRow(Fieldname).ToString

                    End If

                Next

                '------------------------------
                '   Rows that match the select criteria
                '    are used to determine the limits
                '------------------------------

                WStrg = FilterStrg

                ' If every column was skipped, FilterStrg is empty and DataTable.Select returns
                ' all rows of LTab.
                RRows = LTab.Select(FilterStrg)

                Dim Stamp As String = ""
                ' With no matching rows LimitCount is 0, and ReDim to an upper bound of -1 below
                ' gives empty arrays.
                LimitCount = RRows.Length

                ReDim LowerLimitValue(LimitCount - 1)
                ReDim UpperLimitValue(LimitCount - 1)
                ReDim LowerLimitLabel(LimitCount - 1)
                ReDim UpperLimitLabel(LimitCount - 1)

                For I = 0 To RRows.Length - 1

                    DRow = RRows(I)

                    If DisplayLowerLimit AndAlso LTab.Columns.Contains(LowerLimitColumn) Then

                        ' The raw cell value is stored, so it may be DBNull or any column type; no
                        ' conversion to Double happens here.
                        LowerLimitValue(I) = DRow(LowerLimitColumn)

                        Stamp = LowerLimitLabelMask

                        ' The label mask first goes through the Substitute overload that takes the
                        ' limit column and the Y axis value format, then through the overload that
                        ' takes only the row, both on the owning series.
                        Stamp = Me.ChartSeries.Substitute(Stamp, DRow, LowerLimitColumn, _
                                 Me.ChartSeries.YAxis.ValueFormat)
                        Stamp = Me.ChartSeries.Substitute(Stamp, DRow)

                        LowerLimitLabel(I) = Stamp

                    End If

                    If DisplayUpperLimit AndAlso LTab.Columns.Contains(UpperLimitColumn) Then

                        UpperLimitValue(I) = DRow(UpperLimitColumn)

                        Stamp = UpperLimitLabelMask

                        ' The upper label is built the same way as the lower one, using the upper
                        ' column with the same Y axis value format.
                        Stamp = Me.ChartSeries.Substitute(Stamp, DRow, UpperLimitColumn, _
                                 Me.ChartSeries.YAxis.ValueFormat)
                        Stamp = Me.ChartSeries.Substitute(Stamp, DRow)

                        UpperLimitLabel(I) = Stamp

                    End If

                Next

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
#End Region
