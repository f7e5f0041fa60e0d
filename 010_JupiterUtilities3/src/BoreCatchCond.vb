' Wraps one DataRow of borehole catchment permission data as typed fields, and builds a
' DBUtilities.PCJupiterXLProd.borecatchcond object from a row. The constructor first stores the
' row in the class's DataRow member and then calls Load, which copies each named column into its
' property; nz and ngz receive fallbacks of -999 for numbers, Guid.Empty for GUIDs, an empty
' string for text and 1 Jan 1900 for dates. The parameterless UpdateRow writes every property back
' into that stored row through nulv, passing the same fallbacks, so it depends on the constructor
' having stored a row. JupiterObj reads the row passed to it rather than the fields, so field
' edits reach its result only after UpdateRow has copied them into that row. Errors in the
' constructor, Load and UpdateRow are shown in a message box and swallowed, while JupiterObj
' returns Nothing on failure.
Imports Utilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class BoreCatchCond
    Inherits JupiterObject
    ''' <summary>
    ''' Backing fields, one per column handled by Load and UpdateRow. They are public, so callers
    ''' can bypass the properties, but the setters add no checks or conversion, so both routes store
    ''' exactly the value given.
    ''' </summary>
    Public _GUID_CATCHPERM As Guid
    Public _PERMISSIONID As Long
    Public _GUID_BOREHOLE As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _GUID As Guid
    Public _PERMISSIONNO As Long
    Public _ADMINISTRATORID As Long
    ''' <summary>
    ''' Double columns such as this one and _MAXDEPRESSION become Decimal members in JupiterObj.
    ''' Long columns such as _AMOUNTPERYEAR are narrowed to Integer there.
    ''' </summary>
    Public _AMOUNTPERHOUR As Double
    Public _AMOUNTPERYEAR As Long
    ''' <summary>
    ''' Date fields that Load fills receive 1 Jan 1900 as the fallback passed to nz, and UpdateRow
    ''' passes the same date to nulv.
    ''' </summary>
    Public _STARTDATE As Date
    Public _ENDDATE As Date
    Public _REMARK As String
    Public _MAXDEPRESSION As Double
    Public _SOUNDINGFREQUENCY As String
    Public _EXTENDEDCONDITIONS As String
    Public _REDUCTIONCAUSE As String
    Public _NUMBERSAMPLEYEAR As Long
    Public _ANALYSEPROGRAM As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    ' guid_catchperm as Guid
    Public Property GUID_CATCHPERM() As Guid
        Get
            Return _GUID_CATCHPERM
        End Get
        Set(ByVal value As Guid)
            _GUID_CATCHPERM = value
        End Set
    End Property
    ' permissionid as Long
    Public Property PERMISSIONID() As Long
        Get
            Return _PERMISSIONID
        End Get
        Set(ByVal value As Long)
            _PERMISSIONID = value
        End Set
    End Property
    ' guid_borehole as Guid
    Public Property GUID_BOREHOLE() As Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(ByVal value As Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property
    ' boreholeid as Long
    Public Property BOREHOLEID() As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(ByVal value As Long)
            _BOREHOLEID = value
        End Set
    End Property
    ' boreholeno as String
    Public Property BOREHOLENO() As String
        Get
            Return _BOREHOLENO
        End Get
        Set(ByVal value As String)
            _BOREHOLENO = value
        End Set
    End Property
    Public Property GUID() As Guid
        Get
            Return Me._GUID
        End Get
        Set(ByVal value As Guid)
            Me._GUID = value
        End Set
    End Property
    ' permissionno as Long
    Public Property PERMISSIONNO() As Long
        Get
            Return _PERMISSIONNO
        End Get
        Set(ByVal value As Long)
            _PERMISSIONNO = value
        End Set
    End Property
    Public Property ADMINISTRATORID() As Long
        Get
            Return _ADMINISTRATORID
        End Get
        Set(ByVal value As Long)
            _ADMINISTRATORID = value
        End Set
    End Property
    Public Property AMOUNTPERHOUR() As Double
        Get
            Return _AMOUNTPERHOUR
        End Get
        Set(ByVal value As Double)
            _AMOUNTPERHOUR = value
        End Set
    End Property
    Public Property AMOUNTPERYEAR() As Long
        Get
            Return _AMOUNTPERYEAR
        End Get
        Set(ByVal value As Long)
            _AMOUNTPERYEAR = value
        End Set
    End Property
    Public Property STARTDATE() As Date
        Get
            Return _STARTDATE
        End Get
        Set(ByVal value As Date)
            _STARTDATE = value
        End Set
    End Property
    Public Property ENDDATE() As Date
        Get
            Return _ENDDATE
        End Get
        Set(ByVal value As Date)
            _ENDDATE = value
        End Set
    End Property
    Public Property REMARK() As String
        Get
            Return _REMARK
        End Get
        Set(ByVal value As String)
            _REMARK = value
        End Set
    End Property
    Public Property MAXDEPRESSION() As Double
        Get
            Return _MAXDEPRESSION
        End Get
        Set(ByVal value As Double)
            _MAXDEPRESSION = value
        End Set
    End Property
    Public Property SOUNDINGFREQUENCY() As String
        Get
            Return _SOUNDINGFREQUENCY
        End Get
        Set(ByVal value As String)
            _SOUNDINGFREQUENCY = value
        End Set
    End Property
    Public Property EXTENDEDCONDITIONS() As String
        Get
            Return _EXTENDEDCONDITIONS
        End Get
        Set(ByVal value As String)
            _EXTENDEDCONDITIONS = value
        End Set
    End Property
    Public Property REDUCTIONCAUSE() As String
        Get
            Return _REDUCTIONCAUSE
        End Get
        Set(ByVal value As String)
            _REDUCTIONCAUSE = value
        End Set
    End Property
    Public Property NUMBERSAMPLEYEAR() As Long
        Get
            Return _NUMBERSAMPLEYEAR
        End Get
        Set(ByVal value As Long)
            _NUMBERSAMPLEYEAR = value
        End Set
    End Property
    Public Property ANALYSEPROGRAM() As String
        Get
            Return _ANALYSEPROGRAM
        End Get
        Set(ByVal value As String)
            _ANALYSEPROGRAM = value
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
    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal value As Date)
            _UPDATEDATE = value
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
    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal value As String)
            _UPDATEUSER = value
        End Set
    End Property

#Region " Constructors "
    ''' <summary>
    ''' Takes the row that this instance mirrors and later writes back to. If anything throws, the
    ''' error is shown and the constructor still returns, leaving an object whose fields may be only
    ''' partly set.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)

        Try
            ' The row is stored before Load runs. This lets the parameterless UpdateRow write to
            ' it even when loading stops early.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Each column is read by name, and DataRow's indexer throws for a column the table lacks. That
    ''' exception is caught once for the whole block, so every field after the failing column keeps
    ''' its type default (0, Nothing or Guid.Empty) rather than a fallback. For example, a table
    ''' without REMARK leaves MAXDEPRESSION through UPDATEUSER unset.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim LastMethodCalled = ""

        Try
            ' guid_catchperm as Guid
            GUID_CATCHPERM = ngz(DataRow("GUID_CATCHPERM"), Guid.Empty)

            ' permissionid as Long
            PERMISSIONID = nz(DataRow("PERMISSIONID"), -999)

            ' guid_borehole as Guid
            GUID_BOREHOLE = ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)


            ' boreholeid as Long
            BOREHOLEID = nz(DataRow("BOREHOLEID"), -999)

            ' boreholeno as String
            BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
            ' guid as Guid
            GUID = ngz(DataRow("GUID"), Guid.Empty)

            ' permissionno as Long
            PERMISSIONNO = nz(DataRow("PERMISSIONNO"), -999)

            ' administratorid as Long
            ADMINISTRATORID = nz(DataRow("ADMINISTRATORID"), -999)

            ' amountperhour as Double
            AMOUNTPERHOUR = nz(DataRow("AMOUNTPERHOUR"), -999)

            ' amountperyear as Long
            AMOUNTPERYEAR = nz(DataRow("AMOUNTPERYEAR"), -999)

            ' startdate as Date
            STARTDATE = nz(DataRow("STARTDATE"), #1/1/1900#)

            ' enddate as Date
            ENDDATE = nz(DataRow("ENDDATE"), #1/1/1900#)

            ' remark as String
            REMARK = nz(DataRow("REMARK"), "")

            ' maxdepression as Double
            MAXDEPRESSION = nz(DataRow("MAXDEPRESSION"), -999)

            ' soundingfrequency as String
            SOUNDINGFREQUENCY = nz(DataRow("SOUNDINGFREQUENCY"), "")

            ' extendedconditions as String
            EXTENDEDCONDITIONS = nz(DataRow("EXTENDEDCONDITIONS"), "")

            ' reductioncause as String
            REDUCTIONCAUSE = nz(DataRow("REDUCTIONCAUSE"), "")

            ' numbersampleyear as Long
            NUMBERSAMPLEYEAR = nz(DataRow("NUMBERSAMPLEYEAR"), -999)

            ' analyseprogram as String
            ANALYSEPROGRAM = nz(DataRow("ANALYSEPROGRAM"), "")

            ' insertdate as Date
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)

            ' updatedate as Date
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)

            ' insertuser as String
            INSERTUSER = nz(DataRow("INSERTUSER"), "")

            ' updateuser as String
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            ' The message box reports the error, and the fields set before the failure keep their
            ' values.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies all the properties into the row stored by the constructor, in the same column order
    ''' that Load reads them. An exception, for example from a missing column or from writing to a
    ''' row that has been deleted, stops the copy at that column. Columns before it are already
    ''' changed, and the error is only shown.
    ''' </summary>
    Public Sub UpdateRow()
        Dim LastMethodCalled = ""

        Try
            ' guid_catchperm as Guid
            DataRow("GUID_CATCHPERM") = nulv(GUID_CATCHPERM, Guid.Empty)

            ' permissionid as Long
            DataRow("PERMISSIONID") = nulv(PERMISSIONID, -999)

            ' guid_borehole as Guid
            DataRow("GUID_BOREHOLE") = nulv(GUID_BOREHOLE, Guid.Empty)

            ' boreholeid as Long
            DataRow("BOREHOLEID") = nulv(BOREHOLEID, -999)

            ' boreholeno as String
            DataRow("BOREHOLENO") = nulv(BOREHOLENO, "")
            ' guid as Guid
            DataRow("GUID") = nulv(GUID, Guid.Empty)

            ' permissionno as Long
            DataRow("PERMISSIONNO") = nulv(PERMISSIONNO, -999)

            ' administratorid as Long
            DataRow("ADMINISTRATORID") = nulv(ADMINISTRATORID, -999)

            ' amountperhour as Double
            DataRow("AMOUNTPERHOUR") = nulv(AMOUNTPERHOUR, -999)

            ' amountperyear as Long
            DataRow("AMOUNTPERYEAR") = nulv(AMOUNTPERYEAR, -999)

            ' startdate as Date
            DataRow("STARTDATE") = nulv(STARTDATE, #1/1/1900#)

            ' enddate as Date
            DataRow("ENDDATE") = nulv(ENDDATE, #1/1/1900#)

            ' remark as String
            DataRow("REMARK") = nulv(REMARK, "")

            ' maxdepression as Double
            DataRow("MAXDEPRESSION") = nulv(MAXDEPRESSION, -999)

            ' soundingfrequency as String
            DataRow("SOUNDINGFREQUENCY") = nulv(SOUNDINGFREQUENCY, "")

            ' extendedconditions as String
            DataRow("EXTENDEDCONDITIONS") = nulv(EXTENDEDCONDITIONS, "")

            ' reductioncause as String
            DataRow("REDUCTIONCAUSE") = nulv(REDUCTIONCAUSE, "")

            ' numbersampleyear as Long
            DataRow("NUMBERSAMPLEYEAR") = nulv(NUMBERSAMPLEYEAR, -999)

            ' analyseprogram as String
            DataRow("ANALYSEPROGRAM") = nulv(ANALYSEPROGRAM, "")

            ' insertdate as Date
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)

            ' updatedate as Date
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)

            ' insertuser as String
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")

            ' updateuser as String
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")

        Catch ex As Exception
            ' Columns written before the failure stay written, so the row can hold a mix of new
            ' and old values.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the object from the row given as the argument, which need not be the row this
    ''' instance holds. Unlike Load, it checks first whether each column exists and skips absent or
    ''' DBNull columns. Members that are skipped keep the defaults of a new borecatchcond, and for
    ''' value-typed members the matching Specified flag stays unset. Text and GUID members have no
    ''' flag, so absence shows as Nothing.
    ''' </summary>
    Public Function JupiterObj(ByVal DataRow As DataRow) As DBUtilities.PCJupiterXLProd.borecatchcond
        Dim dt As DataTable = DataRow.Table
        Dim t As New DBUtilities.PCJupiterXLProd.borecatchcond
        Dim drv As DataRowVersion

        Try
            ' ADO.NET does not allow the Current version of a deleted row to be read. Reading the
            ' Original version instead lets a deleted row still be turned into an object carrying
            ' the values it had.
            If DataRow.RowState = DataRowState.Deleted Then
                drv = DataRowVersion.Original
            Else
                drv = DataRowVersion.Current
            End If

            If dt.Columns.Contains("GUID_CATCHPERM") Then
                If Not IsDBNull(DataRow("GUID_CATCHPERM", drv)) Then
                    ' The GUID is passed on as text produced by ToString, not as a Guid value.
                    t.guidCatchperm = DataRow("GUID_CATCHPERM", drv).ToString
                End If
            End If
            If dt.Columns.Contains("PERMISSIONID") Then
                If Not IsDBNull(DataRow("PERMISSIONID", drv)) Then
                    ' CLng first turns the column value into a Long, and CInt then narrows it. A
                    ' value above 2,147,483,647, such as 3,000,000,000, overflows in CInt, and the
                    ' whole method returns Nothing rather than a partial object.
                    t.permissionid = CInt(CLng(DataRow("PERMISSIONID", drv)))
                    ' The Specified flag is set only here, after a value has actually been copied.
                    ' This way a DBNull or missing column leaves the flag False instead of
                    ' reporting a default 0.
                    t.permissionidSpecified = True
                End If
            End If
            If dt.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", drv)) Then
                    t.guidBorehole = DataRow("GUID_BOREHOLE", drv).ToString
                End If
            End If
            If dt.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", drv)) Then
                    t.boreholeid = CInt(CLng(DataRow("BOREHOLEID", drv)))
                    t.boreholeidSpecified = True
                End If
            End If
            If dt.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", drv)) Then
                    ' Trim removes surrounding spaces from this column and from SOUNDINGFREQUENCY,
                    ' REDUCTIONCAUSE, ANALYSEPROGRAM, INSERTUSER and UPDATEUSER. For example, "
                    ' B12 " becomes "B12".
                    t.boreholeno = Trim(DataRow("BOREHOLENO", drv))
                End If
            End If
            If dt.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", drv)) Then
                    t.guid = DataRow("GUID", drv).ToString
                End If
            End If
            If dt.Columns.Contains("PERMISSIONNO") Then
                If Not IsDBNull(DataRow("PERMISSIONNO", drv)) Then
                    t.permissionno = CInt(CLng(DataRow("PERMISSIONNO", drv)))
                    t.permissionnoSpecified = True
                End If
            End If
            If dt.Columns.Contains("ADMINISTRATORID") Then
                If Not IsDBNull(DataRow("ADMINISTRATORID", drv)) Then
                    t.administratorid = CInt(CLng(DataRow("ADMINISTRATORID", drv)))
                    t.administratoridSpecified = True
                End If
            End If
            If dt.Columns.Contains("AMOUNTPERHOUR") Then
                If Not IsDBNull(DataRow("AMOUNTPERHOUR", drv)) Then
                    ' The value goes through Double before becoming Decimal, so Double columns
                    ' reach the Decimal member with the precision of a Double.
                    t.amountperhour = CDec(CDbl(DataRow("AMOUNTPERHOUR", drv)))
                    t.amountperhourSpecified = True
                End If
            End If
            If dt.Columns.Contains("AMOUNTPERYEAR") Then
                If Not IsDBNull(DataRow("AMOUNTPERYEAR", drv)) Then
                    t.amountperyear = CInt(CLng(DataRow("AMOUNTPERYEAR", drv)))
                    t.amountperyearSpecified = True
                End If
            End If
            If dt.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(DataRow("STARTDATE", drv)) Then
                    ' CDate converts the column value to a Date, and the flag below marks it as
                    ' present. A null start date therefore leaves both the date and its flag
                    ' unset, rather than using the 1 Jan 1900 fallback that Load applies.
                    t.startdate = CDate(DataRow("STARTDATE", drv))
                    t.startdateSpecified = True
                End If
            End If
            If dt.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(DataRow("ENDDATE", drv)) Then
                    t.enddate = CDate(DataRow("ENDDATE", drv))
                    t.enddateSpecified = True
                End If
            End If
            If dt.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", drv)) Then
                    ' REMARK and EXTENDEDCONDITIONS are copied with CStr and are not trimmed, so
                    ' leading and trailing spaces stay in these two texts.
                    t.remark = CStr(DataRow("REMARK", drv))
                End If
            End If
            If dt.Columns.Contains("MAXDEPRESSION") Then
                If Not IsDBNull(DataRow("MAXDEPRESSION", drv)) Then
                    t.maxdepression = CDec(CDbl(DataRow("MAXDEPRESSION", drv)))
                    t.maxdepressionSpecified = True
                End If
            End If
            If dt.Columns.Contains("SOUNDINGFREQUENCY") Then
                If Not IsDBNull(DataRow("SOUNDINGFREQUENCY", drv)) Then
                    t.soundingfrequency = Trim(DataRow("SOUNDINGFREQUENCY", drv))
                End If
            End If
            If dt.Columns.Contains("EXTENDEDCONDITIONS") Then
                If Not IsDBNull(DataRow("EXTENDEDCONDITIONS", drv)) Then
                    t.extendedconditions = CStr(DataRow("EXTENDEDCONDITIONS", drv))
                End If
            End If
            If dt.Columns.Contains("REDUCTIONCAUSE") Then
                If Not IsDBNull(DataRow("REDUCTIONCAUSE", drv)) Then
                    t.reductioncause = Trim(DataRow("REDUCTIONCAUSE", drv))
                End If
            End If
            If dt.Columns.Contains("NUMBERSAMPLEYEAR") Then
                If Not IsDBNull(DataRow("NUMBERSAMPLEYEAR", drv)) Then
                    t.numbersampleyear = CInt(CLng(DataRow("NUMBERSAMPLEYEAR", drv)))
                    t.numbersampleyearSpecified = True
                End If
            End If
            If dt.Columns.Contains("ANALYSEPROGRAM") Then
                If Not IsDBNull(DataRow("ANALYSEPROGRAM", drv)) Then
                    t.analyseprogram = Trim(DataRow("ANALYSEPROGRAM", drv))
                End If
            End If
            If dt.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", drv)) Then
                    t.insertdate = CDate(DataRow("INSERTDATE", drv))
                    t.insertdateSpecified = True
                End If
            End If
            If dt.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", drv)) Then
                    t.updatedate = CDate(DataRow("UPDATEDATE", drv))
                    t.updatedateSpecified = True
                End If
            End If
            If dt.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", drv)) Then
                    t.insertuser = Trim(DataRow("INSERTUSER", drv))
                End If
            End If
            If dt.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", drv)) Then
                    t.updateuser = Trim(DataRow("UPDATEUSER", drv))
                End If
            End If

            ' The object is returned only after every column has been handled without error.
            Return t
        Catch ex As Exception
            ' Any conversion or access error discards the object built so far, so callers must
            ' check for Nothing.
            Return Nothing
        End Try

    End Function

    Public Sub UpdateRow(ByVal JObj As DBUtilities.PCJupiterXLProd.borecatchcond)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
