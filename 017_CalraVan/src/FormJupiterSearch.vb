' Builds a search window in code and, on Search, passes the four trimmed boxes to a new
' JupiterList over the connection of the shared database form. It then flattens the list's four
' result collections into one read-only table of type, id, name and coordinates. Each click
' replaces the previous JupiterList and the grid's source.
Imports JupiterUtilities3

''' <summary>
''' Finds localities, drinking-water plants, boreholes and sample sites in the database of the open
''' database form through JupiterList, from comma-separated numbers typed in each box, and lists
''' what was found with its coordinates. Opened from FormMain's Jupiter Search button.
''' </summary>
Public Class FormJupiterSearch
    Inherits System.Windows.Forms.Form

    Public Sys As SystemUtilities2.sysDefinition
    Public JupiterList As JupiterList

    Friend Localities As New TextBox
    Friend Plants As New TextBox
    Friend Boreholes As New TextBox
    Friend SampleSites As New TextBox
    Friend bSearch As New Button
    Friend Result As New DataGridView

    Public Sub New(Sys As SystemUtilities2.sysDefinition)
        Me.Sys = Sys
        Text = "Jupiter Search"
        Dim Y As Integer = 12
        ' Each pair holds a label text and its box. Rows step 28 pixels from Y = 12, so the boxes
        ' sit at 12, 40, 68 and 96, the button lands at 124, and the grid starts 32 pixels below
        ' it at 156.
        For Each Item In {New Object() {"Localities", Localities}, New Object() {"Plants", Plants},
                          New Object() {"Boreholes", Boreholes}, New Object() {"Sample Sites", SampleSites}}
            Controls.Add(New Label With {.Text = Item(0), .Location = New Point(12, Y + 3), .AutoSize = True})
            Dim Box As TextBox = Item(1)
            Box.Location = New Point(100, Y)
            Box.Width = 300
            ' Anchoring to both sides lets each box stretch with the form's width.
            Box.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Controls.Add(Box)
            Y += 28
        Next
        bSearch.Text = "Search"
        bSearch.Location = New Point(100, Y)
        Result.Location = New Point(12, Y + 32)
        Result.Size = New Size(388, 150)
        Result.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Result.ReadOnly = True
        Result.AllowUserToAddRows = False
        Controls.AddRange({bSearch, Result})
        AddHandler bSearch.Click, AddressOf bSearch_Click
    End Sub

    Private Sub bSearch_Click(sender As Object, e As EventArgs)
        Try
            ' The search needs the database form's connection and metadata format, so without a
            ' live form it stops before JupiterList is built.
            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim DB As MetaDataUtilities2.DB = GlobalSettings.cFormData.DB
            ' Empty strings and False flags fill the slots this form has no box for.
            JupiterList = New JupiterList(GlobalSettings.cFormData.ConnectData, "", Trim(Localities.Text), Trim(Plants.Text), Trim(Boreholes.Text), "",
                                          Trim(SampleSites.Text), "", DB.DBFormat.MetaDB, False, False, False)
            Dim Table As New DataTable
            Table.Columns.Add("Type")
            Table.Columns.Add("Id")
            Table.Columns.Add("Name")
            ' X and Y are typed as Double so the grid sorts them as numbers; the other columns
            ' hold strings.
            Table.Columns.Add("X", GetType(Double))
            Table.Columns.Add("Y", GetType(Double))
            For Each L As Locality In JupiterList.Localities
                Table.Rows.Add("Locality", L.LOCALITYID, L.TITLE, L.XUTM, L.YUTM)
            Next
            For Each P As DRWPlant In JupiterList.DRWPlants
                Table.Rows.Add("Plant", P.PLANTID, P.PLANTNAME, P.XUTM, P.YUTM)
            Next
            For Each B As Borehole In JupiterList.Boreholes
                ' Boreholes and sample sites get no name here, so their Name cell stays empty.
                Table.Rows.Add("Borehole", B.BOREHOLENO, "", B.XUTM, B.YUTM)
            Next
            For Each S As SampleSite In JupiterList.SampleSites
                Table.Rows.Add("Sample Site", S.SAMPLESITEID, "", S.XUTM, S.YUTM)
            Next
            Result.DataSource = Table
        Catch ex As Exception
            ' Any failure shows the full exception text and leaves the previous result in the
            ' grid.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
