''' <summary>
''' Wraps one row of the PointDataSet's AnalysisTastesDataTab as an object with typed properties,
''' and keeps the two in step only through explicit calls. Load copies the row's columns into the
''' fields, and UpdateRow writes the fields back to the row. Copy runs DBUtilities.CopyDataRow and
''' then Load, so the fields follow the copied row. The row is either an existing table row or a new
''' row that the one-argument constructor fills and adds to the table. Every method that touches the
''' row catches any exception, shows it in a message box and does not rethrow it, so the caller
''' carries on.
''' </summary>
Public Class AnalysisTaste : Inherits PointObject
    Public _TasteId As Integer
    Public _Taste As String
    Public _Description As String
    Public _StandatId As Integer
    Public _Standat As String
    Public _JupiterId As String
    Public _ScCode As Integer
    Public _ExpiredDate As Date
    Public _Active As Boolean
    ''' <summary>
    ''' Shadows the base class's PointDataSet, so the constructors here set this field, while code
    ''' reaching the object through a PointObject reference sees the base member instead.
    ''' </summary>
    Public Shadows PointDataSet As PointDataSet

    Public Property TasteId() As Integer
        Get
            Return _TasteId
        End Get
        Set(ByVal value As Integer)
            _TasteId = value
        End Set
    End Property
    Public Property Taste() As String
        Get
            Return _Taste
        End Get
        Set(ByVal value As String)
            _Taste = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public Property StandatId() As Integer
        Get
            Return _StandatId
        End Get
        Set(ByVal value As Integer)
            _StandatId = value
        End Set
    End Property
    Public Property Standat() As String
        Get
            Return _Standat
        End Get
        Set(ByVal value As String)
            _Standat = value
        End Set
    End Property
    Public Property JupiterId() As String
        Get
            Return _JupiterId
        End Get
        Set(ByVal value As String)
            _JupiterId = value
        End Set
    End Property
    Public Property ScCode() As Integer
        Get
            Return _ScCode
        End Get
        Set(ByVal value As Integer)
            _ScCode = value
        End Set
    End Property
    Public Property ExpiredDate() As Date
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal value As Date)
            _ExpiredDate = value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    ''' <summary>
    ''' Assigns neither PointDataSet nor DataRow, so Load, UpdateRow, Copy and Delete need DataRow
    ''' set by other means first.
    ''' </summary>
    Public Sub New() 'used by datasets only
    End Sub

    ''' <summary>
    ''' Binds to an existing row and fills the properties from it, but later property changes reach
    ''' the row only through UpdateRow.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The new row is filled by UpdateRow from fields that are still unset (0, Nothing, the Date
    ''' default and False) and only then added to the table, so it joins the Rows collection already
    ''' populated.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.AnalysisTastesDataTab.NewRow()
            UpdateRow()
            Me.PointDataSet.AnalysisTastesDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each column goes through Utilities.nz with a fallback: -999 for the ID and code columns, an
    ''' empty string for text, a fixed early date for ExpiredDate and False for Active. A failure
    ''' part way leaves the earlier properties updated and the later ones at their old values.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            TasteId = Utilities.nz(DataRow("TasteId"), -999)
            Taste = Utilities.nz(DataRow("Taste"), "")
            Description = Utilities.nz(DataRow("Description"), "")
            StandatId = Utilities.nz(DataRow("StandatId"), -999)
            Standat = Utilities.nz(DataRow("Standat"), "")
            JupiterId = Utilities.nz(DataRow("JupiterId"), "")
            ScCode = Utilities.nz(DataRow("ScCode"), -999)
            ExpiredDate = Utilities.nz(DataRow("ExpiredDate"), #1/1/1900#)
            Active = Utilities.nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Load with the same fallbacks through Utilities.nulv, except that Active is written
    ''' directly without nulv.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("TasteId") = Utilities.nulv(TasteId, -999)
            DataRow("Taste") = Utilities.nulv(Taste, "")
            DataRow("Description") = Utilities.nulv(Description, "")
            DataRow("StandatId") = Utilities.nulv(StandatId, -999)
            DataRow("Standat") = Utilities.nulv(Standat, "")
            DataRow("JupiterId") = Utilities.nulv(JupiterId, "")
            DataRow("ScCode") = Utilities.nulv(ScCode, -999)
            DataRow("ExpiredDate") = Utilities.nulv(ExpiredDate, #1/1/1900#)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' OverwriteIfNull is passed on to DBUtilities.CopyDataRow. The reload is needed because the
    ''' copy changes only this object's row, not its fields.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisTaste As AnalysisTaste, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.CopyDataRow(AnalysisTaste.DataRow, Me.DataRow, OverwriteIfNull)
            Me.Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' A row still in the Added state is removed from its table, and any other row is marked
    ''' Deleted. The object's properties keep their values either way.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a predicate for List methods such as Find, so FindByTasteId(7) matches only items
    ''' whose TasteId is 7.
    ''' </summary>
    Public Shared Function FindByTasteId(ByVal TasteId As Integer) As Predicate(Of AnalysisTaste)
        Return Function(AnalysisTaste As AnalysisTaste) TasteId = AnalysisTaste.TasteId
    End Function
End Class
