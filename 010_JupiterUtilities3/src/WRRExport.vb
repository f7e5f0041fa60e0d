' Maps one WRR export row between an ADO.NET DataRow, typed properties and a
' PCJupiterXLProd.wrrexport object. The constructor stores the parent DRWPlant and the row, then
' Load copies each column into the typed fields, filling absent values with sentinel defaults.
' UpdateRow writes the fields back into the same row with matching sentinels. JupiterObj reads the
' row itself, not the fields, to fill the export object, so property changes reach it only after
' UpdateRow has run. Errors in loading and writing are shown in a message box and swallowed, not
' rethrown.
Imports DBUtilities.PCJupiterXLProd
Imports Utilities
Imports DBUtilities
Imports System.Data.SqlClient
Imports MetaDataUtilities2

''' <summary>
''' The held row lives in the DataRow member inherited from JupiterObject, which every method here
''' reads or writes.
''' </summary>
Public Class WRRExport
    Inherits JupiterObject

    ''' <summary>
    ''' The backing fields are public next to their pass-through properties, so either can be used,
    ''' and neither touches the DataRow until UpdateRow is called.
    ''' </summary>
    Public _GUID_DRWPLANT As System.Guid
    Public _PLANTID As Long
    Public _GUID As System.Guid
    Public _EXPID As Long
    Public _GUID_DRWPLANT_EI As System.Guid
    Public _EIPLANTID As Long
    Public _YEAR As Date
    Public _IE As String
    Public _AMOUNT As Long
    Public _REMARK As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    'parents
    Public DRWPlant As DRWPlant

    Public Property GUID_DRWPLANT As System.Guid
        Get
            Return _GUID_DRWPLANT
        End Get
        Set(ByVal value As System.Guid)
            _GUID_DRWPLANT = value
        End Set
    End Property

    Public Property PLANTID As Long
        Get
            Return _PLANTID
        End Get
        Set(ByVal value As Long)
            _PLANTID = value
        End Set
    End Property

    Public Property GUID As System.Guid
        Get
            Return Me._GUID
        End Get
        Set(ByVal value As System.Guid)
            Me._GUID = value
        End Set
    End Property

    Public Property EXPID As Long
        Get
            Return _EXPID
        End Get
        Set(ByVal value As Long)
            _EXPID = value
        End Set
    End Property

    Public Property GUID_DRWPLANT_EI As System.Guid
        Get
            Return _GUID_DRWPLANT_EI
        End Get
        Set(ByVal value As System.Guid)
            _GUID_DRWPLANT_EI = value
        End Set
    End Property

    Public Property EIPLANTID As Long
        Get
            Return _EIPLANTID
        End Get
        Set(ByVal value As Long)
            _EIPLANTID = value
        End Set
    End Property

    Public Property YEAR As Date
        Get
            Return _YEAR
        End Get
        Set(ByVal value As Date)
            _YEAR = value
        End Set
    End Property

    Public Property IE As String
        Get
            Return _IE
        End Get
        Set(ByVal value As String)
            _IE = value
        End Set
    End Property

    Public Property AMOUNT As Long
        Get
            Return _AMOUNT
        End Get
        Set(ByVal value As Long)
            _AMOUNT = value
        End Set
    End Property

    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(ByVal value As String)
            _REMARK = value
        End Set
    End Property

    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal value As Date)
            _INSERTDATE = value
        End Set
    End Property

    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal value As Date)
            _UPDATEDATE = value
        End Set
    End Property

    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal value As String)
            _UPDATEUSER = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parent and row must be set before Load, because Load and the later UpdateRow and
    ''' JupiterObj calls all work on the row held in DataRow. On failure the message box appears and
    ''' the object is still constructed, possibly with only some fields set.
    ''' </summary>
    Public Sub New(ByVal DRWPlant As DRWPlant, ByVal DataRow As DataRow)
        Try
            Me.DRWPlant = DRWPlant
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column goes into its property with a sentinel as the fallback: -999 for ids and amount,
    ''' Guid.Empty for guids, 1/1/1900 for dates, and an empty string for text. A NULL PLANTID
    ''' therefore reads back as -999, which callers must treat as no value. A column missing from
    ''' the table throws, which stops the load at that column and leaves the earlier fields set.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Routine As String = ""
        Try
            GUID_DRWPLANT = Strings.ngz(DataRow("GUID_DRWPLANT"), System.Guid.Empty)
            PLANTID = Strings.nz(DataRow("PLANTID"), -999)
            GUID = Strings.ngz(DataRow("GUID"), System.Guid.Empty)
            EXPID = Strings.nz(DataRow("EXPID"), -999)
            GUID_DRWPLANT_EI = Strings.ngz(DataRow("GUID_DRWPLANT_EI"), System.Guid.Empty)
            EIPLANTID = Strings.nz(DataRow("EIPLANTID"), -999)
            YEAR = Strings.nz(DataRow("YEAR"), #1/1/1900#)
            IE = Strings.nz(DataRow("IE"), "")
            AMOUNT = Strings.nz(DataRow("AMOUNT"), -999)
            REMARK = Strings.nz(DataRow("REMARK"), "")
            INSERTDATE = Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every property is written back to the held row with the same sentinel Load used for it, so
    ''' the two methods must be changed together if a default changes.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Routine As String = ""
        Try
            DataRow("GUID_DRWPLANT") = Strings.nulv(GUID_DRWPLANT, System.Guid.Empty)
            DataRow("PLANTID") = Strings.nulv(PLANTID, -999)
            DataRow("GUID") = Strings.nulv(GUID, System.Guid.Empty)
            DataRow("EXPID") = Strings.nulv(EXPID, -999)
            DataRow("GUID_DRWPLANT_EI") = Strings.nulv(GUID_DRWPLANT_EI, System.Guid.Empty)
            DataRow("EIPLANTID") = Strings.nulv(EIPLANTID, -999)
            DataRow("YEAR") = Strings.nulv(YEAR, #1/1/1900#)
            DataRow("IE") = Strings.nulv(IE, "")
            DataRow("AMOUNT") = Strings.nulv(AMOUNT, -999)
            DataRow("REMARK") = Strings.nulv(REMARK, "")
            DataRow("INSERTDATE") = Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the export object from the row's current contents, not from the properties. Columns
    ''' that are absent from the table or hold DBNull are left unset on WRRObj. Any exception, such
    ''' as a failed CLng, makes the method return Nothing rather than a partly filled object.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.wrrexport
        Dim DT As DataTable = DataRow.Table
        Dim WRRObj As New PCJupiterXLProd.wrrexport
        ' Now populate it
        Try
            If DT.Columns.Contains("GUID_DRWPLANT") Then
                ' The guid is sent in its string form because the export member takes text.
                If Not IsDBNull(DataRow("GUID_DRWPLANT")) Then WRRObj.guidDrwplant = DataRow("GUID_DRWPLANT").ToString
            End If

            If DT.Columns.Contains("PLANTID") Then
                If Not IsDBNull(DataRow("PLANTID")) Then
                    WRRObj.plantid = CLng(DataRow("PLANTID"))
                    ' Setting the matching Specified flag marks this value-type member as present.
                    ' Under the XmlSerializer convention, a member whose flag stays False is left
                    ' out of the output even when its value is set.
                    WRRObj.plantidSpecified = True
                End If
            End If

            If DT.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then WRRObj.guid = DataRow("GUID").ToString
            End If

            If DT.Columns.Contains("EXPID") Then
                If Not IsDBNull(DataRow("EXPID")) Then
                    WRRObj.expid = CLng(DataRow("EXPID"))
                    WRRObj.expidSpecified = True
                End If
            End If

            If DT.Columns.Contains("GUID_DRWPLANT_EI") Then
                If Not IsDBNull(DataRow("GUID_DRWPLANT_EI")) Then WRRObj.guidDrwplantEi = DataRow("GUID_DRWPLANT_EI").ToString
            End If

            If DT.Columns.Contains("EIPLANTID") Then
                If Not IsDBNull(DataRow("EIPLANTID")) Then
                    WRRObj.eiplantid = CLng(DataRow("EIPLANTID"))
                    WRRObj.eiplantidSpecified = True
                End If
            End If

            If DT.Columns.Contains("YEAR") Then
                If Not IsDBNull(DataRow("YEAR")) Then WRRObj.year = DataRow("YEAR")
            End If

            If DT.Columns.Contains("IE") Then
                ' Trim removes leading and trailing spaces, so a stored "E  " is sent as "E". The
                ' user names below are trimmed the same way, but REMARK is passed through
                ' unchanged.
                If Not IsDBNull(DataRow("IE")) Then WRRObj.ie = Trim(DataRow("IE"))
            End If

            If DT.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT")) Then
                    WRRObj.amount = CLng(DataRow("AMOUNT"))
                    WRRObj.amountSpecified = True
                End If
            End If

            If DT.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK")) Then WRRObj.remark = DataRow("REMARK")
            End If

            If DT.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then
                    WRRObj.insertdate = DataRow("INSERTDATE")
                    ' Dates follow the same Specified pattern as the numeric ids, so a NULL insert
                    ' or update date is omitted rather than sent as a default date.
                    WRRObj.insertdateSpecified = True
                End If
            End If

            If DT.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then
                    WRRObj.updatedate = DataRow("UPDATEDATE")
                    WRRObj.updatedateSpecified = True
                End If
            End If

            If DT.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER")) Then WRRObj.insertuser = Trim(DataRow("INSERTUSER"))
            End If

            If DT.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then WRRObj.updateuser = Trim(DataRow("UPDATEUSER"))
            End If

            ' Return it
            Return WRRObj
        Catch ex As Exception
            ' NOP
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.wrrexport)
        Try
            With JObj

            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
