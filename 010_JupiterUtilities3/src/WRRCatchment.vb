' Maps one catchment row between an ADO.NET DataRow, the typed properties below and a
' PCJupiterXLProd.wrrcatchment object. The two-argument constructor keeps the owning DRWPlant and
' the row, then Load copies each column into the properties, pairing every column with a default
' of its kind. UpdateRow writes the properties back into that same row. JupiterObj builds the
' transfer object from the row, not from the properties, so property edits only reach it after
' UpdateRow has run. Load and UpdateRow show exceptions in a message box instead of raising them.
Imports System.Data.SqlClient
Imports Utilities
Imports DBUtilities
Imports System.Xml.Serialization

Partial Public Class WRRCatchment
    Inherits JupiterUtilities3.JupiterObject

    ''' <summary>
    ''' Backing fields are public as well as wrapped by properties, so outside code can write them
    ''' directly; both routes hit the same storage and skip any checks.
    ''' </summary>
    Public _GUID_DRWPLANT As Guid
    Public _PLANTID As Long
    Public _GUID As Guid
    Public _PLANTCATCHMENTID As Long
    Public _CATCHMENTNO As Long
    Public _STARTDATE As Date
    Public _ENDDATE As Date
    Public _ATTRIBUTE As String
    Public _AMOUNT As Long
    Public _METHOD As Long
    Public _FLOWMETERSTART As Double
    Public _FLOWMETEREND As Double
    Public _REMARK As String
    Public _CONVERSIONFACTOR As Double
    Public _SURFACEWATERVOLUME As Long
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    ''' <summary>
    ''' Each property below only reads or writes its matching underscore field, with no validation,
    ''' conversion or change notification.
    ''' </summary>
    Public Property GUID_DRWPLANT As Guid
        Get
            Return _GUID_DRWPLANT
        End Get
        Set(ByVal value As Guid)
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
    Public Property GUID As Guid
        Get
            Return _GUID
        End Get
        Set(ByVal value As Guid)
            _GUID = value
        End Set
    End Property
    Public Property PLANTCATCHMENTID As Long
        Get
            Return _PLANTCATCHMENTID
        End Get
        Set(ByVal value As Long)
            _PLANTCATCHMENTID = value
        End Set
    End Property
    Public Property CATCHMENTNO As Long
        Get
            Return _CATCHMENTNO
        End Get
        Set(ByVal value As Long)
            _CATCHMENTNO = value
        End Set
    End Property
    Public Property STARTDATE As Date
        Get
            Return _STARTDATE
        End Get
        Set(ByVal value As Date)
            _STARTDATE = value
        End Set
    End Property
    Public Property ENDDATE As Date
        Get
            Return _ENDDATE
        End Get
        Set(ByVal value As Date)
            _ENDDATE = value
        End Set
    End Property
    Public Property ATTRIBUTE As String
        Get
            Return _ATTRIBUTE
        End Get
        Set(ByVal value As String)
            _ATTRIBUTE = value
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
    Public Property METHOD As Long
        Get
            Return _METHOD
        End Get
        Set(ByVal value As Long)
            _METHOD = value
        End Set
    End Property
    Public Property FLOWMETERSTART As Double
        Get
            Return _FLOWMETERSTART
        End Get
        Set(ByVal value As Double)
            _FLOWMETERSTART = value
        End Set
    End Property
    Public Property FLOWMETEREND As Double
        Get
            Return _FLOWMETEREND
        End Get
        Set(ByVal value As Double)
            _FLOWMETEREND = value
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
    Public Property CONVERSIONFACTOR As Double
        Get
            Return _CONVERSIONFACTOR
        End Get
        Set(ByVal value As Double)
            _CONVERSIONFACTOR = value
        End Set
    End Property
    Public Property SURFACEWATERVOLUME As Long
        Get
            Return _SURFACEWATERVOLUME
        End Get
        Set(ByVal value As Long)
            _SURFACEWATERVOLUME = value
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

    ''' <summary>
    ''' Owning plant passed to the two-argument constructor; the parameterless constructor leaves it
    ''' Nothing.
    ''' </summary>
    Public DRWPlant As DRWPlant
    ''' <summary>
    ''' Leaves DataRow unset, so a row must be assigned before UpdateRow or JupiterObj is called on
    ''' an instance built this way.
    ''' </summary>
    Public Sub New()
        MyBase.new()
    End Sub
    ''' <summary>
    ''' Stores the owner and the row, then fills the properties from the row; the object is returned
    ''' even if a step fails, after the error has been shown.
    ''' </summary>
    Public Sub New(ByVal DRWPlant As DRWPlant, ByVal DataRow As DataRow)
        MyBase.new()
        Try
            Me.DRWPlant = DRWPlant
            ' Kept so that UpdateRow and JupiterObj later work on the same row that Load reads
            ' here.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            ' Load has its own handler, so this catch mainly covers the two assignments above.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies columns in a fixed order, each read through Strings.nz, or Strings.ngz for GUIDs,
    ''' with a default of matching kind: -999 for numbers, 1900-01-01 for dates, an empty string for
    ''' text and Guid.Empty for GUIDs. If a column name is absent, DataRow.Item throws, the message
    ''' box shows it, and every property after that column keeps its type default (0, Nothing or
    ''' Date.MinValue).
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim stmt As String = ""
        Try
            Me.GUID_DRWPLANT = Strings.ngz(DataRow.Item("GUID_DRWPLANT"), Guid.Empty)
            Me.PLANTID = Strings.nz(DataRow.Item("PLANTID"), -999)
            Me.GUID = Strings.ngz(DataRow.Item("GUID"), Guid.Empty)
            Me.PLANTCATCHMENTID = Strings.nz(DataRow.Item("PLANTCATCHMENTID"), -999)
            Me.CATCHMENTNO = Strings.nz(DataRow.Item("CATCHMENTNO"), -999)
            Me.STARTDATE = Strings.nz(DataRow.Item("STARTDATE"), #1/1/1900#)
            Me.ENDDATE = Strings.nz(DataRow.Item("ENDDATE"), #1/1/1900#)
            Me.ATTRIBUTE = Strings.nz(DataRow.Item("ATTRIBUTE"), "")
            Me.AMOUNT = Strings.nz(DataRow.Item("AMOUNT"), -999)
            Me.METHOD = Strings.nz(DataRow.Item("METHOD"), -999)
            ' The Double properties get the integer -999 as their default, widened to -999.0.
            Me.FLOWMETERSTART = Strings.nz(DataRow.Item("FLOWMETERSTART"), -999)
            Me.FLOWMETEREND = Strings.nz(DataRow.Item("FLOWMETEREND"), -999)
            Me.REMARK = Strings.nz(DataRow.Item("REMARK"), "")
            Me.CONVERSIONFACTOR = Strings.nz(DataRow.Item("CONVERSIONFACTOR"), -999)
            Me.SURFACEWATERVOLUME = Strings.nz(DataRow.Item("SURFACEWATERVOLUME"), -999)
            Me.INSERTDATE = Strings.nz(DataRow.Item("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = Strings.nz(DataRow.Item("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = Strings.nz(DataRow.Item("INSERTUSER"), "")
            Me.UPDATEUSER = Strings.nz(DataRow.Item("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property back into the stored row in the same column order as Load, each
    ''' through nulv with the same default Load used, so a load followed by an update uses matching
    ''' defaults. Only the in-memory row changes; saving it is up to whoever owns the DataTable. An
    ''' exception stops the copy at the failing column, and columns before it stay updated.
    ''' </summary>
    Public Sub UpdateRow()
        Dim stmt As String = ""
        Try
            Me.DataRow.Item("GUID_DRWPLANT") = nulv(Me.GUID_DRWPLANT, Guid.Empty)
            Me.DataRow.Item("PLANTID") = nulv(Me.PLANTID, -999)
            Me.DataRow.Item("GUID") = nulv(Me.GUID, Guid.Empty)
            Me.DataRow.Item("PLANTCATCHMENTID") = nulv(Me.PLANTCATCHMENTID, -999)
            Me.DataRow.Item("CATCHMENTNO") = nulv(Me.CATCHMENTNO, -999)
            Me.DataRow.Item("STARTDATE") = nulv(Me.STARTDATE, #1/1/1900#)
            Me.DataRow.Item("ENDDATE") = nulv(Me.ENDDATE, #1/1/1900#)
            Me.DataRow.Item("ATTRIBUTE") = nulv(Me.ATTRIBUTE, "")
            Me.DataRow.Item("AMOUNT") = nulv(Me.AMOUNT, -999)
            Me.DataRow.Item("METHOD") = nulv(Me.METHOD, -999)
            Me.DataRow.Item("FLOWMETERSTART") = nulv(Me.FLOWMETERSTART, -999)
            Me.DataRow.Item("FLOWMETEREND") = nulv(Me.FLOWMETEREND, -999)
            Me.DataRow.Item("REMARK") = nulv(Me.REMARK, "")
            Me.DataRow.Item("CONVERSIONFACTOR") = nulv(Me.CONVERSIONFACTOR, -999)
            Me.DataRow.Item("SURFACEWATERVOLUME") = nulv(Me.SURFACEWATERVOLUME, -999)
            Me.DataRow.Item("INSERTDATE") = nulv(Me.INSERTDATE, #1/1/1900#)
            Me.DataRow.Item("UPDATEDATE") = nulv(Me.UPDATEDATE, #1/1/1900#)
            Me.DataRow.Item("INSERTUSER") = nulv(Me.INSERTUSER, "")
            Me.DataRow.Item("UPDATEUSER") = nulv(Me.UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the transfer object directly from the current row values, so property changes not yet
    ''' written by UpdateRow are not included.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.wrrcatchment
        ' This lookup runs before the Try, so an unset DataRow raises its exception to the caller
        ' instead of returning Nothing.
        Dim QDT As DataTable = Me.DataRow.Table
        Dim TObj As New PCJupiterXLProd.wrrcatchment
        Try
            ' Absent columns are skipped, so a table holding only some of these columns still
            ' produces an object with the rest left at their defaults.
            If QDT.Columns.Contains("GUID_DRWPLANT") Then
                ' DBNull values are skipped as well, leaving that member unset rather than filled
                ' with a default as Load does.
                If Not IsDBNull(Me.DataRow("GUID_DRWPLANT")) Then
                    ' GUID columns are passed on as strings from ToString, not as Guid values.
                    TObj.guidDrwplant = Me.DataRow("GUID_DRWPLANT").ToString
                End If
            End If
            If QDT.Columns.Contains("PLANTID") Then
                If Not IsDBNull(Me.DataRow("PLANTID")) Then
                    TObj.plantid = CLng(Me.DataRow("PLANTID"))
                    ' Under the XmlSerializer Specified convention, setting this flag marks the
                    ' value as present. For example, a DBNull PLANTID leaves plantid at 0 with
                    ' plantidSpecified False.
                    TObj.plantidSpecified = True
                End If
            End If
            If QDT.Columns.Contains("GUID") Then
                If Not IsDBNull(Me.DataRow("GUID")) Then
                    TObj.guid = Me.DataRow("GUID").ToString
                End If
            End If
            If QDT.Columns.Contains("PLANTCATCHMENTID") Then
                If Not IsDBNull(Me.DataRow("PLANTCATCHMENTID")) Then
                    TObj.plantcatchmentid = CLng(Me.DataRow("PLANTCATCHMENTID"))
                    TObj.plantcatchmentidSpecified = True
                End If
            End If
            If QDT.Columns.Contains("CATCHMENTNO") Then
                If Not IsDBNull(Me.DataRow("CATCHMENTNO")) Then
                    TObj.catchmentno = CLng(Me.DataRow("CATCHMENTNO"))
                    TObj.catchmentnoSpecified = True
                End If
            End If
            If QDT.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(Me.DataRow("STARTDATE")) Then
                    ' The start and end dates are set without a Specified flag, unlike INSERTDATE
                    ' and UPDATEDATE below.
                    TObj.startdate = CDate(Me.DataRow("STARTDATE"))
                End If
            End If
            If QDT.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(Me.DataRow("ENDDATE")) Then
                    TObj.enddate = CDate(Me.DataRow("ENDDATE"))
                End If
            End If
            If QDT.Columns.Contains("ATTRIBUTE") Then
                If Not IsDBNull(Me.DataRow("ATTRIBUTE")) Then
                    ' ATTRIBUTE, INSERTUSER and UPDATEUSER are trimmed of surrounding spaces;
                    ' REMARK further down is copied unchanged.
                    TObj.attribute = Trim(Me.DataRow("ATTRIBUTE"))
                End If
            End If
            If QDT.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(Me.DataRow("AMOUNT")) Then
                    TObj.amount = CLng(Me.DataRow("AMOUNT"))
                    TObj.amountSpecified = True
                End If
            End If
            If QDT.Columns.Contains("METHOD") Then
                If Not IsDBNull(Me.DataRow("METHOD")) Then
                    TObj.method = CLng(Me.DataRow("METHOD"))
                    TObj.methodSpecified = True
                End If
            End If
            If QDT.Columns.Contains("FLOWMETERSTART") Then
                If Not IsDBNull(Me.DataRow("FLOWMETERSTART")) Then
                    ' Flow meter readings and the conversion factor go through CDbl; the
                    ' count-like columns go through CLng, which rounds any fractional value to a
                    ' whole number.
                    TObj.flowmeterstart = CDbl(Me.DataRow("FLOWMETERSTART"))
                    TObj.flowmeterstartSpecified = True
                End If
            End If
            If QDT.Columns.Contains("FLOWMETEREND") Then
                If Not IsDBNull(Me.DataRow("FLOWMETEREND")) Then
                    TObj.flowmeterend = CDbl(Me.DataRow("FLOWMETEREND"))
                    TObj.flowmeterendSpecified = True
                End If
            End If
            If QDT.Columns.Contains("REMARK") Then
                If Not IsDBNull(Me.DataRow("REMARK")) Then
                    TObj.remark = Me.DataRow("REMARK")
                End If
            End If
            If QDT.Columns.Contains("CONVERSIONFACTOR") Then
                If Not IsDBNull(Me.DataRow("CONVERSIONFACTOR")) Then
                    TObj.conversionfactor = CDbl(Me.DataRow("CONVERSIONFACTOR"))
                    TObj.conversionfactorSpecified = True
                End If
            End If
            If QDT.Columns.Contains("SURFACEWATERVOLUME") Then
                If Not IsDBNull(Me.DataRow("SURFACEWATERVOLUME")) Then
                    TObj.surfacewatervolume = CLng(Me.DataRow("SURFACEWATERVOLUME"))
                    TObj.surfacewatervolumeSpecified = True
                End If
            End If
            If QDT.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(Me.DataRow("INSERTDATE")) Then
                    TObj.insertdate = CDate(Me.DataRow("INSERTDATE"))
                    TObj.insertdateSpecified = True
                End If
            End If
            If QDT.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(Me.DataRow("UPDATEDATE")) Then
                    TObj.updatedate = CDate(Me.DataRow("UPDATEDATE"))
                    TObj.updatedateSpecified = True
                End If
            End If
            If QDT.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(Me.DataRow("INSERTUSER")) Then
                    TObj.insertuser = Trim(Me.DataRow("INSERTUSER"))
                End If
            End If
            If QDT.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(Me.DataRow("UPDATEUSER")) Then
                    TObj.updateuser = Trim(Me.DataRow("UPDATEUSER"))
                End If
            End If
            Return TObj
        Catch ex As Exception
            ' Any conversion failure discards the partly filled object and returns Nothing without
            ' a message. For example, text in AMOUNT that is not a number makes CLng throw.
            ' Callers must check the result for Nothing.
            Return Nothing
        End Try
    End Function
    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.wrrcatchment)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
