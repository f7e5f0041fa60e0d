' Maps one locality row to typed properties and, while loading, builds wrapper objects for its
' child rows in three relations, passing itself as their parent. There are two ways in: wrapping
' an existing row, or creating a new row for a given GUID and adding it to the data set's locality
' table. UpdateRow copies the properties back into the stored row, and two shared functions return
' predicates for searching a List(Of Locality). Option Compare Text makes the string comparison in
' FindByLocalityIdent case-insensitive.
Option Compare Text

''' <summary>
''' One locality (Jupiter table LOCALITY) with its boreholes, plants and sample sites, wrapped
''' like DRWPlant. JupiterCUD.LocalityRead builds the service record from its row.
''' </summary>
Partial Public Class Locality
    Inherits JupiterObject

    Public Property GUID As Guid
    Public Property LOCALITYID As Long
    Public Property MUNICIPALITYNO2007 As Long
    Public Property LOCALITYIDENT As String
    Public Property TITLE As String
    Public Property STARTDATE As Date
    Public Property ENDDATE As Date
    Public Property ADDRESS As String
    Public Property POSTALCODE As Long
    Public Property TOWN As String
    Public Property UTMZONE As Long
    Public Property DATUM As String
    Public Property XUTM As Double
    Public Property YUTM As Double
    Public Property XUTM32EUREF89 As Double
    Public Property YUTM32EUREF89 As Double
    Public Property DATAOWNER As String
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Data set the locality belongs to; the GUID constructor uses it to prepare the locality
    ''' table, create the new row and add it.
    ''' </summary>
    Public JupiterDataSet As JupiterDataSet
    ''' <summary>
    ''' These three lists start empty with every instance and are filled only by Load from the
    ''' matching child relations, so an instance from the parameterless constructor keeps them
    ''' empty.
    ''' </summary>
    Public LocalityBorholes As New List(Of LocalityBorhole)
    Public LocalityPlants As New List(Of LocalityPlant)
    Public LocalitySampleSites As New List(Of LocalitySampleSite)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row; the data set and row are stored before Load so the child wrappers
    ''' created there receive a parent that already holds them.
    ''' </summary>
    Public Sub New(JupiterDataSet As JupiterDataSet, DataRow As DataRow)
        Try
            Me.JupiterDataSet = JupiterDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new locality row for JupiterGuid. Order matters: LoadEmpty runs before the table's
    ''' NewRow, Load then sets every property from the fresh row, GUID is overwritten, and UpdateRow
    ''' writes all properties into the row before it is added to LocalityDataTab.
    ''' </summary>
    Public Sub New(JupiterDataSet As JupiterDataSet, JupiterGuid As Guid)
        Try
            Me.JupiterDataSet = JupiterDataSet
            Me.JupiterDataSet.LoadEmpty("Locality")
            DataRow = Me.JupiterDataSet.LocalityDataTab.NewRow
            Load(DataRow)
            GUID = JupiterGuid
            UpdateRow()
            ' Adding the row last means it enters the table only after UpdateRow has written each
            ' column.
            Me.JupiterDataSet.LocalityDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Column reads use -999, "", Guid.Empty or #1/1/1900# as second argument by type, matching
    ''' UpdateRow. The child loops run after all columns, so an exception in a column read skips
    ''' loading every child list.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            LOCALITYID = Utilities.Strings.nz(DataRow("LOCALITYID"), -999)
            MUNICIPALITYNO2007 = Utilities.Strings.nz(DataRow("MUNICIPALITYNO2007"), -999)
            LOCALITYIDENT = Utilities.Strings.nz(DataRow("LOCALITYIDENT"), "")
            TITLE = Utilities.Strings.nz(DataRow("TITLE"), "")
            STARTDATE = Utilities.Strings.nz(DataRow("STARTDATE"), #1/1/1900#)
            ENDDATE = Utilities.Strings.nz(DataRow("ENDDATE"), #1/1/1900#)
            ADDRESS = Utilities.Strings.nz(DataRow("ADDRESS"), "")
            POSTALCODE = Utilities.Strings.nz(DataRow("POSTALCODE"), -999)
            TOWN = Utilities.Strings.nz(DataRow("TOWN"), "")
            UTMZONE = Utilities.Strings.nz(DataRow("UTMZONE"), -999)
            DATUM = Utilities.Strings.nz(DataRow("DATUM"), "")
            XUTM = Utilities.Strings.nz(DataRow("XUTM"), -999)
            YUTM = Utilities.Strings.nz(DataRow("YUTM"), -999)
            XUTM32EUREF89 = Utilities.Strings.nz(DataRow("XUTM32EUREF89"), -999)
            YUTM32EUREF89 = Utilities.Strings.nz(DataRow("YUTM32EUREF89"), -999)
            DATAOWNER = Utilities.Strings.nz(DataRow("DATAOWNER"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
            ' GetChildRows finds the relation by name on the row's table; each child row becomes a
            ' wrapper given this Locality as parent, in the order the rows are returned. An
            ' exception escaping one child constructor stops the remaining loops.
            For Each ChildRow As DataRow In DataRow.GetChildRows("LocalityBorholes")
                LocalityBorholes.Add(New LocalityBorhole(Me, ChildRow))
            Next
            For Each ChildRow As DataRow In DataRow.GetChildRows("LocalityPlants")
                LocalityPlants.Add(New LocalityPlant(Me, ChildRow))
            Next
            For Each ChildRow As DataRow In DataRow.GetChildRows("LocalitySampleSites")
                LocalitySampleSites.Add(New LocalitySampleSite(Me, ChildRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the properties into the stored row only; the child lists are not touched here.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("LOCALITYID") = Utilities.Strings.nulv(LOCALITYID, -999)
            DataRow("MUNICIPALITYNO2007") = Utilities.Strings.nulv(MUNICIPALITYNO2007, -999)
            DataRow("LOCALITYIDENT") = Utilities.Strings.nulv(LOCALITYIDENT, "")
            DataRow("TITLE") = Utilities.Strings.nulv(TITLE, "")
            DataRow("STARTDATE") = Utilities.Strings.nulv(STARTDATE, #1/1/1900#)
            DataRow("ENDDATE") = Utilities.Strings.nulv(ENDDATE, #1/1/1900#)
            DataRow("ADDRESS") = Utilities.Strings.nulv(ADDRESS, "")
            DataRow("POSTALCODE") = Utilities.Strings.nulv(POSTALCODE, -999)
            DataRow("TOWN") = Utilities.Strings.nulv(TOWN, "")
            DataRow("UTMZONE") = Utilities.Strings.nulv(UTMZONE, -999)
            DataRow("DATUM") = Utilities.Strings.nulv(DATUM, "")
            DataRow("XUTM") = Utilities.Strings.nulv(XUTM, -999)
            DataRow("YUTM") = Utilities.Strings.nulv(YUTM, -999)
            DataRow("XUTM32EUREF89") = Utilities.Strings.nulv(XUTM32EUREF89, -999)
            DataRow("YUTM32EUREF89") = Utilities.Strings.nulv(YUTM32EUREF89, -999)
            DataRow("DATAOWNER") = Utilities.Strings.nulv(DATAOWNER, "")
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of Locality).Find and similar methods; the lambda captures the
    ''' Guid argument, so each call yields a predicate for one value.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of Locality)
        Return Function(Locality2 As Locality) Locality2.GUID = Guid
    End Function

    ''' <summary>
    ''' Because of Option Compare Text, the = in the lambda ignores case: a LocalityIdent of "abc"
    ''' matches a LOCALITYIDENT of "ABC".
    ''' </summary>
    Public Shared Function FindByLocalityIdent(ByVal LocalityIdent As String) As Predicate(Of Locality)
        Return Function(Locality2 As Locality) Locality2.LOCALITYIDENT = LocalityIdent
    End Function

End Class
