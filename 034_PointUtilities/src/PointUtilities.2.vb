' Two record classes, PenetrationTest and PlasticityTestValue, each wrap one DataRow from a table
' in the owning Point's PointDataSet and expose its columns as typed properties. Load copies the
' row's columns into the properties, passing each through nz with a per-column fallback; UpdateRow
' writes every property back through nulv, and UpdateRowKeys writes only the key columns. The
' constructor that takes a row wraps an existing record, while the other creates a new row, gives
' it a fresh Guid key and its parent's id, and adds it to the table. Each method catches its own
' exceptions, shows them in a message box and does not rethrow them.
Imports DBUtilities
Imports Utilities
Imports Utilities.Strings
Imports Utilities.DataTableUtilities
Imports Utilities.DateUtilities
Imports Constants = Utilities.Constants
Imports Utilities.FileUtilities
Imports Utilities.NetUtilities
Imports Utilities.DataGridUtilities
Imports Utilities.Math
Imports Utilities.PointsAndLines

Partial Public Class PenetrationTest
    Inherits PointObject

    Public _PointId As Guid
    ''' <summary>
    ''' The setter changes only the backing field; the DataRow keeps its old value until UpdateRow,
    ''' UpdateRowKeys or SetDataSource writes it.
    ''' </summary>
    Public Property PointId() As Guid
        Get
            Return _PointId
        End Get
        Set(ByVal value As Guid)
            _PointId = value
        End Set
    End Property

    Public _TestId As Guid
    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = value
        End Set
    End Property

    Public _TestType As String
    Public Property TestType() As String
        Get
            Return _TestType
        End Get
        Set(ByVal value As String)
            _TestType = value
        End Set
    End Property

    Public _Depth As Single
    Public Property Depth() As Single
        Get
            Return _Depth
        End Get
        Set(ByVal value As Single)
            _Depth = value
        End Set
    End Property

    Public _Length As Single
    Public Property Length() As Single
        Get
            Return _Length
        End Get
        Set(ByVal value As Single)
            _Length = value
        End Set
    End Property

    Public _ValueCode As String
    Public Property ValueCode() As String
        Get
            Return _ValueCode
        End Get
        Set(ByVal value As String)
            _ValueCode = value
        End Set
    End Property

    Public _Value As Single
    Public Property Value() As Single
        Get
            Return _Value
        End Get
        Set(ByVal value As Single)
            _Value = value
        End Set
    End Property

    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public _LayerId As Guid
    Public Property LayerId() As Guid
        Get
            Return _LayerId
        End Get
        Set(ByVal value As Guid)
            _LayerId = value
        End Set
    End Property

    Public _LayerId2 As Guid
    Public Property LayerId2() As Guid
        Get
            Return _LayerId2
        End Get
        Set(ByVal value As Guid)
            _LayerId2 = value
        End Set
    End Property

    Public _DataSourceId As Guid
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property

    Public Project As Project
    ''' <summary>
    ''' Parent point; its Project and PointDataSet are used by the constructors.
    ''' </summary>
    Public Point As Point
    ''' <summary>
    ''' Wraps an existing row, so no key is generated and the table is left unchanged; the
    ''' properties come from the row through Load.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As System.Data.DataRow)
        Try

            Me.Point = Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new record. Load on the empty row from NewRow first sets every property to its
    ''' fallback. PointId and a new TestId are then assigned, and UpdateRow writes all columns
    ''' before Rows.Add, so the row enters the table already carrying its keys. If any step throws,
    ''' the object is left partly set up and the row may never be added.
    ''' </summary>
    Public Sub New(ByVal Point As Point)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            Me.DataRow = Me.Point.PointDataSet.PenetrationTestsDataTab.NewRow
            Load(Me.DataRow)
            Me.PointId = Me.Point.PointId
            Me.TestId = Guid.NewGuid()
            UpdateRow()
            Me.Point.PointDataSet.PenetrationTestsDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies column values from another test's row into this row, then reloads the properties from
    ''' the merged row. OverwriteIfNull is passed straight to CopyDataRow. The keys are saved first
    ''' so that, with KeepKey, this record keeps its own PointId and TestId even if the copied row
    ''' carried the source's keys.
    ''' </summary>
    Public Sub Copy(ByVal PenetrationTest As PenetrationTest, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim SavePointId As Guid = Me.PointId
            Dim SaveTestId As Guid = Me.TestId
            dbMisc.CopyDataRow(PenetrationTest.DataRow, Me.DataRow, OverwriteIfNull)
            Load(Me.DataRow)
            If KeepKey = True Then
                Me.PointId = SavePointId
                Me.TestId = SaveTestId
                ' Only the key columns are rewritten, because the other columns already hold the
                ' copied values.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the plain DataSourceId setter, this updates the property and the row column together,
    ''' so no UpdateRow call is needed afterwards.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            Me.DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every column in the order listed. If one access throws, for example on a missing
    ''' column, the properties after it keep their earlier values and the exception is only shown.
    ''' </summary>
    Public Sub Load(ByVal DataRow As System.Data.DataRow)
        Try
            PointId = nz(DataRow("PointId"), System.Guid.Empty)
            TestId = nz(DataRow("TestId"), System.Guid.Empty)
            TestType = nz(DataRow("TestType"), "")
            ' Numeric columns fall back to -999, Guids to Guid.Empty and text to an empty string.
            Depth = nz(DataRow("Depth"), -999)
            Length = nz(DataRow("Length"), -999)
            ValueCode = nz(DataRow("ValueCode"), "")
            Value = nz(DataRow("Value"), -999)
            Description = nz(DataRow("Description"), "")
            LayerId = nz(DataRow("LayerId"), System.Guid.Empty)
            LayerId2 = nz(DataRow("LayerId2"), System.Guid.Empty)
            DataSourceId = nz(DataRow("DataSourceId"), System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only PointId and TestId, which Copy uses to restore the keys without touching the
    ''' copied data.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            Me.DataRow("PointId") = nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow("TestId") = nulv(Me.TestId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all eleven properties to their columns. Callers must run it after changing properties
    ''' if the row is to reflect them.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            Me.DataRow("PointId") = nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow("TestId") = nulv(Me.TestId, System.Guid.Empty)
            Me.DataRow("TestType") = nulv(Me.TestType, "")
            Me.DataRow("Depth") = nulv(Me.Depth, -999)
            Me.DataRow("Length") = nulv(Me.Length, -999)
            Me.DataRow("ValueCode") = nulv(Me.ValueCode, "")
            Me.DataRow("Value") = nulv(Me.Value, -999)
            Me.DataRow("Description") = nulv(Me.Description, "")
            Me.DataRow("LayerId") = nulv(Me.LayerId, System.Guid.Empty)
            Me.DataRow("LayerId2") = nulv(Me.LayerId2, System.Guid.Empty)
            Me.DataRow("DataSourceId") = nulv(Me.DataSourceId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a predicate for searches such as List.Find that treats depths within 0.0001 as equal,
    ''' to absorb Single rounding. With Depth 2.0, an item at 2.00005 matches (difference 0.00005),
    ''' while one at 2.001 does not.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal Depth As Single) As Predicate(Of PenetrationTest)
        Return Function(Item As PenetrationTest) System.Math.Abs(Item.Depth - Depth) < 0.0001
    End Function
End Class
Partial Public Class PlasticityTestValue
    Inherits PointObject

    ''' <summary>
    ''' Key of the owning classification test; the new-value constructor copies it from
    ''' ClassificationTest.TestId, which links value rows to their test.
    ''' </summary>
    Public _TestId As Guid
    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = value
        End Set
    End Property

    ''' <summary>
    ''' This value's own key; it is generated with Guid.NewGuid when a new row is created.
    ''' </summary>
    Public _ValueId As Guid
    Public Property ValueId() As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal value As Guid)
            _ValueId = value
        End Set
    End Property

    Public _ValueNo As Integer
    Public Property ValueNo() As Integer
        Get
            Return _ValueNo
        End Get
        Set(ByVal value As Integer)
            _ValueNo = value
        End Set
    End Property

    Public _Type As String
    Public Property [Type]() As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property

    Public _MC As Single
    Public Property MC() As Single
        Get
            Return _MC
        End Get
        Set(ByVal value As Single)
            _MC = value
        End Set
    End Property

    Public _WMSAM As Single
    Public Property WMSAM() As Single
        Get
            Return _WMSAM
        End Get
        Set(ByVal value As Single)
            _WMSAM = value
        End Set
    End Property

    Public _WDSAM As Single
    Public Property WDSAM() As Single
        Get
            Return _WDSAM
        End Get
        Set(ByVal value As Single)
            _WDSAM = value
        End Set
    End Property

    Public _WTARE As Single
    Public Property WTARE() As Single
        Get
            Return _WTARE
        End Get
        Set(ByVal value As Single)
            _WTARE = value
        End Set
    End Property

    Public _BLOWS As Integer
    Public Property BLOWS() As Integer
        Get
            Return _BLOWS
        End Get
        Set(ByVal value As Integer)
            _BLOWS = value
        End Set
    End Property

    ''' <summary>
    ''' Parent test, from which Point, Project and TestId are taken.
    ''' </summary>
    Public ClassificationTest As ClassificationTest

    Public Project As Project
    Public Point As Point
    ''' <summary>
    ''' Wraps an existing PlasticityTestValues row. Point and Project are reached through the
    ''' classification test, so that test must already have its Point set.
    ''' </summary>
    Public Sub New(ByVal ClassificationTest As ClassificationTest, ByVal DataRow As System.Data.DataRow)
        Try

            Me.ClassificationTest = ClassificationTest
            Me.Point = Me.ClassificationTest.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new value row in PlasticityTestValuesDataTab. It reads the defaults from the blank
    ''' row, assigns the parent TestId and a new ValueId, and writes everything back before adding
    ''' the row to the table.
    ''' </summary>
    Public Sub New(ByVal ClassificationTest As ClassificationTest)
        Try
            Me.ClassificationTest = ClassificationTest
            Me.Point = Me.ClassificationTest.Point
            Me.Project = Me.Point.Project
            Me.DataRow = Me.Point.PointDataSet.PlasticityTestValuesDataTab.NewRow
            Load(Me.DataRow)
            Me.TestId = Me.ClassificationTest.TestId
            Me.ValueId = Guid.NewGuid()
            UpdateRow()
            Me.Point.PointDataSet.PlasticityTestValuesDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each column is read through nz with a fallback. WTARE falls back to 0 here, while the other
    ''' numeric columns use -999.
    ''' </summary>
    Public Sub Load(ByVal DataRow As System.Data.DataRow)
        Try
            TestId = nz(DataRow("TestId"), System.Guid.Empty)
            ValueId = nz(DataRow("ValueId"), System.Guid.Empty)
            ValueNo = nz(DataRow("ValueNo"), -999)
            [Type] = nz(DataRow("Type"), "")
            MC = nz(DataRow("MC"), -999)
            WMSAM = nz(DataRow("WMSAM"), -999)
            WDSAM = nz(DataRow("WDSAM"), -999)
            ' The fallback of 0 applies only when loading. UpdateRow passes -999 to nulv for this
            ' column.
            WTARE = nz(DataRow("WTARE"), 0)
            BLOWS = nz(DataRow("BLOWS"), -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as PenetrationTest.Copy. The keys here are TestId and ValueId, and they are
    ''' saved before the row copy so KeepKey can put them back.
    ''' </summary>
    Public Sub Copy(ByVal PlasticityTestValue As PlasticityTestValue, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim SaveTestId As Guid = Me.TestId
            Dim SaveValueId As Guid = Me.ValueId
            dbMisc.CopyDataRow(PlasticityTestValue.DataRow, Me.DataRow, OverwriteIfNull)
            Load(Me.DataRow)
            If KeepKey = True Then
                Me.TestId = SaveTestId
                Me.ValueId = SaveValueId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Calls DataRow.Delete on the row. ADO.NET removes a row that was only added and marks an
    ''' existing one as Deleted until changes are accepted. This object still refers to the row
    ''' afterwards, so reading columns through it can then fail.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only TestId and ValueId back to the row.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            Me.DataRow("TestId") = nulv(Me.TestId, System.Guid.Empty)
            Me.DataRow("ValueId") = nulv(Me.ValueId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all nine properties to their columns.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            Me.DataRow("TestId") = nulv(Me.TestId, System.Guid.Empty)
            Me.DataRow("ValueId") = nulv(Me.ValueId, System.Guid.Empty)
            Me.DataRow("ValueNo") = nulv(Me.ValueNo, -999)
            Me.DataRow("Type") = nulv(Me.Type, "")
            Me.DataRow("MC") = nulv(Me.MC, -999)
            Me.DataRow("WMSAM") = nulv(Me.WMSAM, -999)
            Me.DataRow("WDSAM") = nulv(Me.WDSAM, -999)
            Me.DataRow("WTARE") = nulv(Me.WTARE, -999)
            Me.DataRow("BLOWS") = nulv(Me.BLOWS, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Exact integer match on ValueNo, for searches such as List.Find. A value of 3 matches only
    ''' items whose ValueNo is 3.
    ''' </summary>
    Public Shared Function FindByValueNo(ByVal ValueNo As Integer) As Predicate(Of PlasticityTestValue)
        Return Function(Item As PlasticityTestValue) ValueNo = Item.ValueNo
    End Function
End Class
