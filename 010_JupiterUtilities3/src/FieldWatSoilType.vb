' Holds the columns of one DataRow as typed fields and moves that data between the row and a
' PCJupiterXLProd.fieldwatsoiltype object for the web service. The constructor keeps a reference
' to the row in the inherited DataRow member and loads every field from it; UpdateRow later writes
' the fields back to that same row, so it depends on construction having run. JupiterObj works
' only from the row it is given, not from the loaded fields, and builds the service object column
' by column. Failures are reported through message boxes or a Nothing result instead of being
' thrown to the caller.
Imports Microsoft.VisualBasic
Imports System
Imports Utilities.Strings
Imports System.Linq
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Public Class FieldWatSoilType : Inherits JupiterObject

    ''' <summary>
    ''' Each value lives in a public field and is also exposed through a property of the same name
    ''' without the underscore; both reach the same storage, and neither path validates or tracks
    ''' changes.
    ''' </summary>
    Public _GUID_FIELDWATCOND As Guid

    Public _BOREHOLEID As Long

    Public _BOREHOLENO As String

    Public _PERMISSIONID As Long

    Public _GUID As Guid

    Public _SUBSOILTYPE As String

    Public _ADMINISTRATORID As Long

    ''' <summary>
    ''' Stored as Double, so the -999 that Load passes for this column arrives as -999.0.
    ''' </summary>
    Public _SUBSOILTYPEAREA As Double

    Public _REMARK As String

    Public _PERMISSIONNO As Long

    Public _INSERTDATE As Date

    Public _UPDATEDATE As Date

    Public _INSERTUSER As String

    Public _UPDATEUSER As String


    Public Property GUID_FIELDWATCOND As Guid
        Get
            Return _GUID_FIELDWATCOND
        End Get
        Set(value As Guid)
            _GUID_FIELDWATCOND = value
        End Set
    End Property


    Public Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property


    Public Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property


    Public Property PERMISSIONID As Long
        Get
            Return _PERMISSIONID
        End Get
        Set(value As Long)
            _PERMISSIONID = value
        End Set
    End Property


    Public Property GUID As Guid
        Get
            Return Me._GUID
        End Get
        Set(value As Guid)
            Me._GUID = value
        End Set
    End Property


    Public Property SUBSOILTYPE As String
        Get
            Return _SUBSOILTYPE
        End Get
        Set(value As String)
            _SUBSOILTYPE = value
        End Set
    End Property


    Public Property ADMINISTRATORID As Long
        Get
            Return _ADMINISTRATORID
        End Get
        Set(value As Long)
            _ADMINISTRATORID = value
        End Set
    End Property


    Public Property SUBSOILTYPEAREA As Double
        Get
            Return _SUBSOILTYPEAREA
        End Get
        Set(value As Double)
            _SUBSOILTYPEAREA = value
        End Set
    End Property


    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property


    Public Property PERMISSIONNO As Long
        Get
            Return _PERMISSIONNO
        End Get
        Set(value As Long)
            _PERMISSIONNO = value
        End Set
    End Property


    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property


    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property


    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''''''-----------------------------------------------------------------
    ''' <summary>
    ''' initializes Field object w DatRow passed as argument
    ''' </summary>
    ''' <remarks>called locally at instantiation of this class; fields are
    ''' loaded from the DataRow passed to the Class Constructor </remarks>
    Public Sub New(ByVal DataRow As DataRow)
        Try
        ' The row reference is stored before Load runs so UpdateRow can later write to this same
        ' row.
        Me.DataRow = DataRow 'set local reference to the DataRow for this instance
        Me.Load(DataRow) 'Load this instance with data from the specified DataRow
        Catch ex As System.Exception
            ' Any exception is shown in a message box and swallowed, so the constructor still
            ' returns an object, possibly with only some fields loaded.
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''''''-----------------------------------------------------------------

    ''''''-----------------------------------------------------------------
    ''' <summary>load the instance with data from the supplied datarow</summary>
    ''' <param name="DataRow">the datarow to load the object with</param>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Name As String = ""
        Try

            ' Each column is read through Utilities.nz, or ngz for Guid columns, with a second
            ' argument matched to the field type: -999 for numbers, an empty string for text,
            ' Guid.Empty for Guids. A column missing from the table makes the DataRow indexer
            ' throw, which jumps to the Catch and leaves every later field at its type default.
            GUID_FIELDWATCOND = Utilities.ngz(DataRow("GUID_FIELDWATCOND"), Guid.Empty)

            BOREHOLEID = Utilities.nz(DataRow("BOREHOLEID"), -999)

            BOREHOLENO = Utilities.nz(DataRow("BOREHOLENO"), "")

            PERMISSIONID = Utilities.nz(DataRow("PERMISSIONID"), -999)

            GUID = Utilities.ngz(DataRow("GUID"), Guid.Empty)

            SUBSOILTYPE = Utilities.nz(DataRow("SUBSOILTYPE"), "")

            ADMINISTRATORID = Utilities.nz(DataRow("ADMINISTRATORID"), -999)

            SUBSOILTYPEAREA = Utilities.nz(DataRow("SUBSOILTYPEAREA"), -999)

            REMARK = Utilities.nz(DataRow("REMARK"), "")

            PERMISSIONNO = Utilities.nz(DataRow("PERMISSIONNO"), -999)

            ' The literal #01/01/1900# is month/day/year in Visual Basic, so both date columns are
            ' given 1 January 1900 as their second argument.
            INSERTDATE = Utilities.nz(DataRow("INSERTDATE"), #01/01/1900#)

            UPDATEDATE = Utilities.nz(DataRow("UPDATEDATE"), #01/01/1900#)

            INSERTUSER = Utilities.nz(DataRow("INSERTUSER"), "")

            UPDATEUSER = Utilities.nz(DataRow("UPDATEUSER"), "")

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''''''-----------------------------------------------------------------
    ''' <summary>write the data for this instance to the associated datarow
    ''' </summary>
    Public Sub UpdateRow()
        Dim Name As String = ""
        Try


            ' Writes mirror Load column for column through Utilities.nulv with the same second
            ' arguments Load used; the column set must stay in step with Load so loading and then
            ' calling UpdateRow touches the same columns.
            DataRow("GUID_FIELDWATCOND") = Utilities.nulv(GUID_FIELDWATCOND, Guid.Empty)

            DataRow("BOREHOLEID") = Utilities.nulv(BOREHOLEID, -999)

            DataRow("BOREHOLENO") = Utilities.nulv(BOREHOLENO, "")

            DataRow("PERMISSIONID") = Utilities.nulv(PERMISSIONID, -999)

            DataRow("GUID") = Utilities.nulv(GUID, Guid.Empty)

            DataRow("SUBSOILTYPE") = Utilities.nulv(SUBSOILTYPE, "")

            DataRow("ADMINISTRATORID") = Utilities.nulv(ADMINISTRATORID, -999)

            DataRow("SUBSOILTYPEAREA") = Utilities.nulv(SUBSOILTYPEAREA, -999)

            DataRow("REMARK") = Utilities.nulv(REMARK, "")

            DataRow("PERMISSIONNO") = Utilities.nulv(PERMISSIONNO, -999)

            DataRow("INSERTDATE") = Utilities.nulv(INSERTDATE, #01/01/1900#)

            DataRow("UPDATEDATE") = Utilities.nulv(UPDATEDATE, #01/01/1900#)

            DataRow("INSERTUSER") = Utilities.nulv(INSERTUSER, "")

            DataRow("UPDATEUSER") = Utilities.nulv(UPDATEUSER, "")

        Catch ex As System.Exception
            ' An exception here, such as a missing column or a value the column type rejects,
            ' stops the remaining writes; columns already assigned keep their new values.
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''''''-----------------------------------------------------------------
    Public Function JupiterObj(ByVal DataRow As DataRow) As PCJupiterXLProd.fieldwatsoiltype
        ' Uses only its argument, not the fields or the row stored by the constructor, so it can
        ' convert any row of a table with these columns.
        Dim DataTable As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.fieldwatsoiltype
        Try
            Dim DRV As DataRowVersion
            ' A Deleted row's Current version cannot be read and raises an exception, so deleted
            ' rows are read from their Original version; a delete can then still be described by
            ' its last known values.
            If DataRow.RowState = DataRowState.Deleted Then DRV = DataRowVersion.Original Else DRV = DataRowVersion.Current

            ' Every column is copied only when the table has it and the value is not DBNull, so a
            ' table lacking some columns still converts and the matching members of JObj stay at
            ' their defaults.
            If DataTable.Columns.Contains("GUID_FIELDWATCOND") Then
                If Not IsDBNull(DataRow("GUID_FIELDWATCOND", DRV)) Then
                    ' Guid values are passed on as their string form, so the service object
                    ' receives text rather than a Guid.
                    JObj.guidFieldwatcond = DataRow("GUID_FIELDWATCOND", DRV).ToString
                End If
            End If

            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", DRV)) Then
                    JObj.boreholeid = CLng(DataRow("BOREHOLEID", DRV))
                    ' Setting the Specified flag tells XmlSerializer to write this value-typed
                    ' member; without it the element is left out even though boreholeid holds a
                    ' value. For example, a row with BOREHOLEID 42 yields boreholeid = 42 with
                    ' boreholeidSpecified True, while a DBNull BOREHOLEID leaves both untouched
                    ' and nothing is sent.
                    JObj.boreholeidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", DRV)) Then
                    ' Text columns are passed through Trim, so leading and trailing spaces in the
                    ' row never reach the service object.
                    JObj.boreholeno = Trim(DataRow("BOREHOLENO", DRV))
                End If
            End If

            If DataTable.Columns.Contains("PERMISSIONID") Then
                If Not IsDBNull(DataRow("PERMISSIONID", DRV)) Then
                    JObj.permissionid = CLng(DataRow("PERMISSIONID", DRV))
                    JObj.permissionidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DRV)) Then
                    JObj.guid = DataRow("GUID", DRV).ToString
                End If
            End If

            If DataTable.Columns.Contains("SUBSOILTYPE") Then
                If Not IsDBNull(DataRow("SUBSOILTYPE", DRV)) Then
                    JObj.subsoiltype = Trim(DataRow("SUBSOILTYPE", DRV))
                End If
            End If

            If DataTable.Columns.Contains("ADMINISTRATORID") Then
                If Not IsDBNull(DataRow("ADMINISTRATORID", DRV)) Then
                    JObj.administratorid = CLng(DataRow("ADMINISTRATORID", DRV))
                End If
            End If

            If DataTable.Columns.Contains("SUBSOILTYPEAREA") Then
                If Not IsDBNull(DataRow("SUBSOILTYPEAREA", DRV)) Then
                    JObj.subsoiltypearea = CDbl(DataRow("SUBSOILTYPEAREA", DRV))
                    JObj.subsoiltypeareaSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", DRV)) Then
                    ' REMARK is copied without Trim, unlike the other text columns, so its spacing
                    ' is kept.
                    JObj.remark = DataRow("REMARK", DRV)
                End If
            End If

            If DataTable.Columns.Contains("PERMISSIONNO") Then
                If Not IsDBNull(DataRow("PERMISSIONNO", DRV)) Then
                    JObj.permissionno = CLng(DataRow("PERMISSIONNO", DRV))
                    JObj.permissionnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DRV)) Then
                    ' Date values are assigned as stored in the row and flagged with
                    ' insertdateSpecified so the serializer includes them.
                    JObj.insertdate = DataRow("INSERTDATE", DRV)
                    JObj.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DRV)) Then
                    JObj.updatedate = DataRow("UPDATEDATE", DRV)
                    JObj.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DRV)) Then
                    JObj.insertuser = Trim(DataRow("INSERTUSER", DRV))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DRV)) Then
                    JObj.updateuser = Trim(DataRow("UPDATEUSER", DRV))
                End If
            End If

            Return JObj

        Catch ex As System.Exception
            ' Any conversion failure, such as a value CLng or CDbl cannot convert, returns Nothing
            ' instead of a partly filled object, so callers must check the result.
            Return Nothing
        End Try
    End Function


    ''''''-----------------------------------------------------------------
    Public Sub UpdateRow(JObj As PCJupiterXLProd.fieldwatsoiltype)
        Try


        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
