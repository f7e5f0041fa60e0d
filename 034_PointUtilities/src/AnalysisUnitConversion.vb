' Wraps one row of AnalysisUnitConversionsDataTab, which pairs a FromUnitId and a ToUnitId with a
' factor, a constant, an accuracy and a remark. An object is built either by an AnalysisUnit while
' it loads its child rows, taking that unit's PointDataSet, or from a bare PointDataSet with a new
' row added to the table. Load, UpdateRow and UpdateRowKeys move values between the fields and the
' row. Save writes the fields and then asks the dataset to save. Apart from Save, the methods
' catch exceptions and show them in a message box.
Imports MetaDataUtilities2

Public Class AnalysisUnitConversion : Inherits PointObject
    Public _FromUnitId As Integer
    Public _ToUnitId As Integer
    Public _Factor As Double
    Public _Constant As Double
    Public _Accuracy As Integer
    Public _Remark As String
    Public Shadows PointDataSet As PointDataSet
    ''' <summary>
    ''' Set only by the first constructor, and stays Nothing for conversions built from a
    ''' PointDataSet.
    ''' </summary>
    Public AnalysisUnit As AnalysisUnit

    Public Property FromUnitId() As Integer
        Get
            Return _FromUnitId
        End Get
        Set(ByVal value As Integer)
            _FromUnitId = value
        End Set
    End Property
    Public Property ToUnitId() As Integer
        Get
            Return _ToUnitId
        End Get
        Set(ByVal value As Integer)
            _ToUnitId = value
        End Set
    End Property
    Public Property Factor() As Double
        Get
            Return _Factor
        End Get
        Set(ByVal value As Double)
            _Factor = value
        End Set
    End Property
    Public Property Constant() As Double
        Get
            Return _Constant
        End Get
        Set(ByVal value As Double)
            _Constant = value
        End Set
    End Property
    Public Property Accuracy() As Integer
        Get
            Return _Accuracy
        End Get
        Set(ByVal value As Integer)
            _Accuracy = value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal value As String)
            _Remark = value
        End Set
    End Property

    ''' <summary>
    ''' Reads PointDataSet from the parent, so the parent's must already be set, which AnalysisUnit
    ''' ensures by assigning it before its Load.
    ''' </summary>
    Public Sub New(ByVal AnalysisUnit As AnalysisUnit, ByVal DataRow As DataRow)
        Try
            Me.AnalysisUnit = AnalysisUnit
            Me.PointDataSet = Me.AnalysisUnit.PointDataSet
            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Leaves AnalysisUnit as Nothing. The new row gets the unset field values (0, 0.0 and Nothing)
    ''' through UpdateRow before it is added.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.AnalysisUnitConversionsDataTab.NewRow()
            UpdateRow()
            Me.PointDataSet.AnalysisUnitConversionsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Copy(ByVal AnalysisUnitConversion As AnalysisUnitConversion, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.CopyDataRow(AnalysisUnitConversion.DataRow, Me.DataRow, OverwriteIfNull)
            Me.Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The Double columns Factor and Constant fall back to -999 like the integer columns, and
    ''' Remark falls back to an empty string.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            FromUnitId = Utilities.nz(DataRow("FromUnitId"), -999)
            ToUnitId = Utilities.nz(DataRow("ToUnitId"), -999)
            Factor = Utilities.nz(DataRow("Factor"), -999)
            Constant = Utilities.nz(DataRow("Constant"), -999)
            Accuracy = Utilities.nz(DataRow("Accuracy"), -999)
            Remark = Utilities.nz(DataRow("Remark"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two unit ID columns and leaves Factor, Constant, Accuracy and Remark in the
    ''' row as they were.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("FromUnitId") = Utilities.nulv(FromUnitId, -999)
            DataRow("ToUnitId") = Utilities.nulv(ToUnitId, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("FromUnitId") = Utilities.nulv(FromUnitId, -999)
            DataRow("ToUnitId") = Utilities.nulv(ToUnitId, -999)
            DataRow("Factor") = Utilities.nulv(Factor, -999)
            DataRow("Constant") = Utilities.nulv(Constant, -999)
            DataRow("Accuracy") = Utilities.nulv(Accuracy, -999)
            DataRow("Remark") = Utilities.nulv(Remark, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes every field into the row first so that unsynced property changes are saved. With no
    ''' Try here, errors from PointDataSet.Save reach the caller, while UpdateRow still shows its
    ''' own.
    ''' </summary>
    Public Sub Save()
        Me.UpdateRow()
        PointDataSet.Save(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The parent AnalysisUnit's list still holds this object after its row is deleted.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Matches on ToUnitId alone, so FindByToUnitId(3) accepts any conversion into unit 3 whatever
    ''' its FromUnitId.
    ''' </summary>
    Public Shared Function FindByToUnitId(ByVal ToUnitId As Integer) As Predicate(Of AnalysisUnitConversion)
        Return Function(AnalysisUnitConversion As AnalysisUnitConversion) ToUnitId = AnalysisUnitConversion.ToUnitId
    End Function
End Class
