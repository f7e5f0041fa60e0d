' Keeps one cone's settings in public fields that mirror the same-named columns of a DataRow, and
' moves values between the two. Load copies the row into the fields and UpdateRow writes the
' fields back. Neither happens on its own, so a field change reaches the row only after UpdateRow.
' Each constructor either wraps an existing row or creates and adds a new one to the dataset's
' cone table. Every method catches its own exceptions and shows them in a message box instead of
' passing them on. Option Compare Text makes the string equality in FindByCone ignore case.
Option Compare Text

Imports DBUtilities.dbMisc
Imports Utilities.Strings

Public Class _
    CPTCone
    Inherits PointObject

    ''' <summary>
    ''' The fields are public, so code can set them without the properties. Either way the DataRow
    ''' stays unchanged until UpdateRow copies the fields into it.
    ''' </summary>
    Public _ConeId As Guid
    Public _Cone As String
    Public _ConeArea As Double
    Public _ConeAreaRatio As Double
    Public _FrictionAreaCasing As Double
    Public _FrictionAreaBottom As Double
    Public _FrictionAreaTop As Double
    Public _SleeveAreaRatio As Double
    Public _ConeDiameter As Double
    Public _ConeSleeveOffset As Double
    Public _SleeveLength As Double
    Public _ConeAngle As Double
    Public _Description As String
    ''' <summary>
    ''' Set only by the two constructors that take a dataset. The constructor that takes just a
    ''' DataRow leaves it Nothing.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Property ConeId() As Guid
        Get
            Return Me._ConeId
        End Get
        Set(ByVal value As Guid)
            Me._ConeId = value
        End Set
    End Property

    Public Property Cone() As String
        Get
            Return Me._Cone
        End Get
        Set(ByVal value As String)
            Me._Cone = value
        End Set
    End Property

    Public Property ConeArea() As Double
        Get
            Return Me._ConeArea
        End Get
        Set(ByVal value As Double)
            Me._ConeArea = value
        End Set
    End Property

    Public Property ConeAreaRatio() As Double
        Get
            Return Me._ConeAreaRatio
        End Get
        Set(ByVal value As Double)
            Me._ConeAreaRatio = value
        End Set
    End Property

    Public Property FrictionAreaCasing() As Double
        Get
            Return Me._FrictionAreaCasing
        End Get
        Set(ByVal value As Double)
            Me._FrictionAreaCasing = value
        End Set
    End Property

    Public Property FrictionAreaBottom() As Double
        Get
            Return Me._FrictionAreaBottom
        End Get
        Set(ByVal value As Double)
            Me._FrictionAreaBottom = value
        End Set
    End Property

    Public Property FrictionAreaTop() As Double
        Get
            Return Me._FrictionAreaTop
        End Get
        Set(ByVal value As Double)
            Me._FrictionAreaTop = value
        End Set
    End Property

    Public Property SleeveAreaRatio() As Double
        Get
            Return Me._SleeveAreaRatio
        End Get
        Set(ByVal value As Double)
            Me._SleeveAreaRatio = value
        End Set
    End Property

    Public Property ConeDiameter() As Double
        Get
            Return Me._ConeDiameter
        End Get
        Set(ByVal value As Double)
            Me._ConeDiameter = value
        End Set
    End Property

    Public Property ConeSleeveOffset() As Double
        Get
            Return Me._ConeSleeveOffset
        End Get
        Set(ByVal value As Double)
            Me._ConeSleeveOffset = value
        End Set
    End Property

    Public Property SleeveLength() As Double
        Get
            Return Me._SleeveLength
        End Get
        Set(ByVal value As Double)
            Me._SleeveLength = value
        End Set
    End Property

    Public Property ConeAngle() As Double
        Get
            Return Me._ConeAngle
        End Get
        Set(ByVal value As Double)
            Me._ConeAngle = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            Me._Description = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a row that already exists and fills the fields from it. No dataset is attached.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow

            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Same as the row-only constructor, but also records the owning dataset.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try

            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow

            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new cone record in the dataset's cone table.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try

            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.CPTConesDataTab.NewRow()
            ' The fields still hold their type defaults here. UpdateRow writes them into the
            ' detached row so that every column has a value before the row joins the table.
            Me.UpdateRow()
            Me.PointDataSet.CPTConesDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Replaces this cone's row values with those of another cone. OverwriteIfNull is passed
    ''' through to CopyDataRow.
    ''' </summary>
    Public Sub Copy(ByVal CPTCone As CPTCone, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.dbMisc.CopyDataRow(CPTCone.DataRow, Me.DataRow, OverwriteIfNull)
            ' Copying changes only the row, so the fields are reloaded to match it.
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Fills every field from the row. Apart from ConeId, each column goes through nz with a
    ''' fallback: -999 for numeric columns.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' CType needs a real Guid here. If this cell is DBNull, the cast throws, the catch
            ' shows it, and none of the later fields are loaded.
            Me.ConeId = CType(DataRow("ConeId"), Guid)
            Me.Cone = Utilities.Strings.nz(DataRow("Cone"), "")
            Me.ConeArea = Utilities.Strings.nz(DataRow("ConeArea"), -999)
            Me.ConeAreaRatio = Utilities.Strings.nz(DataRow("ConeAreaRatio"), -999)
            Me.FrictionAreaCasing = Utilities.Strings.nz(DataRow("FrictionAreaCasing"), -999)
            Me.FrictionAreaBottom = Utilities.Strings.nz(DataRow("FrictionAreaBottom"), -999)
            Me.FrictionAreaTop = Utilities.Strings.nz(DataRow("FrictionAreaTop"), -999)
            Me.SleeveAreaRatio = Utilities.Strings.nz(DataRow("SleeveAreaRatio"), -999)
            Me.ConeDiameter = Utilities.Strings.nz(DataRow("ConeDiameter"), -999)
            Me.ConeSleeveOffset = Utilities.Strings.nz(DataRow("ConeSleeveOffset"), -999)
            Me.SleeveLength = Utilities.Strings.nz(DataRow("SleeveLength"), -999)
            Me.ConeAngle = Utilities.Strings.nz(DataRow("ConeAngle"), -999)
            Me.Description = Utilities.Strings.nz(DataRow("Description"), "")
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the key column. Use it when ConeId has changed but the other columns should stay
    ''' as they are.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            Me.DataRow("ConeId") = Utilities.Strings.nulv(Me.ConeId, -999)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' The reverse of Load: each field goes into the column of the same name. Numeric fields pass
    ''' through nulv with -999.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            ' Unlike the other columns, the key is assigned directly without nulv.
            Me.DataRow("ConeId") = Me.ConeId
            Me.DataRow("Cone") = Utilities.Strings.nulv(Me.Cone, "")
            Me.DataRow("ConeArea") = Utilities.Strings.nulv(Me.ConeArea, -999)
            Me.DataRow("ConeAreaRatio") = Utilities.Strings.nulv(Me.ConeAreaRatio, -999)
            Me.DataRow("FrictionAreaCasing") = Utilities.Strings.nulv(Me.FrictionAreaCasing, -999)
            Me.DataRow("FrictionAreaBottom") = Utilities.Strings.nulv(Me.FrictionAreaBottom, -999)
            Me.DataRow("FrictionAreaTop") = Utilities.Strings.nulv(Me.FrictionAreaTop, -999)
            Me.DataRow("SleeveAreaRatio") = Utilities.Strings.nulv(Me.SleeveAreaRatio, -999)
            Me.DataRow("ConeDiameter") = Utilities.Strings.nulv(Me.ConeDiameter, -999)
            Me.DataRow("ConeSleeveOffset") = Utilities.Strings.nulv(Me.ConeSleeveOffset, -999)
            Me.DataRow("SleeveLength") = Utilities.Strings.nulv(Me.SleeveLength, -999)
            Me.DataRow("ConeAngle") = Utilities.Strings.nulv(Me.ConeAngle, -999)
            Me.DataRow("Description") = Utilities.Strings.nulv(Me.Description, "")
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List(Of CPTCone).Find or FindAll that matches on the Cone name.
    ''' </summary>
    Public Shared Function FindByCone(ByVal Cone As String) As Predicate(Of CPTCone)
        ' Because of Option Compare Text, a search for "abc" also matches a cone named "ABC".
        Return New Predicate(Of CPTCone)(Function(CPTCone2 As CPTCone) Cone = CPTCone2.Cone)
    End Function
End Class
