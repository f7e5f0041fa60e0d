' Wraps one row of the map palettes table as a MapPalette object, keeping PaletteId and Palette in
' step with that DataRow. Load reads the fields from the row and UpdateRow writes them back, so
' property changes reach the row only when UpdateRow or Save runs. Load also builds
' MapPaletteItems from the row's child rows through the "MapPaletteItems" relation. Every method
' except Save catches its own exceptions and shows them in a message box rather than passing them
' to the caller.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports Utilities
Imports System.Data
Imports System.Data.OleDb


Public Class MapPalette

    'MapPalette Properties
    Public _PaletteId As Guid
    Public Property PaletteId As Guid
        Get
            Return _PaletteId
        End Get
        Set(ByVal value As Guid)
            _PaletteId = value
        End Set
    End Property

    Public _Palette As String
    Public Property Palette As String
        Get
            Return _Palette
        End Get
        Set(ByVal value As String)
            _Palette = value
        End Set
    End Property

    'Parent Object
    Public DataRow As DataRow
    Public Map As Map

    'Child Objects
    Public MapPaletteItems As New List(Of MapPaletteItem)

    'Constructor from Database
    Public Sub New(ByVal Map As Map, ByVal Palette As String)
        Try

            'Parent Properties
            Me.PaletteId = nz(Me.DataRow.Item("PaletteId"), System.Guid.Empty)
            Me.Palette = nz(Me.DataRow.Item("Palette"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'Constructor from Database
    Public Sub New(ByVal Map As Map, ByVal DataRow As DataRow)
        Try
            Me.Map = Map

            'DataRow
            Me.DataRow = DataRow

            'Parent Properties
            Me.Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'Constructor from Map object
    Public Sub New(ByVal Map As Map)
        Try
            Me.Map = Map

            'Parent Properties
            Me.PaletteId = System.Guid.NewGuid
            Me.Palette = "New Palette"

            'DataRow
            Me.DataRow = Me.Map.MapDataSet.MapPalettesDataTab.NewRow

            'Parent Properties
            Me.UpdateRow()

            'DataRow
            Me.Map.MapDataSet.MapPalettesDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Try

            'Parent Properties
            Me.PaletteId = nz(DataRow.Item("PaletteId"), System.Guid.Empty)
            Me.Palette = nz(DataRow.Item("Palette"), "")

            'Child Records
            For Each Row As DataRow In DataRow.GetChildRows("MapPaletteItems")
                Me.MapPaletteItems.Add(New MapPaletteItem(Me, Row))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            Me.DataRow.Item("PaletteId") = nulv(Me.PaletteId, System.Guid.Empty)
            Me.DataRow.Item("Palette") = nulv(Me.Palette, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the duplicate through the Map constructor so it gets its own added row. It then
    ''' overwrites every column with the source row's values and reloads from them. The new Guid and
    ''' the name with " Copy" appended are applied last and written back, so a palette named Roads
    ''' becomes Roads Copy. On error it returns Nothing.
    ''' </summary>
    Public Function Copy() As MapPalette
        Dim ErrString As String = ""
        Try
            Copy = New MapPalette(Me.Map)
            Copy.DataRow.ItemArray = Me.DataRow.ItemArray
            Copy.Load(Copy.DataRow)

            Copy.PaletteId = System.Guid.NewGuid ' Make a copy of everything, but define a new ID
            Copy.Palette = Me.Palette & " Copy"
            Copy.UpdateRow()

            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks only the palette's own row for deletion. The MapPaletteItems list and its rows are not
    ''' touched here.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' UpdateRow runs first so that edits made through the properties are in the row before the
    ''' dataset is saved. Unlike the other methods, errors here are not caught.
    ''' </summary>
    Public Sub Save()
        Me.UpdateRow()
        Me.Map.MapDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Returns a predicate that captures the given id, for use with List(Of MapPalette).Find or
    ''' FindIndex.
    ''' </summary>
    Public Shared Function FindByPaletteId(ByVal PaletteId As Guid) As Predicate(Of MapPalette)
        FindByPaletteId = Function(MapPalette2 As MapPalette)
                              Return PaletteId = MapPalette2.PaletteId
                          End Function
    End Function

End Class
