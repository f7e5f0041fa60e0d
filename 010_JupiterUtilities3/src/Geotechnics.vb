' Wraps one geotechnics DataRow in a typed object and converts it in both directions. The
' constructor stores the row and then calls Load, which copies each column into a property and
' puts -999, an empty string or a fixed date in place of nulls. UpdateRow writes the properties
' back into the same stored row with the same defaults. JupiterObj reads a row straight into a
' PCJupiterXLProd.geotechnics object. The constructor, Load and UpdateRow report errors in a
' message box instead of throwing them, while JupiterObj returns Nothing when it fails.
Imports DBUtilities.PCJupiterXLProd
Imports Utilities.DataTableExtensions


Partial Public Class Geotechnics
    Inherits JupiterObject

    ''' <summary>
    ''' The backing fields are Public, so code that assigns them directly skips the property
    ''' setters.
    ''' </summary>
    Public _BOREHOLEID As Long
    Public _GEOTECHID As Long
    Public _BOREHOLENO As String
    Public _GEOTECHTYPE As String
    Public _SERIES As Long
    Public _GUID As String
    Public _GUID_BOREHOLE As String
    Public _INSERTDATE As DateTime
    Public _UPDATEDATE As DateTime
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    Public Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value

        End Set
    End Property

    Public Property GEOTECHID As Long
        Get
            Return _GEOTECHID
        End Get
        Set(value As Long)
            _GEOTECHID = value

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

    Public Property GEOTECHTYPE As String
        Get
            Return _GEOTECHTYPE
        End Get
        Set(value As String)
            _GEOTECHTYPE = value

        End Set
    End Property

    Public Property SERIES As Long
        Get
            Return _SERIES
        End Get
        Set(value As Long)
            _SERIES = value

        End Set
    End Property

    Public Property GUID As String
        Get
            Return _GUID
        End Get
        Set(value As String)
            _GUID = value
        End Set
    End Property

    Public Property GUID_BOREHOLE As String
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(value As String)
            _GUID_BOREHOLE = value

        End Set
    End Property

    Public Property INSERTDATE As DateTime
        Get
            Return _INSERTDATE
        End Get
        Set(value As DateTime)
            _INSERTDATE = value

        End Set
    End Property

    Public Property UPDATEDATE As DateTime
        Get
            Return _UPDATEDATE
        End Get
        Set(value As DateTime)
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

    Public Sub New(DataRow As System.Data.DataRow)
        Try
            ' The row must be stored before Load runs, because UpdateRow later writes to
            ' Me.DataRow and not to the parameter. If anything fails, a message box appears and
            ' the object may be left partly filled.
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Private Sub Load(DataRow As System.Data.DataRow)
        Dim strMsg As String = ""

        Try
            ' Each column goes through nz with a default: -999 for numbers, an empty string for
            ' text and the same date literal for both dates. If a column is missing, DataRow.Item
            ' throws, the Catch shows the error, and every property after that one keeps its type
            ' default.
            Me.BOREHOLEID = Utilities.Strings.nz(DataRow.Item("BOREHOLEID"), -999)
            Me.GEOTECHID = Utilities.Strings.nz(DataRow.Item("GEOTECHID"), -999)
            Me.BOREHOLENO = Utilities.Strings.nz(DataRow.Item("BOREHOLENO"), "")
            Me.GEOTECHTYPE = Utilities.Strings.nz(DataRow.Item("GEOTECHTYPE"), "")
            Me.SERIES = Utilities.Strings.nz(DataRow.Item("SERIES"), -999)
            Me.GUID = Utilities.Strings.nz(DataRow.Item("GUID"), "")
            Me.GUID_BOREHOLE = Utilities.Strings.nz(DataRow.Item("GUID_BOREHOLE"), "")
            Me.INSERTDATE = Utilities.Strings.nz(DataRow.Item("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = Utilities.Strings.nz(DataRow.Item("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = Utilities.Strings.nz(DataRow.Item("INSERTUSER"), "")
            Me.UPDATEUSER = Utilities.Strings.nz(DataRow.Item("UPDATEUSER"), "")

            Exit Sub

        Catch ex As Exception
            MsgBox(ex.ToString)

            Exit Sub

        End Try

    End Sub

    Public Sub UpdateRow()
        Dim strMsg As String = ""

        Try
            ' This mirrors Load column by column and passes the same default for each one, so the
            ' two methods must be changed together. It writes to the row stored by the
            ' constructor.
            DataRow.Item("BOREHOLEID") = Utilities.Strings.nulv(Me.BOREHOLEID, -999)
            DataRow.Item("GEOTECHID") = Utilities.Strings.nulv(Me.GEOTECHID, -999)
            DataRow.Item("BOREHOLENO") = Utilities.Strings.nulv(Me.BOREHOLENO, "")
            DataRow.Item("GEOTECHTYPE") = Utilities.Strings.nulv(Me.GEOTECHTYPE, "")
            DataRow.Item("SERIES") = Utilities.Strings.nulv(Me.SERIES, -999)
            DataRow.Item("GUID") = Utilities.Strings.nulv(Me.GUID, "")
            DataRow.Item("GUID_BOREHOLE") = Utilities.Strings.nulv(Me.GUID_BOREHOLE, "")
            DataRow.Item("INSERTDATE") = Utilities.Strings.nulv(Me.INSERTDATE, #1/1/1900#)
            DataRow.Item("UPDATEDATE") = Utilities.Strings.nulv(Me.UPDATEDATE, #1/1/1900#)
            DataRow.Item("INSERTUSER") = Utilities.Strings.nulv(Me.INSERTUSER, "")
            DataRow.Item("UPDATEUSER") = Utilities.Strings.nulv(Me.UPDATEUSER, "")

            Exit Sub

        Catch ex As Exception
            MsgBox(ex.ToString)

            Exit Sub

        End Try

    End Sub


    Public Function JupiterObj(DataRow As System.Data.DataRow) As PCJupiterXLProd.geotechnics
        ' The table is used only to check which columns exist, so a row from a table with fewer
        ' columns still converts and simply leaves those members unset.
        Dim dt As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.geotechnics
        Dim DRV As DataRowVersion

        Try
            ' Reading the Current version of a deleted row throws, so deleted rows are read from
            ' their Original values. This lets a deletion still be described by its key and
            ' borehole values.
            If DataRow.RowState = DataRowState.Deleted Then
                DRV = DataRowVersion.Original
            Else
                DRV = DataRowVersion.Current
            End If

            If dt.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow.Item("BOREHOLEID", DRV)) Then
                    ' The value is read as Long and then narrowed to Integer. A value such as
                    ' 3000000000 does not fit in an Integer, so it throws; the Catch below then
                    ' turns the whole result into Nothing.
                    JObj.boreholeid = CInt(CLng(DataRow.Item("BOREHOLEID", DRV)))
                    ' The Specified flag is set only when the column had a value. It separates a
                    ' real value from the numeric default of 0 that the member holds otherwise.
                    JObj.boreholeidSpecified = True
                End If
            End If
            If dt.Columns.Contains("GEOTECHID") Then
                If Not IsDBNull(DataRow.Item("GEOTECHID", DRV)) Then
                    JObj.geotechid = CInt(CLng(DataRow.Item("GEOTECHID", DRV)))
                    JObj.geotechidSpecified = True
                End If
            End If
            If dt.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow.Item("BOREHOLENO", DRV)) Then
                    ' Text columns have no Specified flag; a null leaves the member as Nothing.
                    ' Trim strips surrounding spaces, so "  B1 " becomes "B1".
                    JObj.boreholeno = Trim(DataRow.Item("BOREHOLENO", DRV))
                End If
            End If
            If dt.Columns.Contains("GEOTECHTYPE") Then
                If Not IsDBNull(DataRow.Item("GEOTECHTYPE", DRV)) Then
                    JObj.geotechtype = Trim(DataRow.Item("GEOTECHTYPE", DRV))
                End If
            End If
            If dt.Columns.Contains("SERIES") Then
                If Not IsDBNull(DataRow.Item("SERIES", DRV)) Then
                    JObj.series = CInt(CLng(DataRow.Item("SERIES", DRV)))
                    JObj.seriesSpecified = True
                End If
            End If
            If dt.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow.Item("GUID", DRV)) Then
                    JObj.guid = Trim(DataRow.Item("GUID", DRV))
                End If
            End If
            If dt.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow.Item("GUID_BOREHOLE", DRV)) Then
                    JObj.guidBorehole = Trim(DataRow.Item("GUID_BOREHOLE", DRV))
                End If
            End If
            If dt.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow.Item("INSERTDATE", DRV)) Then
                    ' Dates are converted with CDate. Like the numeric members, they get a
                    ' Specified flag so an unset date stays apart from the DateTime default.
                    JObj.insertdate = CDate(DataRow.Item("INSERTDATE", DRV))
                    JObj.insertdateSpecified = True
                End If
            End If
            If dt.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow.Item("UPDATEDATE", DRV)) Then
                    JObj.updatedate = CDate(DataRow.Item("UPDATEDATE", DRV))
                    JObj.updatedateSpecified = True
                End If
            End If
            If dt.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow.Item("INSERTUSER", DRV)) Then
                    JObj.insertuser = Trim(DataRow.Item("INSERTUSER", DRV))
                End If
            End If
            If dt.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow.Item("UPDATEUSER", DRV)) Then
                    JObj.updateuser = Trim(DataRow.Item("UPDATEUSER", DRV))
                End If
            End If

            ' The result is assigned only after every column present has converted.
            JupiterObj = JObj

        Catch ex As Exception
            ' Any conversion failure gives Nothing, with no message box, unlike the other methods.
            ' Callers must check for Nothing before using the result.
            JupiterObj = Nothing

        End Try

    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.geotechnics)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub


End Class
