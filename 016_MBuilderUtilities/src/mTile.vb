' Represents one tile record that belongs to a feature and mirrors it into a row of the builder
' dataset's MFilesTab table. The feature-based constructors create a new row with a fresh TileId,
' fill it through UpdateRow and add it to the table, while the DataRow constructor reads values
' through Load instead. UpdateRow copies properties into the row, Load copies them back out, and
' Save runs UpdateRow before asking the dataset to save. Option Compare Text makes the string
' equality in FindByTile ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Utilities
Imports DBUtilities
Imports PointUtilities

Public Class mTile
    Public _FeatureId As Guid
    Public _TileId As Guid
    Public _Sequence As Integer
    Public _Tile As String
    Public _Description As String
    Public _Filename As String
    Public _X1 As Double
    Public _Y1 As Double
    Public _X2 As Double
    Public _Y2 As Double
    Public Property FeatureId() As Guid
        Get
            Return _FeatureId
        End Get
        Set(ByVal Value As Guid)
            _FeatureId = Value
        End Set
    End Property
    Public Property TileId() As Guid
        Get
            Return _TileId
        End Get
        Set(ByVal Value As Guid)
            _TileId = Value
        End Set
    End Property
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            _Sequence = Value
        End Set
    End Property
    Public Property Tile() As String
        Get
            Return _Tile
        End Get
        Set(ByVal Value As String)
            _Tile = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Property Filename() As String
        Get
            Return _Filename
        End Get
        Set(ByVal Value As String)
            _Filename = Value
        End Set
    End Property
    Public Property X1() As Double
        Get
            Return _X1
        End Get
        Set(ByVal Value As Double)
            _X1 = Value
        End Set
    End Property
    Public Property Y1() As Double
        Get
            Return _Y1
        End Get
        Set(ByVal Value As Double)
            _Y1 = Value
        End Set
    End Property
    Public Property X2() As Double
        Get
            Return _X2
        End Get
        Set(ByVal Value As Double)
            _X2 = Value
        End Set
    End Property
    Public Property Y2() As Double
        Get
            Return _Y2
        End Get
        Set(ByVal Value As Double)
            _Y2 = Value
        End Set
    End Property
    ''' <summary>
    ''' These links are filled only by the constructors that take a feature; after the parameterless
    ''' constructor they stay Nothing until set, so UpdateRow and Save fail before then.
    ''' </summary>
    Public MBuilder As mBuilder
    Public MBlock As mBlock
    Public MFeature As mFeature
    Public DataRow As DataRow
    Public Sub New()
        ' do nothing
    End Sub
    ''' <summary>
    ''' Requires the feature to reach a builder through its MBlock; if any link is Nothing, the
    ''' exception is shown in a message box and the tile stays partly built.
    ''' </summary>
    Public Sub New(ByVal MFeature As mFeature)
        Try
            Me.MFeature = MFeature
            MBlock = Me.MFeature.MBlock
            MBuilder = MBlock.MBuilder
            FeatureId = MFeature.FeatureId
            Sequence = 0
            TileId = System.Guid.NewGuid()
            Tile = "New Tile"
            ' UpdateRow runs before Rows.Add, so the row enters the table already holding this
            ' tile's values.
            DataRow = MBuilder.MBuilderDataSet.MFilesTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MFilesTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(ByVal MFeature As mFeature, ByVal Tile As String, ByVal Sequence As String, ByVal Filename As String)
        Try
            Me.MFeature = MFeature
            MBlock = Me.MFeature.MBlock
            MBuilder = MBlock.MBuilder
            FeatureId = MFeature.FeatureId
            ' The sequence comes in as text, so "3" becomes 3; text that isn't numeric throws
            ' here, before any row is created or added.
            Me.Sequence = CInt(Sequence)
            TileId = System.Guid.NewGuid()
            Me.Tile = Tile
            Me.Filename = Filename
            DataRow = MBuilder.MBuilderDataSet.MFilesTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MFilesTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads its values from an existing row, so unlike the other constructors it neither creates a
    ''' TileId nor adds a row to the table.
    ''' </summary>
    Public Sub New(ByVal MFeature As mFeature, ByVal DataRow As DataRow)
        Try
            Sequence = 0
            Me.MFeature = MFeature
            MBlock = Me.MFeature.MBlock
            MBuilder = MBlock.MBuilder
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each column is read through nz with a fallback, -999 for numeric columns, an empty string
    ''' for text and Guid.Empty for ids.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            FeatureId = nz(DataRow("FeatureId"), System.Guid.Empty)
            TileId = nz(DataRow("TileId"), System.Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            Tile = nz(DataRow("Tile"), "")
            Description = nz(DataRow("Description"), "")
            Filename = nz(DataRow("Filename"), "")
            X1 = nz(DataRow("X1"), -999)
            Y1 = nz(DataRow("Y1"), -999)
            X2 = nz(DataRow("X2"), -999)
            Y2 = nz(DataRow("Y2"), -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Writes every property into the current DataRow, which must already be set. An error is shown
    ''' in a message box rather than passed to the caller.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("FeatureId") = nulv(FeatureId, System.Guid.Empty)
            DataRow("TileId") = nulv(TileId, System.Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Tile") = nulv(Tile, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Filename") = nulv(Filename, "")
            DataRow("X1") = nulv(X1, -999)
            DataRow("Y1") = nulv(Y1, -999)
            DataRow("X2") = nulv(X2, -999)
            DataRow("Y2") = nulv(Y2, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' The new tile already owns a freshly added row. Its values are then overwritten with all of
    ''' this row's columns, including TileId.
    ''' </summary>
    Public Function Copy() As mTile
        Dim ErrorString As String = ""
        Try
            Copy = New mTile(MFeature)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            ' Replacing the copied TileId and writing it back keeps the copy from sharing the
            ' original's id; a tile named "North" becomes "North Copy".
            Copy.TileId = System.Guid.NewGuid()
            Copy.Tile = Tile & " Copy"
            Copy.UpdateRow()
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Public Sub Delete()
        Try
            ' Under ADO.NET rules, a row that was only added is removed outright, while a saved
            ' row is marked deleted until the dataset commits.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' There is no Try here, so save errors reach the caller instead of a message box.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)
    End Sub
    ''' <summary>
    ''' Builds a predicate for list searches such as Find; the id is captured and compared with each
    ''' tile's TileId.
    ''' </summary>
    Public Shared Function FindByTileId(ByVal TileId As System.Guid) As Predicate(Of mTile)
        Return Function(MTile2 As mTile) TileId = MTile2.TileId
    End Function
    ''' <summary>
    ''' Because of Option Compare Text, "north" matches a tile named "North".
    ''' </summary>
    Public Shared Function FindByTile(ByVal Tile As String) As Predicate(Of mTile)
        Return Function(MTile2 As mTile) Tile = MTile2.Tile
    End Function

End Class
