' Wraps one row of the palette items table as an object holding its palette ID, item ID, name,
' sequence and color. Load copies row fields into properties and UpdateRow copies them back. Every
' constructor stores the owning mPalette and reaches the shared MBuilderDataSet through that
' palette's MBuilder. Items are built from child rows when a palette loads, or created with a
' fresh row. Changes reach the database only after Save.
Imports MBuilderUtilities.mBuilder
Imports Utilities
Imports System.Drawing

Public Class mPaletteItem
    Public Property PaletteId As Guid
    Public Property ItemId As Guid
    Public Property Item As String
    Public Property Sequence As Integer
    Public Property FeatureColor As Drawing.Color

    Public DataRow As DataRow
    Public MBuilder As MBuilder
    ''' <summary>
    ''' The owning palette; each constructor reads MBuilder from it, so it must not be Nothing.
    ''' </summary>
    Public MPalette As MPalette

    ''' <summary>
    ''' New object, save later...
    ''' </summary>
    ''' <param name="MPalette"></param>
    ''' <param name="Item"></param>
    Sub New(MPalette As mPalette,
            Item As String)
        '........................................................................................
        Try
            Me.MPalette = MPalette
            MBuilder = Me.MPalette.Mbuilder
            ' Only the name and parent ID are set; no row exists until a caller assigns DataRow,
            ' which UpdateRow and Save need.
            PaletteId = MPalette.PaletteId
            Me.Item = Item
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Lace existing datarow to new object
    ''' </summary>
    ''' <param name="MPalette"></param>
    ''' <param name="DataRow"></param>
    Sub New(MPalette As mPalette,
            DataRow As DataRow)
        '........................................................................................
        Try
            Me.MPalette = MPalette
            MBuilder = Me.MPalette.Mbuilder
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Create without saving, must save later...
    ''' </summary>
    Sub New(MPalette As mPalette)
        '........................................................................................
        Try
            Me.MPalette = MPalette
            MBuilder = Me.MPalette.Mbuilder
            ' The new row takes the parent's current PaletteId, which links it to that palette.
            PaletteId = Me.MPalette.PaletteId
            ItemId = Guid.NewGuid
            Item = "New Item"
            DataRow = MBuilder.MBuilderDataSet.MPaletteItemsTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MPaletteItemsTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        '-----------------------------------------------------------------------
        'DataRow to object
        '-----------------------------------------------------------------------

        Try
            PaletteId = nz(DataRow("PaletteId"), Guid.Empty)
            ItemId = nz(DataRow("ItemId"), Guid.Empty)
            Item = nz(DataRow("Item"), "")
            ' -999 is the fallback for a missing sequence, and UpdateRow passes the same value to
            ' nulv.
            Sequence = CInt(nz(DataRow("Sequence"), -999))
            ' The color is held as one ARGB Integer; a missing value falls back to 0, which
            ' FromArgb turns into fully transparent black.
            FeatureColor = Drawing.Color.FromArgb(CInt(nz(DataRow("FeatureColor"), 0)))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub UpdateRow()
        '-----------------------------------------------------------------------
        'Object to datarow
        '-----------------------------------------------------------------------

        Try
            DataRow("PaletteId") = nulv(PaletteId, Guid.Empty)
            DataRow("ItemId") = nulv(ItemId, Guid.Empty)
            DataRow("Item") = nulv(Item, "")
            DataRow("Sequence") = nulv(Sequence, -999)
            ' ToArgb packs alpha, red, green and blue into one Integer; for example, opaque red
            ' becomes -65536. A named color comes back from Load as an unnamed color with the same
            ' value.
            DataRow("FeatureColor") = FeatureColor.ToArgb()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Function Copy() As mPaletteItem
        '-----------------------------------------------------------------------
        'Copy row
        '-----------------------------------------------------------------------

        Copy = Nothing
        Dim msg As String = ""

        Try
            Copy = New mPaletteItem(MPalette)
            ' Overwrites the fresh row with all of this item's values, including the source's
            ' PaletteId, so the copy belongs to the same palette.
            Copy.DataRow.ItemArray = DataRow.ItemArray  'copy data
            Copy.Load(Copy.DataRow)                     'load new row
            ' Set after Load so the copied ID is not restored; an item "Blue" becomes "Blue Copy"
            ' with a new GUID. The copy is returned through the function name and is not added to
            ' MPalette.MPaletteItems.
            Copy.ItemId = Guid.NewGuid                  'new ID
            Copy.Item = Item & " Copy"
            Copy.UpdateRow()                            'update row
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try

    End Function
    Public Sub Delete()
        'Delete row
        '-----------------------------------------------------------------------

        Try
            ' Only the row is affected; this object stays in its palette's MPaletteItems list.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub Save()
        'Update row and save
        '-----------------------------------------------------------------------

        UpdateRow()
        ' Errors from the dataset save are not caught here; the whole dataset is saved, not only
        ' this item's row.
        MBuilder.MBuilderDataSet.Save(Nothing)

    End Sub

    Public Shared Function FindByItemId(ByVal ItemId As Guid) As Predicate(Of mPaletteItem)
        '-----------------------------------------------------------------------
        'Predicate Find method
        '-----------------------------------------------------------------------

        Return Function(MBuilderPaletteItem2)
                   ' Built for List(Of mPaletteItem).Find, for example on MPalette.MPaletteItems,
                   ' comparing only ItemId.
                   Return (ItemId = MBuilderPaletteItem2.ItemId)
               End Function

    End Function
End Class
