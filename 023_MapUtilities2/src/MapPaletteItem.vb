' Wraps one row of the palette items table as a MapPaletteItem, holding a name, a sequence number
' and four drawing colors that belong to a parent MapPalette. Colors are kept in the row as packed
' ARGB integers: Load turns them into Color values with Color.FromArgb, and UpdateRow turns them
' back with ToArgb. Load also converts rows that carry only an HTML color in Temp1, and saves the
' result at once. Every constructor takes Map from the parent palette, so the parent must have its
' Map set before any item is built.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports Utilities
Imports System.Data
Imports System.Data.OleDb


Public Class MapPaletteItem

    'MapPaletteItems Properties
    Public _PaletteId As Guid
    Public Property PaletteId As Guid
        Get
            Return _PaletteId
        End Get
        Set(ByVal value As Guid)
            _PaletteId = value
        End Set
    End Property

    Public _ItemId As Guid
    Public Property ItemId As Guid
        Get
            Return _ItemId
        End Get
        Set(ByVal value As Guid)
            _ItemId = value
        End Set
    End Property

    Public _Item As String
    Public Property Item As String
        Get
            Return _Item
        End Get
        Set(ByVal value As String)
            _Item = value
        End Set
    End Property

    Public _Sequence As Integer
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property

    Public _PointColor As Color
    Public Property PointColor As Color
        Get
            Return _PointColor
        End Get
        Set(ByVal value As Color)
            _PointColor = value
        End Set
    End Property

    Public _LineColor As Color
    Public Property LineColor As Color
        Get
            Return _LineColor
        End Get
        Set(ByVal value As Color)
            _LineColor = value
        End Set
    End Property

    Public _FillColor As Color
    Public Property FillColor As Color
        Get
            Return _FillColor
        End Get
        Set(ByVal value As Color)
            _FillColor = value
        End Set
    End Property

    Public _OutlineColor As Color
    Public Property OutlineColor As Color
        Get
            Return _OutlineColor
        End Get
        Set(ByVal value As Color)
            _OutlineColor = value
        End Set
    End Property

    'Parent Object
    Public DataRow As DataRow
    Public Map As Map
    Public MapPalette As MapPalette


    'Constructor from Map object
    Public Sub New(ByVal MapPalette As MapPalette, ByVal Item As String)
        Try
            Me.MapPalette = MapPalette
            Me.Map = Me.MapPalette.Map

            'Parent Properties
            Me.PaletteId = MapPalette.PaletteId
            Me.Item = Item

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'Constructor from Database
    Public Sub New(ByVal MapPalette As MapPalette, ByVal DataRow As DataRow)
        Try
            Me.MapPalette = MapPalette
            Me.Map = Me.MapPalette.Map

            'DataRow
            Me.DataRow = DataRow

            'Parent Properties
            Me.Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'Constructor from Map object
    Public Sub New(ByVal MapPalette As MapPalette)
        Try
            Me.MapPalette = MapPalette
            Me.Map = Me.MapPalette.Map

            'Parent Properties
            Me.PaletteId = Me.MapPalette.PaletteId
            Me.ItemId = System.Guid.NewGuid
            Me.Item = "New Item"

            'DataRow
            Me.DataRow = Me.Map.MapDataSet.MapPaletteItemsDataTab.NewRow

            'Parent Properties
            Me.UpdateRow()

            'DataRow
            Me.Map.MapDataSet.MapPaletteItemsDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Try
            'Parent Properties
            Me.PaletteId = nz(DataRow.Item("PaletteId"), System.Guid.Empty)
            Me.ItemId = nz(DataRow.Item("ItemId"), System.Guid.Empty)
            Me.Item = nz(DataRow.Item("Item"), "")
            ' A missing Sequence becomes -999, the same value UpdateRow passes to nulv for
            ' Sequence.
            Me.Sequence = nz(DataRow.Item("Sequence"), -999)

            ' A null color column falls back to 0, which FromArgb turns into fully transparent
            ' black. A stored value such as -65536 (&HFFFF0000) gives opaque red.
            Me.PointColor = Color.FromArgb(nz(DataRow.Item("PointColor"), 0))
            Me.LineColor = Color.FromArgb(nz(DataRow.Item("LineColor"), 0))
            Me.FillColor = Color.FromArgb(nz(DataRow.Item("FillColor"), 0))
            Me.OutlineColor = Color.FromArgb(nz(DataRow.Item("OutlineColor"), 0))

            'Convert the old html color in Temp1 into the color columns
            If IsDBNull(DataRow.Item("FillColor")) = True Then
                If IsDBNull(DataRow.Item("Temp1")) = False Then
                    Dim TempHtmlCode As String = Trim(nz(DataRow.Item("Temp1"), ""))
                    Dim TempColor As Color = System.Drawing.ColorTranslator.FromHtml(TempHtmlCode)
                    Me.PointColor = Color.White
                    Me.LineColor = TempColor
                    Me.FillColor = TempColor
                    Me.OutlineColor = TempColor
                    DataRow.Item("Temp2") = TempColor.R.ToString & "," & TempColor.G.ToString & "," & TempColor.B.ToString
                    Me.Save()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property into the current DataRow. Colors go in as signed ARGB integers, so the
    ''' row round-trips through Load without loss.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            Me.DataRow.Item("PaletteId") = nulv(Me.PaletteId, System.Guid.Empty)
            Me.DataRow.Item("ItemId") = nulv(Me.ItemId, System.Guid.Empty)
            Me.DataRow.Item("Item") = nulv(Me.Item, "")
            Me.DataRow.Item("Sequence") = nulv(Me.Sequence, -999)
            Me.DataRow.Item("PointColor") = Me.PointColor.ToArgb()
            Me.DataRow.Item("LineColor") = Me.LineColor.ToArgb()
            Me.DataRow.Item("FillColor") = Me.FillColor.ToArgb()
            Me.DataRow.Item("OutlineColor") = Me.OutlineColor.ToArgb()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' As with palettes, the duplicate first gets its own added row under the same parent, takes
    ''' all column values from this row and reloads. Only ItemId is replaced and the name given a "
    ''' Copy" suffix, so PaletteId, Sequence and the colors match the original.
    ''' </summary>
    Public Function Copy() As MapPaletteItem
        Dim ErrString As String = ""
        Try
            Copy = New MapPaletteItem(Me.MapPalette)
            Copy.DataRow.ItemArray = Me.DataRow.ItemArray
            Copy.Load(Copy.DataRow)

            Copy.ItemId = System.Guid.NewGuid ' Make a copy of everything, but define a new ID
            Copy.Item = Me.Item & " Copy"
            Copy.UpdateRow()

            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks this item's row for deletion. The item is not removed from its parent's
    ''' MapPaletteItems list.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the properties into the row before asking the map's dataset to save. Exceptions from
    ''' either step reach the caller.
    ''' </summary>
    Public Sub Save()
        Me.UpdateRow()
        Me.Map.MapDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Returns a predicate that matches items by ItemId, for use with List(Of MapPaletteItem).Find
    ''' and similar calls.
    ''' </summary>
    Public Shared Function FindByItemId(ByVal ItemId As Guid) As Predicate(Of MapPaletteItem)
        FindByItemId = Function(MapPaletteItem2 As MapPaletteItem)
                           Return ItemId = MapPaletteItem2.ItemId
                       End Function
    End Function


End Class
