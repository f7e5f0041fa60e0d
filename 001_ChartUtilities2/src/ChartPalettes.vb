' Wraps the palette and palette-item rows of the chart's data set in objects whose fields and
' properties mirror the row columns. Each object is built either from an existing DataRow, which
' Load reads, or as a fresh row with a new Guid that is added to the matching table. For a
' palette, the child rows under the ChartPaletteItems relation become ChartPaletteItem objects.
' Edits stay in the properties until UpdateRow writes them back, and Save does that before saving
' the whole data set. Most methods catch their own errors, show them in a message box and do not
' rethrow.
Imports System.Drawing
Imports MetaDataUtilities2
Imports Utilities

#Region " Multi - ChartPalette "

Public Class ChartPalette
    Public Chart As Chart
    Property PaletteId() As Guid
    Property Palette As String
    Public DataRow As DataRow
    Public ChartPaletteItems As New List(Of ChartPaletteItem)

    ''' <summary>
    ''' Builds the palette in memory only. No DataRow is assigned, so UpdateRow, Delete and Save
    ''' have no row to work on until one is set.
    ''' </summary>
    Sub New(ByVal Chart As Chart, ByVal Palette As String)
        Try

            Me.Chart = Chart
            Me.Palette = Palette

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(ByVal Chart As Chart, ByVal DataRow As DataRow)
        Try
            Me.Chart = Chart
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(ByVal Chart As Chart)
        Try
            Me.Chart = Chart
            PaletteId = Guid.NewGuid()
            Palette = "New Palette"
            ' NewRow gives a row with the table's schema that is not yet in the table. UpdateRow
            ' fills it first, so it is added already holding the new id and name.
            DataRow = Me.Chart.ChartDataSet.ChartPalettesDataTab.NewRow
            UpdateRow()
            Me.Chart.ChartDataSet.ChartPalettesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Try
            ' Guid.Empty and an empty string are the fallback values passed to Strings.nz for
            ' these columns.
            PaletteId = Strings.nz(DataRow("PaletteId"), Guid.Empty)
            Me.Palette = Strings.nz(DataRow("Palette"), "")
            ' Items are added in the order GetChildRows returns them. Sequence is loaded on each
            ' item but not used here to sort them.
            For Each _DataRow As DataRow In DataRow.GetChildRows("ChartPaletteItems")
                ChartPaletteItems.Add(New ChartPaletteItem(Me, _DataRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub UpdateRow()
        Try
            DataRow("PaletteId") = Strings.nulv(PaletteId, Guid.Empty)
            DataRow("Palette") = Strings.nulv(Palette, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clones through a new row. The constructor adds a row with a fresh id, its ItemArray is
    ''' overwritten with this row's values and Load reads it back. A new PaletteId and the name with
    ''' " Copy" appended are then written back, so "Blues" yields "Blues Copy" with its own Guid.
    ''' Returns Nothing if any step throws.
    ''' </summary>
    Function Copy() As ChartPalette
        Dim ActionForCopy As String = ""
        Try
            Copy = New ChartPalette(Me.Chart)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.PaletteId = Guid.NewGuid()
            Copy.Palette = Palette & " Copy"
            Copy.UpdateRow()
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Sub Delete()
        Try
            ' In ADO.NET, a row added since the last AcceptChanges is removed outright, while an
            ' existing row is only marked Deleted until the changes are saved or accepted.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions from the data set save are not caught here and reach the caller.
    ''' </summary>
    Sub Save()
        UpdateRow()
        Chart.ChartDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of ChartPalette).Find and similar calls that matches on
    ''' PaletteId.
    ''' </summary>
    Shared Function FindByPaletteId(ByVal PaletteId As Guid) As Predicate(Of ChartPalette)
        Return Function(ChartPalette2 As ChartPalette) PaletteId = ChartPalette2.PaletteId
    End Function
End Class

''' <summary>
''' Follows the same row lifecycle as ChartPalette for one colour entry. It keeps its owning palette
''' and that palette's chart, so new rows go into ChartPaletteItemsDataTab of the same data set.
''' </summary>
Public Class ChartPaletteItem
    Public ChartPalette As ChartPalette
    Property PaletteId() As Guid
    Property ItemId() As Guid
    Property Item As String
    Property Sequence As Integer
    Property PointColor As Color
    Property LineColor As Color
    Property FillColor As Color
    Property OutlineColor As Color

    Public DataRow As DataRow
    Public Chart As Chart
    Sub New(ByVal ChartPalette As ChartPalette, ByVal Item As String)
        Try
            Me.ChartPalette = ChartPalette
            Me.Chart = Me.ChartPalette.Chart
            ' PaletteId is copied at construction, so a later change to the palette's id does not
            ' reach this item.
            PaletteId = ChartPalette.PaletteId
            Me.Item = Item
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(ByVal ChartPalette As ChartPalette, ByVal DataRow As DataRow)
        Try
            Me.ChartPalette = ChartPalette
            Me.Chart = Me.ChartPalette.Chart
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(ByVal ChartPalette As ChartPalette)
        Try
            Me.ChartPalette = ChartPalette
            Me.Chart = Me.ChartPalette.Chart
            PaletteId = Me.ChartPalette.PaletteId
            ItemId = Guid.NewGuid
            Me.Item = "New Item"
            DataRow = Me.Chart.ChartDataSet.ChartPaletteItemsDataTab.NewRow
            UpdateRow()
            Me.Chart.ChartDataSet.ChartPaletteItemsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Try
            PaletteId = Strings.nz(DataRow("PaletteId"), Guid.Empty)
            ItemId = Strings.nz(DataRow("ItemId"), Guid.Empty)
            Item = Strings.nz(DataRow("Item"), "")
            ' -999 is the fallback Sequence when the column gives no value.
            Sequence = Strings.nz(DataRow("Sequence"), -999)
            ' Colours are stored as the 32-bit ARGB integer from ToArgb. A fallback of 0 gives
            ' Color.FromArgb(0), which is fully transparent black.
            PointColor = Color.FromArgb(Strings.nz(DataRow("PointColor"), 0))
            LineColor = Color.FromArgb(Strings.nz(DataRow("LineColor"), 0))
            FillColor = Color.FromArgb(Strings.nz(DataRow("FillColor"), 0))
            OutlineColor = Color.FromArgb(Strings.nz(DataRow("OutlineColor"), 0))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub UpdateRow()
        Try
            DataRow("PaletteId") = Strings.nulv(PaletteId, Guid.Empty)
            DataRow("ItemId") = Strings.nulv(ItemId, Guid.Empty)
            DataRow("Item") = Strings.nulv(Item, "")
            DataRow("Sequence") = Strings.nulv(Sequence, -999)
            DataRow("PointColor") = PointColor.ToArgb
            DataRow("LineColor") = LineColor.ToArgb
            DataRow("FillColor") = FillColor.ToArgb
            DataRow("OutlineColor") = OutlineColor.ToArgb
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Works like ChartPalette.Copy. The new row stays under the same palette and takes this item's
    ''' column values, then gets a new ItemId and the name with " Copy" appended.
    ''' </summary>
    Function Copy() As ChartPaletteItem
        Dim ActionForCopy As String = ""
        Try
            Copy = New ChartPaletteItem(Me.ChartPalette)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.ItemId = Guid.NewGuid()
            Copy.Item = Item & " Copy"
            Copy.UpdateRow()
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Save()
        UpdateRow()
        Chart.ChartDataSet.Save(Nothing)
    End Sub

    Shared Function FindByItemId(ByVal ItemId As Guid) As Predicate(Of ChartPaletteItem)
        Return Function(ChartPaletteItem2 As ChartPaletteItem) ItemId = ChartPaletteItem2.ItemId
    End Function

End Class

#End Region
