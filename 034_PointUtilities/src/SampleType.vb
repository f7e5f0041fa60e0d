' Wraps one row of the PointDataSet's sample types table as a typed object whose properties mirror
' the row's columns. Load copies column values into the properties, with a fallback value per
' column, and UpdateRow writes the properties back. The constructors either bind an existing row
' and load it, or create a new row in SampleTypesDataTab, fill it and add it to the table. Copy
' overwrites this row from another instance's row and then reloads, so the properties match the
' row again. Each method shows errors in a message box instead of raising them.
Option Compare Text

Partial Public Class SampleType
    Inherits PointObject

    Public _Setup, _SampleType, _Description, _GenericSampleType As String
    Public _DefaultLength As Single
    Public _SymbolNo, _JupiterId As Integer
    Public _Active As Boolean

    ''' <summary>
    ''' Owning data set; the single-argument constructor uses its SampleTypesDataTab to create and
    ''' add a new row.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Property Setup() As String
        Get
            Return _Setup
        End Get
        Set(ByVal Value As String)
            _Setup = Value
        End Set
    End Property
    Public Property SampleType() As String
        Get
            Return _SampleType
        End Get
        Set(ByVal Value As String)
            _SampleType = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Public Property DefaultLength() As Single
        Get
            Return _DefaultLength
        End Get
        Set(ByVal Value As Single)
            _DefaultLength = Value
        End Set
    End Property

    Public Property GenericSampleType() As String
        Get
            Return _GenericSampleType
        End Get
        Set(ByVal Value As String)
            _GenericSampleType = Value
        End Set
    End Property

    Public Property SymbolNo() As Integer
        Get
            Return _SymbolNo
        End Get
        Set(ByVal Value As Integer)
            _SymbolNo = Value
        End Set
    End Property

    Public Property JupiterId() As Integer
        Get
            Return _JupiterId
        End Get
        Set(ByVal Value As Integer)
            _JupiterId = Value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Binds an existing row without adding it to any table; Load does the reading.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try

            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub
    ''' <summary>
    ''' UpdateRow runs before any property is set, so the new row is filled from default field
    ''' values: strings Nothing, numbers 0 and Active False.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try

            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.SampleTypesDataTab.NewRow
            UpdateRow()

            ' The row joins the table only after its columns have been filled.
            Me.PointDataSet.SampleTypesDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub


    Public Sub Load(ByVal DataRow As DataRow)
        Try

            Me.DataRow = DataRow

            Setup = Utilities.Strings.nz(Me.DataRow.Item("Setup"), "")
            SampleType = Utilities.Strings.nz(Me.DataRow.Item("SampleType"), "")
            Description = Utilities.Strings.nz(Me.DataRow.Item("Description"), "")
            ' The numeric columns fall back to -999, the same value UpdateRow uses for them, so
            ' the fallback survives a load and save.
            DefaultLength = Utilities.Strings.nz(Me.DataRow.Item("DefaultLength"), -999)
            GenericSampleType = Utilities.Strings.nz(Me.DataRow.Item("GenericSampleType"), "")
            SymbolNo = Utilities.Strings.nz(Me.DataRow.Item("SymbolNo"), -999)
            JupiterId = Utilities.Strings.nz(Me.DataRow.Item("JupiterId"), -999)
            Active = Utilities.Strings.nz(Me.DataRow.Item("Active"), False)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub


    Public Sub UpdateRow()
        Try

            ' Every column is written from the current property values; DataRow must already be
            ' set, or this fails into the message box.
            DataRow.Item("Setup") = Utilities.Strings.nulv(Setup, "")
            DataRow.Item("SampleType") = Utilities.Strings.nulv(SampleType, "")
            DataRow.Item("Description") = Utilities.Strings.nulv(Description, "")
            DataRow.Item("DefaultLength") = Utilities.Strings.nulv(DefaultLength, -999)
            DataRow.Item("GenericSampleType") = Utilities.Strings.nulv(GenericSampleType, "")
            DataRow.Item("SymbolNo") = Utilities.Strings.nulv(SymbolNo, -999)
            DataRow.Item("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
            ' Boolean has no null state, so Active is written directly without nulv.
            DataRow.Item("Active") = Active

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub


    Public Sub Copy(ByVal SampleType As SampleType, Optional ByVal OverwriteIfNull As Boolean = False)
        Try

            ' OverwriteIfNull is passed through unchanged; Load then refreshes the properties,
            ' which CopyDataRow leaves untouched.
            DBUtilities.dbMisc.CopyDataRow(SampleType.DataRow, Me.DataRow, OverwriteIfNull)
            Load(Me.DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub


    Public Sub Delete()
        Try

            ' In ADO.NET an unsaved added row is removed outright, while other rows are only
            ' marked Deleted; the properties keep their values.
            DataRow.Delete()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub

    Public Shared Function FindBySampleType(ByVal Setup As String, ByVal SampleTypeValue As String) As Predicate(Of SampleType)
        ' Option Compare Text makes both string comparisons case-insensitive, so Setup "abc"
        ' matches "ABC"; And evaluates both sides.
        Return Function(SampleType As SampleType) SampleType.Setup = Setup And SampleType.SampleType = SampleTypeValue
    End Function
    Public Shared Function FindByJupiterId(ByVal Setup As String, ByVal JupiterId As String) As Predicate(Of SampleType)
        ' The String argument is compared with the Integer property as a number, so "42" matches
        ' JupiterId 42.
        Return Function(SampleType As SampleType) SampleType.Setup = Setup And SampleType.JupiterId = JupiterId
    End Function

End Class
