' Holds one gravel pack record, tied to a Borehole, as typed properties mirroring the columns of a
' DataRow. Load fills the properties from the row, substituting sentinel values for missing ones,
' and UpdateRow writes them back, so edits reach the row only when UpdateRow is called. One
' constructor wraps an existing row; the other creates a new row in the borehole's JupiterDataSet,
' stamps it with the borehole's GUID and a given GUID, and adds it to GravpackDataTab. JupiterObj
' builds a PCJupiterXLProd.gravpack straight from the row. Shared predicate factories support list
' searches by GUID or by TOP.
Imports Utilities

Partial Public Class GravPack
    Inherits JupiterObject

    ''' <summary>
    ''' Each property below is a plain pass-through to its public backing field, and neither path
    ''' touches DataRow, so a changed value reaches the row only through a later UpdateRow.
    ''' </summary>
    Public _GUID_BOREHOLE As Guid
    Public Property GUID_BOREHOLE As Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(value As Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property
    Public _BOREHOLEID As Long
    Public Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property
    Public _BOREHOLENO As String
    Public Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property
    Public _GUID As Guid
    Public Property GUID As Guid
        Get
            Return Me._GUID
        End Get
        Set(value As Guid)
            Me._GUID = value
        End Set
    End Property

    Public _GRAVPACKID As Long
    Public Property GRAVPACKID As Long
        Get
            Return _GRAVPACKID
        End Get
        Set(value As Long)
            _GRAVPACKID = value
        End Set
    End Property
    Public _GRAVPACKNO As Long
    Public Property GRAVPACKNO As Long
        Get
            Return _GRAVPACKNO
        End Get
        Set(value As Long)
            _GRAVPACKNO = value
        End Set
    End Property
    Public _TOP As Double
    Public Property TOP As Double
        Get
            Return _TOP
        End Get
        Set(value As Double)
            _TOP = value
        End Set
    End Property
    Public _BOTTOM As Double
    Public Property BOTTOM As Double
        Get
            Return _BOTTOM
        End Get
        Set(value As Double)
            _BOTTOM = value
        End Set
    End Property
    Public _MINGRAINSZ As Double
    Public Property MINGRAINSZ As Double
        Get
            Return _MINGRAINSZ
        End Get
        Set(value As Double)
            _MINGRAINSZ = value
        End Set
    End Property
    Public _MAXGRAINSZ As Double
    Public Property MAXGRAINSZ As Double
        Get
            Return _MAXGRAINSZ
        End Get
        Set(value As Double)
            _MAXGRAINSZ = value
        End Set
    End Property
    Public _INSERTDATE As Date
    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property
    Public _UPDATEDATE As Date
    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property
    Public _INSERTUSER As String
    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property
    Public _UPDATEUSER As String
    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' The owning borehole supplies the JupiterDataSet that new rows are created in, and its GUID
    ''' is copied into GUID_BOREHOLE for new records.
    ''' </summary>
    Public Borehole As Borehole
    ''' <summary>
    ''' Sets no borehole, row or values.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The row is stored before Load, so a later UpdateRow writes back into this same row. Any
    ''' exception is shown in a message box and swallowed, so the caller can receive a partly loaded
    ''' object.
    ''' </summary>
    Sub New(Borehole As Borehole, DataRow As DataRow)
        Try
            Me.Borehole = Borehole
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' The dataset's LoadEmpty runs for "Gravpack" before GravpackDataTab is used to create the new
    ''' row.
    ''' </summary>
    Sub New(Borehole As Borehole, JupiterGuid As Guid)
        Try
            Me.Borehole = Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("Gravpack")

            DataRow = Me.Borehole.JupiterDataSet.GravpackDataTab.NewRow
            ' Loading the fresh row sets every property from the row's initial contents, falling
            ' back to the defaults passed to nz where those are null, before the two GUIDs are
            ' assigned over it.
            Load(DataRow)
            GUID_BOREHOLE = Me.Borehole.GUID
            GUID = JupiterGuid
            ' Copying the properties into the row before Rows.Add means the row enters the table
            ' already carrying the borehole GUID and the new record GUID.
            UpdateRow()
            Me.Borehole.JupiterDataSet.GravpackDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each column is read through nz, or ngz for GUIDs, with a sentinel fallback: -999 for
    ''' numbers, an empty string for text, Guid.Empty for GUIDs and a fixed early date literal for
    ''' dates, so a missing value reads back as -999 rather than 0. Reading a column the table lacks
    ''' throws; the catch shows it, and every property after that column keeps its earlier value.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ErrState As String = ""
        Try
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            GRAVPACKID = nz(DataRow("GRAVPACKID"), -999)
            GRAVPACKNO = nz(DataRow("GRAVPACKNO"), -999)
            TOP = nz(DataRow("TOP"), -999)
            BOTTOM = nz(DataRow("BOTTOM"), -999)
            MINGRAINSZ = nz(DataRow("MINGRAINSZ"), -999)
            MAXGRAINSZ = nz(DataRow("MAXGRAINSZ"), -999)
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes each property back into DataRow through nulv, passing the same sentinels that Load
    ''' uses as the second argument. An exception stops the copy at that column, leaving later
    ''' columns unchanged.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ErrState As String = ""
        Try
            DataRow("GUID_BOREHOLE") = nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = nulv(BOREHOLENO, "")
            DataRow("GUID") = nulv(GUID, "")
            DataRow("GRAVPACKID") = nulv(GRAVPACKID, -999)
            DataRow("GRAVPACKNO") = nulv(GRAVPACKNO, -999)
            DataRow("TOP") = nulv(TOP, -999)
            DataRow("BOTTOM") = nulv(BOTTOM, -999)
            DataRow("MINGRAINSZ") = nulv(MINGRAINSZ, -999)
            DataRow("MAXGRAINSZ") = nulv(MAXGRAINSZ, -999)
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads from DataRow, not from the properties, so property edits appear only after UpdateRow.
    ''' A field is copied only when the table has the column and the value is not DBNull. Numeric
    ''' and date fields also set their matching Specified flag, so an absent value stays unspecified
    ''' in the result. Text fields are trimmed. Any exception makes the function return Nothing, not
    ''' a partly filled object.
    ''' </summary>
    Function JupiterObj() As PCJupiterXLProd.gravpack
        Dim DataTable As DataTable = Me.DataRow.Table
        Dim Retval As New PCJupiterXLProd.gravpack
        Try
            If DataTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE")) Then
                    ' The borehole GUID is passed on as its string form.
                    Retval.guidBorehole = DataRow("GUID_BOREHOLE").ToString
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID")) Then
                    Retval.boreholeid = CLng(DataRow("BOREHOLEID"))
                    Retval.boreholeidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO")) Then
                    Retval.boreholeno = Trim(DataRow("BOREHOLENO"))
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then
                    Retval.guid = Trim(DataRow("GUID"))
                End If
            End If
            If DataTable.Columns.Contains("GRAVPACKID") Then
                If Not IsDBNull(DataRow("GRAVPACKID")) Then
                    Retval.gravpackid = CLng(DataRow("GRAVPACKID"))
                    Retval.gravpackidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GRAVPACKNO") Then
                If Not IsDBNull(DataRow("GRAVPACKNO")) Then
                    ' Unlike the other numeric fields, GRAVPACKNO is copied without setting a
                    ' Specified flag.
                    Retval.gravpackno = CLng(DataRow("GRAVPACKNO"))
                End If
            End If
            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow("TOP")) Then
                    Retval.top = CDbl(DataRow("TOP"))
                    Retval.topSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow("BOTTOM")) Then
                    Retval.bottom = CDbl(DataRow("BOTTOM"))
                    Retval.bottomSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("MINGRAINSZ") Then
                If Not IsDBNull(DataRow("MINGRAINSZ")) Then
                    Retval.mingrainsz = CDbl(DataRow("MINGRAINSZ"))
                    Retval.mingrainszSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("MAXGRAINSZ") Then
                If Not IsDBNull(DataRow("MAXGRAINSZ")) Then
                    Retval.maxgrainsz = CDbl(DataRow("MAXGRAINSZ"))
                    Retval.maxgrainszSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then
                    Retval.insertdate = DataRow("INSERTDATE")
                    Retval.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then
                    Retval.updatedate = DataRow("UPDATEDATE")
                    Retval.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER")) Then
                    Retval.insertuser = Trim(DataRow("INSERTUSER"))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then
                    Retval.updateuser = Trim(DataRow("UPDATEUSER"))
                End If
            End If
            Return Retval
        Catch ex As Exception
            Return Nothing

        End Try
    End Function

    Sub UpdateRow(JObj As PCJupiterXLProd.gravpack)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find or FindAll that matches on exact GUID equality, capturing
    ''' the Guid argument.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of GravPack)
        Return Function(GravPack2 As GravPack)
                   Return GravPack2.GUID = Guid
               End Function
    End Function
    ''' <summary>
    ''' Returns a predicate that matches when TOP lies strictly within 0.015 of the given depth on
    ''' either side. For example, with Top = 10.0 a record at 10.01 (difference 0.01) matches, while
    ''' one at 10.02 (difference 0.02) does not.
    ''' </summary>
    Public Shared Function FindByTop(ByVal Top As Double) As Predicate(Of GravPack)
        Return Function(GravPack2 As GravPack)
                   Return Math.Abs(GravPack2.TOP - Top) < 0.015
               End Function
    End Function

End Class
