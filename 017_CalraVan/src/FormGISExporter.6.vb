' Handles the export form's control events: choosing the output format and shape type, reloading
' data from the database window, building label, description and balloon text, running the export,
' and keeping colour schemas and their categories. Handlers share form state: bLoading makes
' change handlers exit while values are set in code, GISExt holds the current file extension used
' for the file name and the open dialog, and DTab is the table the export reads. Most schema and
' export actions first call bSave_Click, then work on GIS and its first definition, and finally
' refresh the category view through SchemaId_SelectedValueChanged. Option Compare Text makes every
' = and InStr on strings here case-insensitive.
Option Compare Text

Imports CalraVan.UserMessages
Imports CalraVan.Colors
Imports CalraVan.Strings
Imports CalraVan.VariableTypes
Imports CalraVan.LogFiles
Imports CalraVan.GISUtilities2
Imports MBuilderUtilities.Markers.MarkerUtilities
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports CalraVan.MapUtilities2

Partial Public Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm

#Region "Control Events"
#Region "Export Data"
    ''' <summary>
    ''' Runs when the output format changes: it aligns the projection, target application and
    ''' extension with the format, rewrites the file name's extension, shows the right fields, sets
    ''' a default marker and reruns the WKT handler so dependent settings follow the new format.
    ''' </summary>
    Private Sub GISFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GISFormat.SelectedIndexChanged
        Try
            ' bLoading is True while defaults are written in code, so programmatic changes do not
            ' trigger this chain.
            If bLoading = True Then Exit Sub
            If GISFormat.SelectedValue = GIS.FormatTypeDef.Shp Then
                ' Shape and TAB output keep the input projection, and the GoogleEarth application
                ' value is moved to ArcGis because it only pairs with KML here.
                OutEpsg.SelectedValue = InEpsg.SelectedValue
                If GISApplication.SelectedValue = GIS.ApplicationTypeDef.GoogleEarth Then
                    GISApplication.SelectedValue = GIS.ApplicationTypeDef.ArcGis
                End If
                GISExt = "Shp"
            ElseIf GISFormat.SelectedValue = GIS.FormatTypeDef.TAB Then
                OutEpsg.SelectedValue = InEpsg.SelectedValue
                If GISApplication.SelectedValue = GIS.ApplicationTypeDef.GoogleEarth Then
                    GISApplication.SelectedValue = GIS.ApplicationTypeDef.ArcGis
                End If
                GISExt = "Tab"
            ElseIf GISFormat.SelectedValue = GIS.FormatTypeDef.KML Then
                ' KML output is forced to EPSG 4326, the WGS 84 latitude/longitude system that KML
                ' coordinates use.
                OutEpsg.SelectedValue = 4326
                GISApplication.SelectedValue = GIS.ApplicationTypeDef.GoogleEarth
                GISExt = "Kml"
            End If

            Dim Look As String = Utilities.Strings.nz(GISFile.Text, "")
            ' InStr is 1-based and returns 0 when the name has no dot.
            Dim i As Integer = InStr(Look, ".")
            ' Or combines the two InStr positions bitwise, so the test holds when either extension
            ' is found; with Option Compare Text ".KMZ" matches as well.
            If GISFormat.Text = "Google Earth" And (InStr(Look, ".kml") Or InStr(Look, ".kmz")) Then
                'Do nothing
            Else
                If i > 0 Then
                    ' Keeps everything up to and including the first dot, e.g. "roads.shp" with
                    ' GISExt "Tab" becomes "roads.Tab".
                    GISFile.Text = Mid(Look, 1, i) & GISExt
                Else
                    ' A name without a dot gets the extension appended, e.g. "roads" becomes
                    ' "roads.Kml".
                    GISFile.Text = (Look & "." & GISExt)
                End If
            End If

            ' Called after GISExt and the format are set, since the visible fields depend on them.
            ToogleFields()

            If GISFormat.SelectedValue = GIS.FormatTypeDef.Shp Then
            ElseIf GISFormat.SelectedValue = GIS.FormatTypeDef.TAB Then
                Marker.SelectedValue = 35
            ElseIf GISFormat.SelectedValue = GIS.FormatTypeDef.KML Then
                ' KML markers must be icon addresses, so any empty marker or value without "http"
                ' is replaced by a default pushpin icon address.
                If IsNothing(Marker.SelectedValue) OrElse InStr(Marker.SelectedValue, "http") = 0 Then
                    Marker.SelectedValue = "http://maps.google.com/mapfiles/kml/pushpin/ylw-pushpin.png"
                End If
            End If

            WKTType_SelectedIndexChanged(sender, e)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Updates field visibility and WKT settings for the new shape type, then opens the settings
    ''' page for that shape; a Nothing value or values 7 and 8 leave the page unchanged.
    ''' </summary>
    Private Sub ShapeType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ShapeType.SelectedIndexChanged
        Try
            If bLoading = True Then Exit Sub

            'Set Page
            ToogleFields()
            WKTType_SelectedIndexChanged(sender, e)

            If IsNothing(ShapeType.SelectedValue) Then
            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.PointType Then
                RadPageView.SelectedPage = pgPoint
            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.PolylineType Then
                RadPageView.SelectedPage = pgLine
            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.PolygonType Then
                RadPageView.SelectedPage = pgCircle
            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.Multi Then
                RadPageView.SelectedPage = pgPolyline
            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.Model Then
                RadPageView.SelectedPage = pgLine
            ElseIf ShapeType.SelectedValue = 7 Then
            ElseIf ShapeType.SelectedValue = 8 Then
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub bReload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bReload.Click
        Try
            ' Reload needs a live data window, because the database, metadata and table are all
            ' taken from it.
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("Database Window Required", MsgBoxStyle.Exclamation)

            Else
                ' Set before the fields are filled so the SelectedIndexChanged handlers exit early
                ' instead of reacting to each default.
                bLoading = True

                FormMain = cFormMain
                FormData = cFormData
                DB = FormData.DB
                MetaDBTable = FormData.metaDBTable
                ' DTab is a copy, so the export-selected handler can clear and refill it without
                ' touching the data window's table.
                DTab = FormData.DTab.Copy

                ' Set Defaults
                Call SetDefaults()
                bLoading = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Tekst and Pictures"
    Private Sub bUpdateDescription_Click(sender As Object, e As EventArgs) Handles bUpdateDescription.Click
        Description.Text = GetDescription()
    End Sub
    ''' <summary>
    ''' Builds a four-line description from the database short name, the product name and fixed
    ''' text; {TIME} and {VERSION} stay as literal tokens in the text, and any exception, such as DB
    ''' being Nothing, gives an empty string.
    ''' </summary>
    Public Function GetDescription()
        Try
            Dim Look As String = ""
            Look = Look & "Database: " & DB.DBShort

            Look = Look & vbCrLf & "Export: {TIME}"
            Look = Look & vbCrLf & Application.ProductName() & " Version: {VERSION}"
            Look = Look & vbCrLf & "www.gisexport.example"

            GetDescription = Look

        Catch ex As Exception
            GetDescription = ""
        End Try
    End Function
    Private Sub bClearLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bClearLabel.Click
        Try
            Label.Text = ""

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a sample HTML balloon: a title with the $[name] field, then either the label text or
    ''' the selected label field, then a link; it asks before replacing existing balloon text.
    ''' </summary>
    Private Sub bHTMLSample_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bHTMLSample.Click
        Try
            If BalloonStyle.Text <> "" Then
                If MsgBox("Overwrite existing html?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If

            Dim Look As String = ""
            Look = Look & "<b><font color=""#CC0000"" size=""+3"">Link: $[name]</font></b>" & vbCrLf
            Look = Look & "<br><br>" & vbCrLf

            If Label.Text <> "" Then
                Dim Tekst As String = Label.Text
                ' The label builder writes fields as &[field], while the balloon uses $[field], so
                ' "&" is swapped for "$" before Tekst is added.
                Utilities.Strings.change(Tekst, "&", "$")
                Look = Look & Tekst & vbCrLf
                Look = Look & "<br><br>" & vbCrLf
            Else
                Look = Look & "$[" & LabelFields.Text & "]" & vbCrLf
                Look = Look & "<br><br>" & vbCrLf
            End If

            Look = Look & "<a href=""http://www.gisexport.example"">View Data</a>"
            BalloonStyle.Text = Look

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub bHTMLPhotoSample_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bHTMLPhotoSample.Click

    End Sub
    Private Sub bClearBallonStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bClearBallonStyle.Click
        Try
            BalloonStyle.Text = ""

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each chosen field is appended as an &amp;[field] token joined by " - ", e.g. picking Name
    ''' then Street gives "&amp;[Name] - &amp;[Street]".
    ''' </summary>
    Private Sub LabelFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LabelFields.SelectedIndexChanged
        Try
            If bLoading = True Then Exit Sub
            If Label.Text = "" Then
                Label.Text = "&[" + LabelFields.SelectedValue + "]"
            Else
                Label.Text = Label.Text + " - &[" + LabelFields.SelectedValue + "]"
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Link fields are joined with "/" instead, e.g. picking Dir then File gives
    ''' "&amp;[Dir]/&amp;[File]".
    ''' </summary>
    Private Sub LinkFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LinkFields.SelectedIndexChanged
        Try
            If bLoading = True Then Exit Sub
            If BalloonStyle.Text = "" Then
                BalloonStyle.Text = "&[" + LinkFields.SelectedValue + "]"
            Else
                BalloonStyle.Text = BalloonStyle.Text + "/&[" + LinkFields.SelectedValue + "]"
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Create GIS File"
    ''' <summary>
    ''' Saves the form settings first so GIS.Execute uses the current values, then reloads the
    ''' layers and shows the export log in the browser.
    ''' </summary>
    Private Sub bExportAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bExportAll.Click
        Try
            Call bSave_Click(sender, e)

            GIS.ParentForm = Me
            GIS.Execute()

            OpenLayers()
            WebBrowser.Navigate(GIS.LogFile.Name)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Refills DTab with only the rows selected in the data window, then runs the same save,
    ''' execute and log steps as the full export.
    ''' </summary>
    Private Sub bExportSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bExportSelected.Click
        Try
            ' Export Selected Rows
            DTab.Clear()

            ' Let contain Selected Rows
            For Each Row As DataRow In FormData.DataRows
                ' A DataRow can belong to only one DataTable, so each selected row is copied by
                ' value into a new DTab row instead of being added directly.
                Dim dRow As DataRow = DTab.NewRow
                dRow.ItemArray = Row.ItemArray
                DTab.Rows.Add(dRow)
            Next

            Call bSave_Click(sender, e)

            GIS.ParentForm = Me
            GIS.Execute()

            OpenLayers()
            ' The browser control may already be disposed, so the log is only shown when it still
            ' exists.
            If WebBrowser.IsDisposed Then
                MsgBox("Cannot show logfile in WebBrowser.")
            Else
                WebBrowser.Navigate(GIS.LogFile.Name)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Colors and Categories"
    ''' <summary>
    ''' Persists an edited category at once; it saves the current row's item, so it relies on the
    ''' edited row being the current row.
    ''' </summary>
    Private Sub CategoriesGrid_RowsChanged(sender As Object, e As GridViewCollectionChangedEventArgs) Handles CategoriesGrid.RowsChanged
        Try
            If e.Action = NotifyCollectionChangedAction.ItemChanged Then
                Dim Category As GISCategory = CategoriesGrid.CurrentRow.DataBoundItem
                Call Category.Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the settings, spreads colours over the selected schema's categories and reloads the
    ''' view so the grid shows the new colours.
    ''' </summary>
    Private Sub bColors_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bColors.Click
        Try
            Call bSave_Click(sender, e)

            Dim Schema As GISSchema = SchemaId.SelectedItem.DataBoundItem
            Call Schema.SpreadColors()

            Call SchemaId_SelectedValueChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub bClearColors_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bClearColors.Click
        Try
            Call bSave_Click(sender, e)

            Dim Schema As GISSchema = SchemaId.SelectedItem.DataBoundItem
            Call Schema.ClearColors()

            Call SchemaId_SelectedValueChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a schema with a unique name, localised when Sys.Setup is "DK", copies the form's
    ''' category settings into the first GIS definition, builds its categories and colours, and
    ''' selects it.
    ''' </summary>
    Private Sub bNewStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bNewStyle.Click
        Try
            Dim NewSchema As GISSchema
            Dim GISDef As GISDefinition

            Dim NewName As String
            If Sys.Setup = "DK" Then
                NewName = "Nyt Skema"
            Else
                NewName = "New Schema"
            End If

            'Is new name already used
            Dim Count As Integer = 0
' After each rename the scan restarts from the first schema, so the new name is checked against
' all of them; with "New Schema" and "New Schema (1)" present, Count goes 1 then 2 and the name
' ends as "New Schema (2)".
ReDo:
            For Each NewSchema In GISList.GISSchemas
                If NewSchema.Schema = NewName Then
                    Count = Count + 1
                    If Sys.Setup = "DK" Then
                        NewName = "Nyt Skema" & " (" & Count & ")"
                    Else
                        NewName = "New Schema" & " (" & Count & ")"
                    End If
                    GoTo ReDo
                End If
            Next

            ' New Schema
            NewSchema = New GISSchema(GISList.GISDataSet, GISList.DBFormat)
            NewSchema.Schema = NewName
            ' 5 is passed to GetValue as the fallback for the maximum category count.
            Dim Maxdelta As Integer = GetValue(CategoryMaxItems.Text, 5)
            ' The first definition is shared with bRecalc_Click and the export, so these
            ' assignments also change what they use.
            GISDef = GIS.GISDefinitions(0)
            GISDef.CategoryColumn = CategoryColumn.SelectedValue
            GISDef.CategoryType = CategoryType.SelectedValue
            GISDef.CategoryMaxItems = Maxdelta

            ' Save
            NewSchema.Save()
            ' The schema is saved and listed before its categories are built, so the category
            ' methods work on a stored schema.
            GISList.GISSchemas.Add(NewSchema)

            ' Build "Categories"
            If GISDef.CategoryType = GIS.CategoryTypeDef.Individual Then
                ' Individual categories get one colour each, while equal-interval and equal-count
                ' ranges have their colours cleared and then spread across the range.
                Call NewSchema.CreateIndividualCategories(GISDef)
                Call NewSchema.IndividualColors()

            ElseIf CategoryType.SelectedValue = GIS.CategoryTypeDef.GetCategoriesRangeEqualInterval Then
                Call NewSchema.GetCategoriesRangeEqualInterval(GISDef)
                Call NewSchema.ClearColors()
                Call NewSchema.SpreadColors()

            ElseIf CategoryType.SelectedValue = GIS.CategoryTypeDef.GetCategoriesRangeEqualCount Then
                Call NewSchema.GetCategoriesRangeEqualCount(GISDef)
                Call NewSchema.ClearColors()
                Call NewSchema.SpreadColors()

            End If

            ' New Schema
            SchemaId.DataSource = Nothing
            ' The data source is set to Nothing and reassigned so the combo rebinds and lists the
            ' new schema before it is selected.
            SchemaId.DataSource = GISList.GISSchemas
            SchemaId.ValueMember = "SchemaId"
            SchemaId.DisplayMember = "Schema"
            SchemaId.SelectedValue = NewSchema.SchemaId

            Call SchemaId_SelectedValueChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes in two stages: a schema with categories only loses its categories, and a second
    ''' click on the now empty schema removes the schema and selects the first one left, if any.
    ''' </summary>
    Private Sub bDeleteStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bDeleteStyle.Click
        Try
            If IsNothing(SchemaId.SelectedValue) Then Exit Sub
            Dim Schema As GISSchema = SchemaId.SelectedItem.DataBoundItem

            If Not Schema.GISCategories.Count > 0 Then
                Call GISList.GISSchemas.Remove(Schema)
                Call Schema.Delete()
                Call GISList.GISDataSet.Save()

                SchemaId.DataSource = Nothing
                SchemaId.ValueMember = "SchemaId"
                SchemaId.DisplayMember = "Schema"
                SchemaId.DataSource = GISList.GISSchemas
                If GISList.GISSchemas.Count > 0 Then
                    SchemaId.SelectedValue = GISList.GISSchemas(0).SchemaId
                End If


            Else
                ' Item(0) is removed each pass until the collection is empty, which avoids
                ' changing the collection during a For Each.
                Do While Schema.GISCategories.Count > 0
                    Dim GISCategory As GISCategory = Schema.GISCategories.Item(0)
                    Call Schema.GISCategories.Remove(GISCategory)
                    Call GISCategory.Delete()
                Loop
                Call GISList.GISDataSet.Save()
                Call SchemaId_SelectedValueChanged(sender, e)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Renames the selected schema to the text typed in the combo, saves, and rebinds so the new
    ''' name is shown while the same schema stays selected.
    ''' </summary>
    Private Sub bSaveStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bSaveStyle.Click
        Try
            If IsNothing(SchemaId.SelectedValue) Then Exit Sub
            Dim Schema As GISSchema = SchemaId.SelectedItem.DataBoundItem
            Schema.Schema = SchemaId.Text

            Call GISList.GISDataSet.Save()
            SchemaId.DataSource = Nothing
            SchemaId.ValueMember = "SchemaId"
            SchemaId.DisplayMember = "Schema"
            SchemaId.DataSource = GISList.GISSchemas
            SchemaId.SelectedValue = Schema.SchemaId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the selected schema's categories with the method matching the chosen category type,
    ''' using the first definition as updated by bSave_Click.
    ''' </summary>
    Private Sub bRecalc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bRecalc.Click
        Try
            Call bSave_Click(sender, e)

            Dim Schema As GISSchema = SchemaId.SelectedItem.DataBoundItem
            Dim GISDef As GISDefinition = GIS.GISDefinitions(0)

            If IsNothing(Schema) Then Exit Sub
            If CategoryType.SelectedValue = GIS.CategoryTypeDef.Individual Then
                Call Schema.CreateIndividualCategories(GISDef)
            ElseIf CategoryType.SelectedValue = GIS.CategoryTypeDef.GetCategoriesRangeEqualInterval Then
                Call Schema.GetCategoriesRangeEqualInterval(GISDef)
            ElseIf CategoryType.SelectedValue = GIS.CategoryTypeDef.GetCategoriesRangeEqualCount Then
                Call Schema.GetCategoriesRangeEqualCount(GISDef)
            End If

            Call SchemaId_SelectedValueChanged(sender, e)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub pgCylinder_Paint(sender As Object, e As PaintEventArgs) Handles pgCylinder.Paint

    End Sub
    Private Sub bGetGISFile_Click(sender As Object, e As EventArgs) Handles bGetGISFile.Click
        Try

            ' The filter follows the current format, e.g. GISExt "Tab" gives "GIS File
            ' (*.Tab)|*.Tab".
            OpenFileDialog.Filter = "GIS File (*." & GISExt & ")|*." & GISExt

            ' Set the file name
            OpenFileDialog.FileName = FileName
            OpenFileDialog.Multiselect = False
            ' CheckFileExists is False so the user can type the name of an output file that does
            ' not exist yet.
            OpenFileDialog.CheckFileExists = False

            ' Process input if the user clicked OK.
            If OpenFileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            FileName = OpenFileDialog.FileName

            If FileName <> "" Then
                GISFile.Text = FileName
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub CategoriesGrid_UserDeletingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles CategoriesGrid.UserDeletingRow
        ' Removes the category's stored record when the user deletes its grid row; it reads
        ' CurrentRow, so the row being deleted must be the current one.
        Dim Category As GISCategory = CategoriesGrid.CurrentRow.DataBoundItem
        Call Category.Delete()
    End Sub
    Private Sub CategoryType_SelectedValueChanged(sender As Object, e As EventArgs) Handles CategoryType.SelectedValueChanged
        ' A new category type changes which categories apply, so the schema view is refreshed.
        Call SchemaId_SelectedValueChanged(sender, e)
    End Sub
#End Region

#Region "Maps"
    ''' <summary>
    ''' Loads the map for the selected MapId, lists its visible groups ordered by Sequence and shows
    ''' the database short name; any exception is dropped without a message.
    ''' </summary>
    Private Sub MapList_SelectedValueChanged(sender As Object, e As EventArgs) Handles MapList.SelectedValueChanged
        Dim MapId As Guid
        Try
            MapId = MapList.SelectedItem.DataBoundItem("MapId")
            Map = New Map(Sys.ConnectMap, MapId, GlobalSettings.DBList, Sys)
            MapGroupList.DataSource = Map.MapGroups.Where(Function(MapGroup As MapGroup) MapGroup.Hidden = False).OrderBy(Function(MapGroup As MapGroup) MapGroup.Sequence)
            MapGroupList.ValueMember = "GroupId"
            MapGroupList.DisplayMember = "GroupName"
            MapGroupList.Text = FormData.DB.DBShort

        Catch ex As Exception
        End Try
    End Sub
#End Region
#End Region
End Class
