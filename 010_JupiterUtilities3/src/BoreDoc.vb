' Holds one document record attached to a borehole, mirroring the columns of a BOREDOCS data row
' in typed properties. The two-argument constructor stores the parent Borehole and the row, then
' Load copies each column into the properties. UpdateRow writes the properties back into that same
' row, and JupiterObj builds a PCJupiterXLProd.boredoc directly from the row's current contents.
' Because JupiterObj reads the row rather than the properties, property changes reach it only
' after UpdateRow has run. Errors while loading and writing are shown in a message box instead of
' being raised to the caller.
Imports Utilities
Imports DBUtilities.PCJupiterXLProd

Public Class BoreDoc
    Inherits JupiterObject

    ''' <summary>
    ''' The backing fields are public as well, so code may set them directly; the property accessors
    ''' add no checks, and either route changes the same value.
    ''' </summary>
    Public _GUID_BOREHOLE As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _GUID As Guid
    Public _FILEID As Long
    Public _DOCTYPE As String
    Public _VERSIONNO As Long
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String


    ''' <summary>
    ''' Parent borehole, set only by the two-argument constructor; the parameterless constructor
    ''' leaves both this and the inherited DataRow unset.
    ''' </summary>
    Public Borehole As Borehole
    Public Property GUID_BOREHOLE As Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(value As Guid)
            _GUID_BOREHOLE = value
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
    Public Property GUID As Guid

        Get
            Return _GUID
        End Get
        Set(value As Guid)
            _GUID = value
        End Set
    End Property
    Public Property FILEID As Long
        Get
            Return _FILEID
        End Get
        Set(value As Long)
            _FILEID = value
        End Set
    End Property
    Public Property DOCTYPE As String
        Get
            Return _DOCTYPE
        End Get
        Set(value As String)
            _DOCTYPE = value
        End Set
    End Property
    Public Property VERSIONNO As Long
        Get
            Return _VERSIONNO
        End Get
        Set(value As Long)
            _VERSIONNO = value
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

    Sub New()

        MyBase.New()
    End Sub
    ''' <summary>
    ''' Starts a BoreDoc Object
    ''' </summary>
    ''' <param name="Borehole">parent Borehole object</param>
    ''' <param name="DataRow">BOREDOCS data record</param>
    Sub New(Borehole As Borehole, DataRow As DataRow)

        ' Any exception here is shown in a message box and swallowed, so the constructor still
        ' completes and the object can come back only partly filled.
        Try


            Me.Borehole = Borehole
            ' Stored on the inherited DataRow member so that UpdateRow and JupiterObj later read
            ' and write this same record.
            Me.DataRow = DataRow

            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)

        Dim mssg As String = ""

        Try

            ' Each column is read with a fixed second argument: Guid.Empty for GUIDs, -999 for
            ' numbers, an empty string for text and the 1900 date for timestamps. UpdateRow uses
            ' the same pairs, so the two methods stay symmetric. A missing column raises an error
            ' inside the Try, which skips all of the remaining assignments.
            GUID_BOREHOLE = ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
            GUID = ngz(DataRow("GUID"), Guid.Empty)
            FILEID = nz(DataRow("FILEID"), -999)
            DOCTYPE = nz(DataRow("DOCTYPE"), "")
            VERSIONNO = nz(DataRow("VERSIONNO"), -999)
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub UpdateRow()

        Dim mssg As String = ""

        Try

            ' Writes the columns in the same order and with the same second arguments as Load. If
            ' the inherited DataRow was never set, the first line throws, and the message box
            ' reports the error.
            DataRow("GUID_BOREHOLE") = nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = nulv(BOREHOLENO, "")
            DataRow("GUID") = nulv(GUID, Guid.Empty)
            DataRow("FILEID") = nulv(FILEID, -999)
            DataRow("DOCTYPE") = nulv(DOCTYPE, "")
            DataRow("VERSIONNO") = nulv(VERSIONNO, -999)
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Function JupiterObj() As PCJupiterXLProd.boredoc

        ' This line sits outside the Try, so a DataRow of Nothing throws to the caller rather than
        ' making the function return Nothing.
        Dim dt As DataTable = DataRow.Table
        Dim Job As New PCJupiterXLProd.boredoc

        Try

            ' Each column is copied only when the table has it and its value is not DBNull, so an
            ' absent or null column leaves the matching boredoc member at its default. GUIDs are
            ' passed on as strings, and text values are trimmed.
            If dt.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE")) Then
                    Job.guidBorehole = DataRow("GUID_BOREHOLE").ToString
                End If
            End If

            If dt.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID")) Then
                    Job.boreholeid = CType(DataRow("BOREHOLEID"), Long)
                    ' The Specified flag is set only alongside a copied value, which lets the
                    ' boredoc tell a number that was actually copied from an unset default; the
                    ' other numeric and date fields follow the same pattern.
                    Job.boreholeidSpecified = True
                End If
            End If

            If dt.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO")) Then
                    Job.boreholeno = Trim(CType(DataRow("BOREHOLENO"), String))
                End If
            End If

            If dt.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then
                    Job.guid = DataRow("GUID").ToString
                End If
            End If

            If dt.Columns.Contains("FILEID") Then
                If Not IsDBNull(DataRow("FILEID")) Then
                    Job.fileid = CType(DataRow("FILEID"), Long)
                    Job.fileidSpecified = True
                End If
            End If

            If dt.Columns.Contains("DOCTYPE") Then
                If Not IsDBNull(DataRow("DOCTYPE")) Then
                    Job.doctype = Trim(CType(DataRow("DOCTYPE"), String))
                End If
            End If

            If dt.Columns.Contains("VERSIONNO") Then
                If Not IsDBNull(DataRow("VERSIONNO")) Then
                    Job.versionno = CType(DataRow("VERSIONNO"), Long)
                    Job.versionnoSpecified = True
                End If
            End If

            If dt.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then
                    Job.insertdate = CType(DataRow("INSERTDATE"), Date)
                    Job.insertdateSpecified = True
                End If
            End If

            If dt.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then
                    Job.updatedate = CType(DataRow("UPDATEDATE"), Date)
                    Job.updatedateSpecified = True
                End If
            End If

            If dt.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER")) Then
                    Job.insertuser = Trim(CType(DataRow("INSERTUSER"), String))
                End If
            End If

            If dt.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then
                    Job.updateuser = Trim(CType(DataRow("UPDATEUSER"), String))
                End If
            End If


            Return Job

        Catch ex As Exception
            ' Any failure, such as a value that cannot be cast to Long or Date, discards the
            ' partly built object and returns Nothing, so callers must check the result for
            ' Nothing.
            Return Nothing

        End Try

    End Function

    Public Sub UpdateRow(JObj As DBUtilities.PCJupiterXLProd.boredoc)

        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
