' Wraps one row of the point data set's inclinations table as an object with typed properties, so
' callers read and edit fields instead of columns. Load copies columns into properties and
' UpdateRow writes them back; edits to the properties reach the table only after UpdateRow. New
' rows are taken from the point's table, loaded, given the point's PointId and a fresh ValueId,
' written, and only then added to the table. Every method catches its own exceptions and shows
' them in a message box instead of throwing, so a failure can leave properties half loaded.
Imports System.Drawing
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Public Class Inclination
    Inherits PointObject

#Region "Properties"
    Overloads Public Property PointId As Guid
    Overloads Public Property ValueId As Guid
    Public Property Sequence As Integer
    Public Property Reference As String
    Public Property PCode As String
    Public Property Depth As Single
    Public Property AX As Single
    Public Property AY As Single
    Public Property AZ As Single
    Public Property X As Double
    Public Property Y As Double
    Public Property Z As Single
    Public Property FeatureAzimuth As Single
    Public Property FeatureDip As Single
    Public Property FeatureDescription As String
    Public Property FeatureColor As Color

    ''' <summary>
    ''' Set by the constructors or LoadNew; Point supplies the data set that new rows come from.
    ''' </summary>
    Public Project As Project
    Public Point As Point
#End Region

#Region "CTOR"

    ''' <summary>
    ''' Leaves Point, Project and DataRow unset, so LoadNew must run before any member that touches
    ''' DataRow.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps a row that is already in the table without changing it; properties take the row's
    ''' values.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(Point As Point)
        Try
            Me.Point = Point
            Me.Project = Point.Project
            ' Load runs on the blank row first so every property gets its fallback value; the keys
            ' are then set, UpdateRow fills the columns, and the row is added last so it enters
            ' the table with its keys in place.
            DataRow = Me.Point.PointDataSet.InclinationsDataTab.NewRow
            Load(DataRow)
            PointId = Me.Point.PointId
            ValueId = Guid.NewGuid
            UpdateRow()
            Me.Point.PointDataSet.InclinationsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the Point constructor, for an instance built with the parameterless
    ''' constructor.
    ''' </summary>
    Public Sub LoadNew(Point As Point)
        Try
            Me.Point = Point
            Me.Project = Point.Project
            DataRow = Me.Point.PointDataSet.InclinationsDataTab.NewRow
            Load(DataRow)
            PointId = Me.Point.PointId
            ValueId = Guid.NewGuid
            UpdateRow()
            Me.Point.PointDataSet.InclinationsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Methods"

    Public Sub Copy(Inclination As Inclination, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)

        'this copy() keeps the current table in the dataset
        'in order to do so, use CopyDataRow, copy Inclination's DataRow into the current datarow
        'then refresh/load Me using the current datarow
        '(so that all the properties and datatable values are updated properly)

        Try
            ' CopyDataRow overwrites this row's key columns with the source's, so the keys are
            ' saved first; without KeepKey this row ends up with the source's PointId and ValueId.
            Dim PriorId As Guid = PointId
            Dim PriorValueId As Guid = ValueId
            CopyDataRow(Inclination.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey Then
                PointId = PriorId
                ValueId = PriorValueId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            ' The row is marked deleted in the table (a row that was only added is removed at
            ' once); this object still refers to it.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            PointId = nz(DataRow("PointId"), Guid.Empty)
            ValueId = nz(DataRow("ValueId"), Guid.Empty)
            ' Missing numeric columns load as -999, keys as Guid.Empty and text as an empty
            ' string, and UpdateRow passes the same values to nulv.
            Sequence = nz(DataRow("Sequence"), -999)
            Reference = nz(DataRow("Reference"), "")
            PCode = nz(DataRow("PCode"), "")
            Depth = nz(DataRow("Depth"), -999)
            AX = nz(DataRow("AX"), -999)
            AY = nz(DataRow("AY"), -999)
            AZ = nz(DataRow("AZ"), -999)
            X = nz(DataRow("X"), -999)
            Y = nz(DataRow("Y"), -999)
            Z = nz(DataRow("Z"), -999)
            FeatureAzimuth = nz(DataRow("FeatureAzimuth"), -999)
            FeatureDip = nz(DataRow("FeatureDip"), -999)
            FeatureDescription = nz(DataRow("FeatureDescription"), "")

            ' The colour is stored as an ARGB integer; DBNull loads as Color.Empty.
            If IsDBNull(DataRow("FeatureColor")) Then
                FeatureColor = Color.Empty
            Else
                FeatureColor = Color.FromArgb(DataRow("FeatureColor"))
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)

            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Reference") = nulv(Reference, "")
            DataRow("PCode") = nulv(PCode, "")
            DataRow("Depth") = nulv(Depth, -999)
            DataRow("AX") = nulv(AX, -999)
            DataRow("AY") = nulv(AY, -999)
            DataRow("AZ") = nulv(AZ, -999)
            DataRow("X") = nulv(X, -999)
            DataRow("Y") = nulv(Y, -999)
            DataRow("Z") = nulv(Z, -999)
            DataRow("FeatureAzimuth") = nulv(FeatureAzimuth, -999)
            DataRow("FeatureDip") = nulv(FeatureDip, -999)
            DataRow("FeatureDescription") = nulv(FeatureDescription, "")
            ' Written directly as ToArgb, so after UpdateRow this column holds an integer even for
            ' Color.Empty, which gives 0.
            DataRow("FeatureColor") = FeatureColor.ToArgb
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find and similar calls that matches within 0.0001, so a search
    ''' for 12.5 matches a stored 12.50005 despite Single rounding.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal Depth As Single) As Predicate(Of Inclination)
        Return Function(Inclination2 As Inclination)
                   Return Math.Abs(Inclination2.Depth - Depth) < 0.0001
               End Function
    End Function

#End Region


End Class
