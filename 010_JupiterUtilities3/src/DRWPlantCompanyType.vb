' Wraps one DataRow of company-type data for a DRWPlant and exposes its columns as typed
' properties. The constructor keeps the row and the parent DRWPlant, then copies each column into
' the properties through Load. UpdateRow copies the properties back into that same row. JupiterObj
' builds a PCJupiterXLProd.drwplantcompanytype from the row itself, so property edits reach it
' only after UpdateRow has run. Errors while loading or writing back are shown in a message box
' rather than raised to the caller.
Imports System.Data.SqlClient
Imports System.ServiceModel.Description
Imports DBUtilities.PCJupiterXLProd

Partial Public Class DRWPlantCompanyType
    Inherits JupiterObject
    Public _GUID_DRWPLANT As Guid
    Public _PLANTID As Long
    Public _GUID As Guid
    Public _COMPANYTYPENO As Long
    Public _COMPANYTYPE As String
    Public _INSERTDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEDATE As Date
    Public _UPDATEUSER As String

    Public Property GUID_DRWPLANT() As Guid
        Get
            Return _GUID_DRWPLANT
        End Get
        Set(ByVal value As Guid)
            _GUID_DRWPLANT = value
        End Set
    End Property

    Public Property PLANTID() As Long
        Get
            Return _PLANTID
        End Get
        Set(ByVal value As Long)
            _PLANTID = value
        End Set
    End Property

    Public Property GUID() As Guid
        Get
            Return Me._GUID
        End Get
        Set(value As Guid)
            Me._GUID = value
        End Set
    End Property

    Public Property COMPANYTYPENO() As Long
        Get
            Return _COMPANYTYPENO
        End Get
        Set(ByVal value As Long)
            _COMPANYTYPENO = value
        End Set
    End Property

    Public Property COMPANYTYPE() As String
        Get
            Return _COMPANYTYPE
        End Get
        Set(ByVal value As String)
            _COMPANYTYPE = value
        End Set
    End Property

    Public Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal value As Date)
            _INSERTDATE = value
        End Set
    End Property

    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal value As Date)
            _UPDATEDATE = value
        End Set
    End Property

    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' Parent plant passed to the constructor; no other member of this class reads it.
    ''' </summary>
    Public DRWPlant As DRWPlant

    Public Sub New()

    End Sub
    ''' <summary>
    ''' The row is stored before Load runs because UpdateRow and JupiterObj both work on it later.
    ''' Load handles its own errors, so this handler only sees failures in the two assignments.
    ''' </summary>
    Public Sub New(ByVal DRWPlant As DRWPlant, ByVal DataRow As DataRow)

        Try
            Me.DataRow = DataRow
            Me.DRWPlant = DRWPlant
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Load(ByVal DataRow As DataRow)
        Dim sMethodName As String = ""
        Try

            ' Each column goes through a Utilities.Strings helper with a fallback that fits the
            ' property's type: Guid.Empty for GUIDs, -999 for numbers, an empty string for text
            ' and 1/1/1900 for dates. An exception stops the remaining assignments, so later
            ' properties keep whatever they held before.
            GUID_DRWPLANT = Utilities.Strings.ngz(DataRow("GUID_DRWPLANT"), Guid.Empty)
            PLANTID = Utilities.Strings.nz(DataRow("PLANTID"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            COMPANYTYPENO = Utilities.Strings.nz(DataRow("COMPANYTYPENO"), -999)
            COMPANYTYPE = Utilities.Strings.nz(DataRow("COMPANYTYPE"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub UpdateRow()
        Dim sMethodName As String = ""
        Try

            ' Uses the same fallback for each column as Load and writes into the DataRow stored by
            ' the constructor. That row must be set before this is called.
            DataRow("GUID_DRWPLANT") = Utilities.Strings.nulv(GUID_DRWPLANT, Guid.Empty)
            DataRow("PLANTID") = Utilities.Strings.nulv(PLANTID, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("COMPANYTYPENO") = Utilities.Strings.nulv(COMPANYTYPENO, -999)
            DataRow("COMPANYTYPE") = Utilities.Strings.nulv(COMPANYTYPE, "")
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Function JupiterObj() As PCJupiterXLProd.drwplantcompanytype
        Dim oRetVal As PCJupiterXLProd.drwplantcompanytype

        ' Reads straight from DataRow, not from the properties. A column is copied only when the
        ' table has it and its value is not DBNull, so a table without a column leaves that member
        ' unset instead of failing.
        With DataRow.Table
            Dim jObj As New PCJupiterXLProd.drwplantcompanytype
            Try
                ' GUIDs are passed as their string form.
                If .Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANT")) Then jObj.guidDrwplant = DataRow("GUID_DRWPLANT").ToString
                If .Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID")) Then
                    jObj.plantid = CLng(DataRow("PLANTID"))
                    ' The Specified flag is set together with each numeric or date value to mark
                    ' that member as present. Members skipped by the checks keep their flag unset.
                    jObj.plantidSpecified = True
                End If
                If .Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then jObj.guid = DataRow("GUID").ToString
                If .Columns.Contains("COMPANYTYPENO") AndAlso Not IsDBNull(DataRow("COMPANYTYPENO")) Then
                    jObj.companytypeno = CLng(DataRow("COMPANYTYPENO"))
                    jObj.companytypenoSpecified = True
                End If
                ' Text columns are trimmed of surrounding spaces, so "ABC  " is sent as "ABC".
                If .Columns.Contains("COMPANYTYPE") AndAlso Not IsDBNull(DataRow("COMPANYTYPE")) Then jObj.companytype = Trim(DataRow("COMPANYTYPE"))
                If .Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                    jObj.insertdate = CDate(DataRow("INSERTDATE"))
                    jObj.insertdateSpecified = True
                End If
                If .Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then jObj.insertuser = Trim(DataRow("INSERTUSER"))
                If .Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                    jObj.updatedate = CDate(DataRow("UPDATEDATE"))
                    jObj.updatedateSpecified = True
                End If
                If .Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then jObj.updateuser = Trim(DataRow("UPDATEUSER"))
                oRetVal = jObj
            Catch ex As Exception
                ' A conversion error, such as a PLANTID value that CLng cannot convert, yields
                ' Nothing rather than a partly filled object, so callers must check for Nothing.
                oRetVal = Nothing
            End Try
        End With
        Return oRetVal

    End Function
    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.drwplantcompanytype)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
