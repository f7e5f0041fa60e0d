' Wraps one row of MBuilderDataSet's palettes table as an object with an ID, a name and its items.
' Load copies row fields into properties and UpdateRow copies them back. An object is built from
' an existing row, which also loads its child item rows, from a brand-new row added to
' MPalettesTab, or from a name alone with no row. Edits reach the database only through Save. Most
' methods catch errors and show them in a message box instead of throwing.
Imports MBuilderUtilities.mBuilder
Imports Utilities

Public Class mPalette
    Public Property PaletteId As Guid
    Public Property Palette As String

    Public DataRow As DataRow
    Public MBuilder As MBuilder
    ''' <summary>
    ''' Filled only by Load, with one mPaletteItem per child row; it is appended to and never
    ''' cleared here, so loading the same object twice lists each item twice.
    ''' </summary>
    Public MPaletteItems As New List(Of mPaletteItem)

    ''' <summary>
    ''' New object, save later...
    ''' </summary>
    Sub New(ByVal MBuilder As MBuilder,
            ByVal Palette As String)
        '........................................................................................
        Try
            ' No row is created or attached here, so DataRow stays Nothing until a caller assigns
            ' one, and UpdateRow and Save need it.
            Me.MBuilder = MBuilder
            Me.Palette = Palette
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Lace existing datarow to new object
    ''' </summary>
    Sub New(MBuilder As MBuilder,
            DataRow As DataRow)
        '........................................................................................
        Try
            Me.MBuilder = MBuilder
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Create without saving, must save later...
    ''' </summary>
    Sub New(MBuilder As MBuilder)
        '........................................................................................
        Try
            Me.MBuilder = MBuilder
            PaletteId = Guid.NewGuid
            Palette = "New Palette"
            DataRow = Me.MBuilder.MBuilderDataSet.MPalettesTab.NewRow
            ' The row is filled before it is added, so MPalettesTab receives it with the new ID
            ' and the "New Palette" name already set.
            UpdateRow()
            Me.MBuilder.MBuilderDataSet.MPalettesTab.Rows.Add(DataRow)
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
            Palette = nz(DataRow("Palette"), "")
            ' Follows the dataset relation named MPaletteItems; each child row becomes an item
            ' whose parent is this palette.
            For Each DataRow3 As DataRow In DataRow.GetChildRows("MPaletteItems")
                MPaletteItems.Add(New mPaletteItem(Me, DataRow3))
            Next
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
            DataRow("Palette") = nulv(Palette, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Function Copy() As mPalette
        '-----------------------------------------------------------------------
        'Copy row
        '-----------------------------------------------------------------------

        Copy = Nothing
        Dim msg As String = ""

        Try
            ' The new palette has already added its own fresh row to MPalettesTab, and the next
            ' line overwrites that row with all of this row's values.
            Copy = New mPalette(MBuilder)
            Copy.DataRow.ItemArray = DataRow.ItemArray  'copy data
            Copy.Load(Copy.DataRow)                     'load new row
            ' ID and name are replaced after Load, which would otherwise restore the copied ones;
            ' a palette named "Warm" yields "Warm Copy" with a new GUID.
            Copy.PaletteId = Guid.NewGuid               'new ID
            Copy.Palette = Palette & " Copy"
            Copy.UpdateRow()                            'update row
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try

    End Function
    Public Sub Delete()
        '-----------------------------------------------------------------------
        'Delete row
        '-----------------------------------------------------------------------

        Try
            ' ADO.NET removes a never-saved row at once and otherwise marks it deleted until the
            ' save; this object and its item list stay as they are.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub Save()
        '-----------------------------------------------------------------------
        'Update row and save
        '-----------------------------------------------------------------------

        UpdateRow()
        ' Errors here are not caught and reach the caller; the whole dataset is saved, not only
        ' this row.
        MBuilder.MBuilderDataSet.Save(Nothing)

    End Sub

    Public Shared Function FindByPaletteId(ByVal PaletteId As Guid) As Predicate(Of mPalette)
        '-----------------------------------------------------------------------
        'Predicate Find method
        '-----------------------------------------------------------------------

        Return Function(MPalette2)
                   ' Built for List(Of mPalette).Find; the captured PaletteId is compared with
                   ' each palette's own.
                   Return (PaletteId = MPalette2.PaletteId)
               End Function

    End Function
End Class
