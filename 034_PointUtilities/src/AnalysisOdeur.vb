' Wraps one row of the PointDataSet odeur table as typed fields. A row reaches the object in one
' of two ways: an existing DataRow is wrapped and Load reads it into the fields, or a fresh row is
' created and UpdateRow fills it before it is added to the table. Field changes reach the row only
' when UpdateRow is called again. Copy and Delete act on the row itself. Every method catches its
' own exceptions and shows them in a message box instead of passing them to the caller.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Utilities
Imports DBUtilities
Imports Proj = ProjectionUtilities.Proj




Public Class AnalysisOdeur
    Inherits PointUtilities.PointObject

    ''' <summary>
    ''' Backing fields are public, so code can write them directly and skip the properties; either
    ''' way the DataRow changes only through UpdateRow.
    ''' </summary>
    Public _OdeurId As Int32
    Public _Odeur As String
    Public _Description As String
    Public _StandatId As Int32
    Public _Standat As String
    Public _JupiterId As String
    Public _ScCode As Int32
    Public _ExpiredDate As DateTime
    Public _Active As Boolean


    Public Property OdeurId() As Int32
        Get
            Return _OdeurId
        End Get
        Set(ByVal Value As Int32)
            _OdeurId = Value
        End Set
    End Property
    Public Property Odeur() As String
        Get
            Return _Odeur
        End Get
        Set(ByVal Value As String)
            _Odeur = Value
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
    Public Property StandatId() As Int32
        Get
            Return _StandatId
        End Get
        Set(ByVal Value As Int32)
            _StandatId = Value
        End Set
    End Property
    Public Property Standat() As String
        Get
            Return _Standat
        End Get
        Set(ByVal Value As String)
            _Standat = Value
        End Set
    End Property
    Public Property JupiterId() As String
        Get
            Return _JupiterId
        End Get
        Set(ByVal Value As String)
            _JupiterId = Value
        End Set
    End Property
    Public Property ScCode() As Int32
        Get
            Return _ScCode
        End Get
        Set(ByVal Value As Int32)
            _ScCode = Value
        End Set
    End Property
    Public Property ExpiredDate() As DateTime
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal Value As DateTime)
            _ExpiredDate = Value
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

    ''' <summary>
    ''' Owning dataset; the new-row constructor needs it to reach AnalysisOdeursDataTab.
    ''' </summary>
    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' Leaves PointDataSet and DataRow unset, so Load, UpdateRow, Copy and Delete fail, shown as a
    ''' message box, until a row is assigned.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Wraps a row that already exists; the row is not added to any table here.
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
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try

            Me.PointDataSet = PointDataSet

            ' NewRow gives a detached row with the table's columns. UpdateRow then writes the
            ' fields, which still hold their type defaults (0, Nothing, False) at this point. This
            ' way the row is filled before Rows.Add puts it into the table.
            Me.DataRow = Me.PointDataSet.AnalysisOdeursDataTab.NewRow

            UpdateRow()

            Me.PointDataSet.AnalysisOdeursDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Public Sub Load(ByVal DataRow As DataRow)

        Try



            ' Each column passes through nz with a per-type fallback: -999 for the integer ids, an
            ' empty string for text, a fixed date for ExpiredDate and False for Active. If one
            ' read throws, the fields after it keep their previous values.
            OdeurId = Utilities.Strings.nz(DataRow.Item("OdeurId"), -999)
            Odeur = Utilities.Strings.nz(DataRow.Item("Odeur"), "")
            Description = Utilities.Strings.nz(DataRow.Item("Description"), "")
            StandatId = Utilities.Strings.nz(DataRow.Item("StandatId"), -999)
            Standat = Utilities.Strings.nz(DataRow.Item("Standat"), "")
            JupiterId = Utilities.Strings.nz(DataRow.Item("JupiterId"), "")
            ScCode = Utilities.Strings.nz(DataRow.Item("ScCode"), -999)
            ExpiredDate = Utilities.Strings.nz(DataRow.Item("ExpiredDate"), New Date(1900, 1, 1))
            Active = Utilities.Strings.nz(DataRow.Item("Active"), False)



        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    Public Sub UpdateRow()

        Try


            ' Uses the same fallback values as Load, column for column.
            DataRow.Item("OdeurId") = Utilities.Strings.nulv(OdeurId, -999)
            DataRow.Item("Odeur") = Utilities.Strings.nulv(Odeur, "")
            DataRow.Item("Description") = Utilities.Strings.nulv(Description, "")
            DataRow.Item("StandatId") = Utilities.Strings.nulv(StandatId, -999)
            DataRow.Item("Standat") = Utilities.Strings.nulv(Standat, "")
            DataRow.Item("JupiterId") = Utilities.Strings.nulv(JupiterId, "")
            DataRow.Item("ScCode") = Utilities.Strings.nulv(ScCode, -999)
            DataRow.Item("ExpiredDate") = Utilities.Strings.nulv(ExpiredDate, New Date(1900, 1, 1))
            ' Active is written as it is, without going through nulv.
            DataRow.Item("Active") = Active


        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub Copy(ByVal AnalysisOdeur As AnalysisOdeur, Optional ByVal OverwriteIfNull As Boolean = False)
        Try


            ' Copies column values from the other object's row into this row; OverwriteIfNull is
            ' passed straight to dbMisc.CopyDataRow.
            dbMisc.CopyDataRow(AnalysisOdeur.DataRow, Me.DataRow, OverwriteIfNull)

            ' Reloads the fields, because the copy changes only the row and the fields would
            ' otherwise keep their old values.
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub Delete()

        Try

            ' DataRow.Delete removes a row that is still in the Added state; otherwise it marks
            ' the row Deleted until changes are accepted. This object's fields are left as they
            ' were.
            Me.DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Builds a predicate for List(Of AnalysisOdeur).Find and similar calls, with the id captured
    ''' when it is built; for example, FindByOdeurId(5) matches objects whose OdeurId is 5.
    ''' </summary>
    Public Shared Function FindByOdeurId(OdeurId As Integer) As Predicate(Of AnalysisOdeur)

        Return Function(AnalysisOdeur2)
                   Return OdeurId = AnalysisOdeur2.OdeurId
               End Function

    End Function

End Class
