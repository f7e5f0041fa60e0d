' Grout mirrors one grout DataRow belonging to a Borehole, keeping each column in a typed
' property. Load copies the row into the properties, passing each column with a fallback value to
' Utilities.Strings.nz or ngz, and UpdateRow writes the properties back through
' Utilities.Strings.nulv with the same fallbacks. JupiterObj builds a PCJupiterXLProd.grout from
' the row itself, not from the properties, so property edits reach it only after UpdateRow has
' run. The second constructor creates a fresh row in the borehole's dataset and appends it. The
' shared predicate factories locate grouts in lists by GUID or by top depth.
Imports DBUtilities.PCJupiterXLProd

Partial Public Class Grout

    Inherits JupiterUtilities3.JupiterObject

    ''' <summary>
    ''' Each property below only passes through to its public backing field, so a write through
    ''' either one leaves the DataRow unchanged until UpdateRow copies it across.
    ''' </summary>
    Public _GUID_BOREHOLE As Guid
    Public Property GUID_BOREHOLE() As Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(ByVal value As Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property

    Public _BOREHOLEID As Long
    Public Property BOREHOLEID() As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(ByVal value As Long)
            _BOREHOLEID = value
        End Set
    End Property

    Public _BOREHOLENO As String
    Public Property BOREHOLENO() As String
        Get
            Return _BOREHOLENO
        End Get
        Set(ByVal value As String)
            _BOREHOLENO = value
        End Set
    End Property

    Public _GUID As Guid
    Public Property GUID() As Guid
        Get
            Return Me._GUID
        End Get
        Set(ByVal Value As Guid)
            Me._GUID = Value
        End Set
    End Property

    Public _GROUTID As Long
    Public Property GROUTID() As Long
        Get
            Return _GROUTID
        End Get
        Set(ByVal value As Long)
            _GROUTID = value
        End Set
    End Property

    Public _GROUTNO As Long
    Public Property GROUTNO() As Long
        Get
            Return _GROUTNO
        End Get
        Set(ByVal value As Long)
            _GROUTNO = value
        End Set
    End Property

    Public _TOP As Double
    Public Property TOP() As Double
        Get
            Return _TOP
        End Get
        Set(ByVal value As Double)
            _TOP = value
        End Set
    End Property

    Public _BOTTOM As Double
    Public Property BOTTOM() As Double
        Get
            Return _BOTTOM
        End Get
        Set(ByVal value As Double)
            _BOTTOM = value
        End Set
    End Property

    Public _MATERIAL As String
    Public Property MATERIAL() As String
        Get
            Return _MATERIAL
        End Get
        Set(ByVal value As String)
            _MATERIAL = value
        End Set
    End Property

    Public _INSERTDATE As Date
    Public Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal value As Date)
            _INSERTDATE = value
        End Set
    End Property

    Public _UPDATEDATE As Date
    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal value As Date)
            _UPDATEDATE = value
        End Set
    End Property

    Public _INSERTUSER As String
    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public _UPDATEUSER As String
    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' Owning borehole; the new-row constructor reads its JupiterDataSet for the grout table and
    ''' its GUID for GUID_BOREHOLE.
    ''' </summary>
    Public Borehole As Borehole

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row. Any exception is shown in a message box and swallowed, so the object
    ''' can be returned with only some fields set.
    ''' </summary>
    Public Sub New(ByVal Borehole As Borehole, ByVal DataRow As DataRow)
        Try
            Me.Borehole = Borehole
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new grout for the borehole, giving it JupiterGuid as its own GUID, and appends the
    ''' new row to the borehole's grout table.
    ''' </summary>
    Public Sub New(ByVal Borehole As Borehole, ByVal JupiterGuid As Guid)
        Try
            Me.Borehole = Borehole
            ' The grout table is prepared through LoadEmpty before NewRow is taken from it.
            Me.Borehole.JupiterDataSet.LoadEmpty("Grout")
            Me.DataRow = Me.Borehole.JupiterDataSet.GroutDataTab.NewRow
            ' A fresh row's columns hold no values yet, so Load gives the properties the fallback
            ' values passed to nz and ngz.
            Load(DataRow)
            ' Both GUIDs are set after Load; otherwise Load would overwrite them with the values
            ' read from the empty row.
            GUID_BOREHOLE = Me.Borehole.GUID
            Me.GUID = JupiterGuid
            ' Pushes every property, including both GUIDs, into the row before it joins the table.
            UpdateRow()
            ' The row is added last, so it enters the table already filled.
            Me.Borehole.JupiterDataSet.GroutDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Dim Letter As String = ""
        Try
            Me.GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            ' -999 is the numeric fallback for every ID, number and depth column, in both Load and
            ' UpdateRow.
            Me.BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            Me.BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            Me.GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            Me.GROUTID = Utilities.Strings.nz(DataRow("GROUTID"), -999)
            Me.GROUTNO = Utilities.Strings.nz(DataRow("GROUTNO"), -999)
            Me.TOP = Utilities.Strings.nz(DataRow("TOP"), -999)
            Me.BOTTOM = Utilities.Strings.nz(DataRow("BOTTOM"), -999)
            Me.MATERIAL = Utilities.Strings.nz(DataRow("MATERIAL"), "")
            ' 1 January 1900 is the fallback for both date columns, matching the value UpdateRow
            ' passes to nulv.
            Me.INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), New Date(1900, 1, 1))
            Me.UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), New Date(1900, 1, 1))
            Me.INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property into its column, passing nulv the same fallback values Load passes to
    ''' nz and ngz. Call it before JupiterObj so that property changes show in the exported object.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Letter As String = ""
        Try
            Me.DataRow("GUID_BOREHOLE") = Utilities.Strings.nulv(Me.GUID_BOREHOLE, Guid.Empty)
            Me.DataRow("BOREHOLEID") = Utilities.Strings.nulv(Me.BOREHOLEID, -999)
            Me.DataRow("BOREHOLENO") = Utilities.Strings.nulv(Me.BOREHOLENO, "")
            Me.DataRow("GUID") = Utilities.Strings.nulv(Me.GUID, Guid.Empty)
            Me.DataRow("GROUTID") = Utilities.Strings.nulv(Me.GROUTID, -999)
            Me.DataRow("GROUTNO") = Utilities.Strings.nulv(Me.GROUTNO, -999)
            Me.DataRow("TOP") = Utilities.Strings.nulv(Me.TOP, -999)
            Me.DataRow("BOTTOM") = Utilities.Strings.nulv(Me.BOTTOM, -999)
            Me.DataRow("MATERIAL") = Utilities.Strings.nulv(Me.MATERIAL, "")
            Me.DataRow("INSERTDATE") = Utilities.Strings.nulv(Me.INSERTDATE, New Date(1900, 1, 1))
            Me.DataRow("UPDATEDATE") = Utilities.Strings.nulv(Me.UPDATEDATE, New Date(1900, 1, 1))
            Me.DataRow("INSERTUSER") = Utilities.Strings.nulv(Me.INSERTUSER, "")
            Me.DataRow("UPDATEUSER") = Utilities.Strings.nulv(Me.UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the export object from the DataRow, not from the properties. A member is copied only
    ''' when the table has that column and its value is not DBNull; otherwise the member keeps its
    ''' default.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grout
        Dim parentDataTable As DataTable = Me.DataRow.Table
        Dim JObj As New PCJupiterXLProd.grout
        Try
            If parentDataTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(Me.DataRow("GUID_BOREHOLE")) Then
                    ' GUIDs are exported as their string form.
                    JObj.guidBorehole = Me.DataRow("GUID_BOREHOLE").ToString
                End If
            End If
            If parentDataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(Me.DataRow("BOREHOLEID")) Then
                    JObj.boreholeid = CLng(Me.DataRow("BOREHOLEID"))
                    ' The Specified flag is set only when a value is copied. For boreholeid,
                    ' groutid, bottom, insertdate and updatedate this lets an absent value be told
                    ' apart from a default value; groutno and top set no flag.
                    JObj.boreholeidSpecified = True
                End If
            End If
            If parentDataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(Me.DataRow("BOREHOLENO")) Then
                    ' String columns are trimmed of surrounding spaces before export.
                    JObj.boreholeno = Trim(Me.DataRow("BOREHOLENO"))
                End If
            End If
            If parentDataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(Me.DataRow("GUID")) Then
                    JObj.guid = Me.DataRow("GUID").ToString
                End If
            End If
            If parentDataTable.Columns.Contains("GROUTID") Then
                If Not IsDBNull(Me.DataRow("GROUTID")) Then
                    JObj.groutid = CLng(Me.DataRow("GROUTID"))
                    JObj.groutidSpecified = True
                End If
            End If
            If parentDataTable.Columns.Contains("GROUTNO") Then
                If Not IsDBNull(Me.DataRow("GROUTNO")) Then
                    JObj.groutno = CLng(Me.DataRow("GROUTNO"))
                End If
            End If
            If parentDataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(Me.DataRow("TOP")) Then
                    JObj.top = CDbl(Me.DataRow("TOP"))
                End If
            End If
            If parentDataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(Me.DataRow("BOTTOM")) Then
                    JObj.bottom = CDbl(Me.DataRow("BOTTOM"))
                    JObj.bottomSpecified = True
                End If
            End If
            If parentDataTable.Columns.Contains("MATERIAL") Then
                If Not IsDBNull(Me.DataRow("MATERIAL")) Then
                    JObj.material = Trim(Me.DataRow("MATERIAL"))
                End If
            End If
            If parentDataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(Me.DataRow("INSERTDATE")) Then
                    JObj.insertdate = Me.DataRow("INSERTDATE")
                    JObj.insertdateSpecified = True
                End If
            End If
            If parentDataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(Me.DataRow("UPDATEDATE")) Then
                    JObj.updatedate = Me.DataRow("UPDATEDATE")
                    JObj.updatedateSpecified = True
                End If
            End If
            If parentDataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(Me.DataRow("INSERTUSER")) Then
                    JObj.insertuser = Trim(Me.DataRow("INSERTUSER"))
                End If
            End If
            If parentDataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(Me.DataRow("UPDATEUSER")) Then
                    JObj.updateuser = Trim(Me.DataRow("UPDATEUSER"))
                End If
            End If
            Return JObj
        Catch ex As Exception
            ' Any conversion failure, for example CLng on a value that cannot be converted to a
            ' number, yields Nothing instead of a partly filled object, so callers must check for
            ' it.
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.grout)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of Grout).Find and similar methods, matching only an exactly
    ''' equal GUID.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of Grout)
        Return Function(Grout2 As Grout) _
            Grout2.GUID = Guid
    End Function

    ''' <summary>
    ''' Matches a grout whose TOP is within 0.015 of the given depth, which absorbs small rounding
    ''' differences. For Top = 2.5, a TOP of 2.51 matches (difference 0.01), but 2.52 (difference
    ''' 0.02) does not.
    ''' </summary>
    Public Shared Function FindByTop(ByVal Top As Double) As Predicate(Of Grout)
        Return Function(Grout2 As Grout) _
            Math.Abs(Grout2.TOP - Top) < 0.015
    End Function

End Class
