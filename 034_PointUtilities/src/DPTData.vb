' Wraps one row of the point data set's DPT data table as typed properties describing a single
' reading at one depth of a CPT push. Load copies the row's columns into the properties, and
' UpdateRow and UpdateRowKeys copy them back, so a property change reaches the DataRow only after
' one of those calls. One constructor wraps an existing row and the other creates, fills and adds
' a new row. The constructors and instance methods catch every exception and show it in a message
' box rather than throwing, so a caller can be left with a half-filled object.
Imports System.Drawing
Imports MetaData
Imports Geometry
Imports Utilities
Imports DBUtilities

Public Class DPTData
    Inherits PointObject
    ''' <summary>
    ''' The backing fields are public too, so a write to either a field or its property stays out of
    ''' the DataRow until UpdateRow runs.
    ''' </summary>
    Public _TestId As Guid
    Public _ValueId As Guid
    Public _Depth As Single
    Public _Timestamp As Date
    Public _qc As Single
    Public _fs As Single
    Public _u1 As Single
    Public _u2 As Single
    Public _u3 As Single
    Public _Remark As String
    Public _LayerId As Guid
    Public _LayerId2 As Guid
    ''' <summary>
    ''' These references are set only by the constructors, which reach them through the chain
    ''' CPTPush to Point to Project.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public CPTPush As CPTPush
    Public CPTCone As CPTCone

    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property
    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property
    Public Property Depth As Single
        Get
            Return _Depth
        End Get
        Set(value As Single)
            _Depth = value
        End Set
    End Property
    Public Property Timestamp As Date
        Get
            Return _Timestamp
        End Get
        Set(value As Date)
            _Timestamp = value
        End Set
    End Property
    Public Property qc As Single
        Get
            Return _qc
        End Get
        Set(value As Single)
            _qc = value
        End Set
    End Property
    Public Property fs As Single
        Get
            Return _fs
        End Get
        Set(value As Single)
            _fs = value
        End Set
    End Property
    Public Property u1 As Single
        Get
            Return _u1
        End Get
        Set(value As Single)
            _u1 = value
        End Set
    End Property
    Public Property u2 As Single
        Get
            Return _u2
        End Get
        Set(value As Single)
            _u2 = value
        End Set
    End Property
    Public Property u3 As Single
        Get
            Return _u3
        End Get
        Set(value As Single)
            _u3 = value
        End Set
    End Property
    Public Property Remark As String
        Get
            Return _Remark
        End Get
        Set(value As String)
            _Remark = value
        End Set
    End Property
    Public Property LayerId As Guid
        Get
            Return _LayerId
        End Get
        Set(value As Guid)
            _LayerId = value
        End Set
    End Property
    Public Property LayerId2 As Guid
        Get
            Return _LayerId2
        End Get
        Set(value As Guid)
            _LayerId2 = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a row that already exists in the table. DataRow is held by the PointObject base, and
    ''' Load fills the properties from it at once.
    ''' </summary>
    Public Sub New(ByVal CPTPush As CPTPush, DataRow As DataRow)
        Try

            Me.CPTPush = CPTPush
            Me.CPTCone = Me.CPTPush.CPTCone
            Me.Point = Me.CPTPush.Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow
            Call Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new row for the given push. The row is filled before it is added, so it enters the
    ''' table with its keys already set.
    ''' </summary>
    Public Sub New(CPTPush As CPTPush)
        Try

            Me.CPTPush = CPTPush
            Me.CPTCone = Me.CPTPush.CPTCone
            Me.Point = Me.CPTPush.Point
            Me.Project = Me.Point.Project

            ' The new row is loaded first so that every property starts from the row's column
            ' values or from Load's fallbacks before UpdateRow writes them back.
            DataRow = Me.Point.PointDataSet.DPTDataTab.NewRow
            Call Load(DataRow)
            ' TestId ties the reading to its push, and ValueId gets a fresh Guid so that each new
            ' reading has its own key.
            TestId = CPTPush.TestId
            ValueId = System.Guid.NewGuid
            Call UpdateRow()
            Me.Point.PointDataSet.DPTDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source's row into this object's row, then reloads the properties. Without
    ''' KeepKey, this object also takes the source's TestId and ValueId.
    ''' </summary>
    Public Sub Copy(DPTData As DPTData, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim SaveTestId As Guid = TestId
            Dim SaveValueId As Guid = ValueId

            dbMisc.CopyDataRow(DPTData.DataRow, DataRow, OverwriteIfNull)
            Call Load(DataRow)

            ' The saved keys are restored to both the properties and the row, so only the data
            ' columns change hands.
            If KeepKey Then
                TestId = SaveTestId
                ValueId = SaveValueId
                Call UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the row only. The properties keep their values after deletion.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try

            TestId = DataRow.Item("TestId")
            ValueId = DataRow.Item("ValueId")
            ' Fallbacks used when a column is empty: Depth 0, Timestamp 1/1/1900, the five
            ' readings -999, Remark "", and the layer ids Guid.Empty. The two keys are read
            ' without a fallback.
            Depth = nz(DataRow.Item("Depth"), 0)
            Timestamp = nz(DataRow.Item("Timestamp"), #1/1/1900#)
            qc = nz(DataRow.Item("qc"), -999)
            fs = nz(DataRow.Item("fs"), -999)
            u1 = nz(DataRow.Item("u1"), -999)
            u2 = nz(DataRow.Item("u2"), -999)
            u3 = nz(DataRow.Item("u3"), -999)
            Remark = nz(DataRow.Item("Remark"), "")
            LayerId = nz(DataRow.Item("LayerId"), System.Guid.Empty)
            LayerId2 = nz(DataRow.Item("LayerId2"), System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("TestId") = TestId
            DataRow.Item("ValueId") = ValueId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every column. Depth is written directly, and the others go through nulv with the same
    ''' fallback Load uses, so a fallback value read in is written back as it came.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("TestId") = TestId
            DataRow.Item("ValueId") = ValueId
            DataRow.Item("Depth") = Depth
            DataRow.Item("Timestamp") = nulv(Timestamp, #1/1/1900#)
            DataRow.Item("qc") = nulv(qc, -999)
            DataRow.Item("fs") = nulv(fs, -999)
            DataRow.Item("u1") = nulv(u1, -999)
            DataRow.Item("u2") = nulv(u2, -999)
            DataRow.Item("u3") = nulv(u3, -999)
            DataRow.Item("Remark") = nulv(Remark, "")
            DataRow.Item("LayerId") = nulv(LayerId, System.Guid.Empty)
            DataRow.Item("LayerId2") = nulv(LayerId2, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a predicate for use with List.Find or FindAll. It matches when the depth differs by
    ''' less than 0.0001 and the timestamp is equal. For example, depths 2.5 and 2.50005 match, but
    ''' 2.5 and 2.5002 do not.
    ''' </summary>
    Public Shared Function FindByTimestamp(Depth As Single, Timestamp As Date) As Predicate(Of DPTData)
        Return Function(DPTData2 As PointUtilities.DPTData)
                   Return Math.Abs(DPTData2.Depth - Depth) < 0.0001 And (Timestamp = DPTData2.Timestamp)
               End Function
    End Function

End Class
