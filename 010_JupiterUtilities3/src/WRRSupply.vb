' Holds one supply record tied to a DRWPlant, mirroring the columns of a System.Data.DataRow as
' typed properties. The constructor stores the plant and the row, then Load copies each column
' into its property with a fallback per type: -999 for numbers, 1/1/1900 for dates, Guid.Empty for
' identifiers and an empty string for text. UpdateRow writes the properties back into that same
' row with the same fallbacks. JupiterObj builds a PCJupiterXLProd.wrrsupply straight from the
' row's columns, so edits made through the properties reach it only after UpdateRow has run.
' Errors in the constructor, Load and UpdateRow are shown in a message box rather than raised, and
' JupiterObj returns Nothing instead.
Partial Public Class WRRSupply
    Inherits JupiterObject
    ''' <summary>
    ''' These backing fields are public, but the properties below only get and set them, so both
    ''' paths behave alike; neither reaches the DataRow until UpdateRow runs.
    ''' </summary>
    Public _GUID_DRWPLANT As Guid
    Public _PLANTID As Long
    Public _GUID As Guid
    Public _STARTDATE As Date
    Public _SUPPLYTYPE As Long
    Public _VOLUME As Long
    Public _RECIPIENTNUMBER As Long
    Public _ENDDATE As Date
    Public _INDIVIDUALNUMBER As Long
    Public _INDIVIDUALNUMBERUNIT As Long
    Public _VOLUMECALCULATED As Long
    Public _REMARK As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    ''' <summary>
    ''' The parent plant, set by the two-argument constructor; the parameterless constructor leaves
    ''' it Nothing.
    ''' </summary>
    Public DRWPlant As DRWPlant
    Public Property GUID_DRWPLANT() As Guid
        Get
            Return _GUID_DRWPLANT
        End Get
        Set(value As Guid)
            _GUID_DRWPLANT = value
        End Set
    End Property
    Public Property PLANTID() As Long
        Get
            Return _PLANTID
        End Get
        Set(value As Long)
            _PLANTID = value
        End Set
    End Property
    Public Property GUID() As Guid
        Get
            Return _GUID
        End Get
        Set(value As Guid)
            _GUID = value
        End Set
    End Property
    Public Property STARTDATE() As Date
        Get
            Return _STARTDATE
        End Get
        Set(value As Date)
            _STARTDATE = value
        End Set
    End Property
    Public Property SUPPLYTYPE() As Long
        Get
            Return _SUPPLYTYPE
        End Get
        Set(value As Long)
            _SUPPLYTYPE = value
        End Set
    End Property
    Public Property VOLUME() As Long
        Get
            Return _VOLUME
        End Get
        Set(value As Long)
            _VOLUME = value
        End Set
    End Property
    Public Property RECIPIENTNUMBER() As Long
        Get
            Return _RECIPIENTNUMBER
        End Get
        Set(value As Long)
            _RECIPIENTNUMBER = value
        End Set
    End Property
    Public Property ENDDATE() As Date
        Get
            Return _ENDDATE
        End Get
        Set(value As Date)
            _ENDDATE = value
        End Set
    End Property
    Public Property INDIVIDUALNUMBER() As Long
        Get
            Return _INDIVIDUALNUMBER
        End Get
        Set(value As Long)
            _INDIVIDUALNUMBER = value
        End Set
    End Property
    Public Property INDIVIDUALNUMBERUNIT() As Long
        Get
            Return _INDIVIDUALNUMBERUNIT
        End Get
        Set(value As Long)
            _INDIVIDUALNUMBERUNIT = value
        End Set
    End Property
    Public Property VOLUMECALCULATED() As Long
        Get
            Return _VOLUMECALCULATED
        End Get
        Set(value As Long)
            _VOLUMECALCULATED = value
        End Set
    End Property
    Public Property REMARK() As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property
    Public Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property
    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property
    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property
    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property
    ''' <summary>
    ''' This constructor assigns neither a row nor a plant. UpdateRow and JupiterObj both read
    ''' Me.DataRow, so a row must be set before calling them.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(DRWPlant As DRWPlant, DataRow As System.Data.DataRow)
        Try
            Me.DRWPlant = DRWPlant
            ' The row is stored before Load, so later UpdateRow and JupiterObj calls write to and
            ' read from the row the values came from.
            Me.DataRow = DataRow
            ' Load catches its own errors, so construction still completes, possibly with only
            ' some properties filled.
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Load(DataRow As System.Data.DataRow)
        Dim LogIndent As String = ""
        Try
            ' A column missing from the table makes the DataRow indexer throw and jumps to the
            ' catch. Properties after that column keep their type defaults (0, Nothing,
            ' Guid.Empty, a zero Date) rather than the -999 style fallbacks.
            GUID_DRWPLANT = Utilities.Strings.ngz(DataRow("GUID_DRWPLANT"), System.Guid.Empty)
            ' -999 is the fallback passed for every Long column and 1/1/1900 for every Date
            ' column. UpdateRow passes the same value per column, so a changed fallback must be
            ' edited in both methods.
            PLANTID = Utilities.Strings.nz(DataRow("PLANTID"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), System.Guid.Empty)
            STARTDATE = Utilities.Strings.nz(DataRow("STARTDATE"), #1/1/1900#)
            SUPPLYTYPE = Utilities.Strings.nz(DataRow("SUPPLYTYPE"), -999)
            VOLUME = Utilities.Strings.nz(DataRow("VOLUME"), -999)
            RECIPIENTNUMBER = Utilities.Strings.nz(DataRow("RECIPIENTNUMBER"), -999)
            ENDDATE = Utilities.Strings.nz(DataRow("ENDDATE"), #1/1/1900#)
            INDIVIDUALNUMBER = Utilities.Strings.nz(DataRow("INDIVIDUALNUMBER"), -999)
            INDIVIDUALNUMBERUNIT = Utilities.Strings.nz(DataRow("INDIVIDUALNUMBERUNIT"), -999)
            VOLUMECALCULATED = Utilities.Strings.nz(DataRow("VOLUMECALCULATED"), -999)
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the properties into the row held since construction, in the same column order as
    ''' Load. A column missing from the table throws on assignment and stops the remaining writes,
    ''' leaving the columns before it already updated.
    ''' </summary>
    Public Sub UpdateRow()
        Dim LogIndent As String = ""
        Try
            ' Each value is paired with the same fallback Load used for that column; adding a
            ' column means editing Load, this method and JupiterObj together.
            DataRow("GUID_DRWPLANT") = Utilities.Strings.nulv(GUID_DRWPLANT, System.Guid.Empty)
            DataRow("PLANTID") = Utilities.Strings.nulv(PLANTID, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, System.Guid.Empty)
            DataRow("STARTDATE") = Utilities.Strings.nulv(STARTDATE, #1/1/1900#)
            DataRow("SUPPLYTYPE") = Utilities.Strings.nulv(SUPPLYTYPE, -999)
            DataRow("VOLUME") = Utilities.Strings.nulv(VOLUME, -999)
            DataRow("RECIPIENTNUMBER") = Utilities.Strings.nulv(RECIPIENTNUMBER, -999)
            DataRow("ENDDATE") = Utilities.Strings.nulv(ENDDATE, #1/1/1900#)
            DataRow("INDIVIDUALNUMBER") = Utilities.Strings.nulv(INDIVIDUALNUMBER, -999)
            DataRow("INDIVIDUALNUMBERUNIT") = Utilities.Strings.nulv(INDIVIDUALNUMBERUNIT, -999)
            DataRow("VOLUMECALCULATED") = Utilities.Strings.nulv(VOLUMECALCULATED, -999)
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function JupiterObj() As PCJupiterXLProd.wrrsupply
        ' The table is taken from Me.DataRow before the Try, so a row that was never set raises
        ' out of this function instead of returning Nothing.
        Dim DataTable As DataTable = Me.DataRow.Table()
        Dim JObj As New PCJupiterXLProd.wrrsupply
        Try

            ' Each column is copied only if the table has it and its value is not DBNull, so
            ' absent or null columns leave the wrrsupply member at its own default. Guid columns
            ' are passed across in their string form.
            If DataTable.Columns.Contains("GUID_DRWPLANT") AndAlso IsDBNull(Me.DataRow("GUID_DRWPLANT")) = False Then JObj.guidDrwplant = Me.DataRow("GUID_DRWPLANT").ToString
            ' Setting plantid also sets plantidSpecified. The same pairing is used for volume,
            ' recipientnumber, individualnumber, individualnumberunit, volumecalculated,
            ' insertdate and updatedate, while startdate, enddate and supplytype are set without a
            ' flag.
            If DataTable.Columns.Contains("PLANTID") AndAlso IsDBNull(Me.DataRow("PLANTID")) = False Then JObj.plantid = CLng(Me.DataRow("PLANTID")) : JObj.plantidSpecified = True
            If DataTable.Columns.Contains("GUID") AndAlso IsDBNull(Me.DataRow("GUID")) = False Then JObj.guid = Me.DataRow("GUID").ToString
            If DataTable.Columns.Contains("STARTDATE") AndAlso IsDBNull(Me.DataRow("STARTDATE")) = False Then JObj.startdate = CDate(Me.DataRow("STARTDATE"))
            If DataTable.Columns.Contains("SUPPLYTYPE") AndAlso IsDBNull(Me.DataRow("SUPPLYTYPE")) = False Then JObj.supplytype = CLng(Me.DataRow("SUPPLYTYPE"))
            If DataTable.Columns.Contains("VOLUME") AndAlso IsDBNull(Me.DataRow("VOLUME")) = False Then JObj.volume = CLng(Me.DataRow("VOLUME")) : JObj.volumeSpecified = True
            If DataTable.Columns.Contains("RECIPIENTNUMBER") AndAlso IsDBNull(Me.DataRow("RECIPIENTNUMBER")) = False Then JObj.recipientnumber = CLng(Me.DataRow("RECIPIENTNUMBER")) : JObj.recipientnumberSpecified = True
            If DataTable.Columns.Contains("ENDDATE") AndAlso IsDBNull(Me.DataRow("ENDDATE")) = False Then JObj.enddate = CDate(Me.DataRow("ENDDATE"))
            If DataTable.Columns.Contains("INDIVIDUALNUMBER") AndAlso IsDBNull(Me.DataRow("INDIVIDUALNUMBER")) = False Then JObj.individualnumber = CLng(Me.DataRow("INDIVIDUALNUMBER")) : JObj.individualnumberSpecified = True
            If DataTable.Columns.Contains("INDIVIDUALNUMBERUNIT") AndAlso IsDBNull(Me.DataRow("INDIVIDUALNUMBERUNIT")) = False Then JObj.individualnumberunit = CLng(Me.DataRow("INDIVIDUALNUMBERUNIT")) : JObj.individualnumberunitSpecified = True
            If DataTable.Columns.Contains("VOLUMECALCULATED") AndAlso IsDBNull(Me.DataRow("VOLUMECALCULATED")) = False Then JObj.volumecalculated = CLng(Me.DataRow("VOLUMECALCULATED")) : JObj.volumecalculatedSpecified = True
            If DataTable.Columns.Contains("REMARK") AndAlso IsDBNull(Me.DataRow("REMARK")) = False Then JObj.remark = CStr(Me.DataRow("REMARK"))
            If DataTable.Columns.Contains("INSERTDATE") AndAlso IsDBNull(Me.DataRow("INSERTDATE")) = False Then JObj.insertdate = CDate(Me.DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso IsDBNull(Me.DataRow("UPDATEDATE")) = False Then JObj.updatedate = CDate(Me.DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            ' User names are trimmed of leading and trailing spaces before copying; remark is
            ' copied as it stands.
            If DataTable.Columns.Contains("INSERTUSER") AndAlso IsDBNull(Me.DataRow("INSERTUSER")) = False Then JObj.insertuser = Trim(CStr(Me.DataRow("INSERTUSER")))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso IsDBNull(Me.DataRow("UPDATEUSER")) = False Then JObj.updateuser = Trim(CStr(Me.DataRow("UPDATEUSER")))

            Return JObj
        Catch ex As Exception
            ' Any conversion failure, such as CLng on a value that is not numeric, discards the
            ' partly filled object and returns Nothing, so callers must check for it.
            Return Nothing
        End Try

    End Function
    Public Sub UpdateRow(JObj As PCJupiterXLProd.wrrsupply)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
