' Builds Telerik property-grid stores for six kinds of project object and, for five of them,
' copies edited values back and saves. Each builder creates a new RadPropertyStore and adds one
' PropertyStoreItem per field, giving a declared type, a key name, the current value, an empty
' description and a category label. The matching Get routine reads values back from a store by
' those same key strings, assigns them to the object's members, and calls Save last. The Model
' store has no write-back routine here. Every routine catches all exceptions and shows the full
' exception text in a message box.
Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports ProjectionUtilities
Imports SQLUtilities
Imports Telerik.WinControls.UI
Imports Utilities

Partial Public Class FormMBuilderModel
    Inherits RadForm

#Region "Variables"
#End Region

#Region "Area"
    ''' <summary>
    ''' Returns a new store with every item in the "01. Data" category. The key strings are the
    ''' contract with GetAreaPropertyStore, so a key renamed here must be renamed there as well. On
    ''' any exception the full text is shown and Nothing is returned, so a caller that binds the
    ''' result gets no store.
    ''' </summary>
    Private Function AreaPropertyStore(Area As Area) As RadPropertyStore
        Try

            Dim properties As New RadPropertyStore()

            ' GetType(System.Guid) and GetType(Guid) name the same type. The declared type is the
            ' property type the item reports to the grid, and the value is a snapshot taken when
            ' the item is built.
            properties.Add(New PropertyStoreItem(GetType(System.Guid), "ProjectId", Area.ProjectId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "AreaId", Area.AreaId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Area", Area.Area, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Description", Area.Description, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Integer), "Projection", Area.Projection, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "XMin", Area.XMin, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "YMin", Area.YMin, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "XMax", Area.XMax, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "YMax", Area.YMax, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "Active", Area.Active, "", "01. Data"))

            Return properties

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads each value from ps by key and assigns it to Area, relying on implicit conversion from
    ''' Object. A missing key makes ps(...) return nothing usable, and .Value then throws, as does a
    ''' value that will not convert. If one assignment fails, the fields set before it stay changed
    ''' on the object, while Save and the fields after it are skipped.
    ''' </summary>
    Public Sub GetAreaPropertyStore(ps As RadPropertyStore, Area As Area)
        Try
            ' The identifiers are copied back too, so the ids in the store are the ones on the
            ' object when Save runs.
            Area.ProjectId = ps("ProjectId").Value
            Area.AreaId = ps("AreaId").Value

            Area.Area = ps("Area").Value
            Area.Description = ps("Description").Value
            Area.Projection = ps("Projection").Value
            Area.XMin = ps("XMin").Value
            Area.YMin = ps("YMin").Value
            Area.XMax = ps("XMax").Value
            Area.YMax = ps("YMax").Value
            Area.Active = ps("Active").Value
            ' Save runs only after all ten assignments succeed, so a partly converted object is
            ' never saved by this routine.
            Area.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Section"
    ''' <summary>
    ''' Same pattern as the Area store. It uses fifteen items, all in "01. Data", with coordinates
    ''' and stations typed as Double.
    ''' </summary>
    Private Function SectionPropertyStore(Section As Section) As RadPropertyStore
        Try

            Dim properties As New RadPropertyStore()

            properties.Add(New PropertyStoreItem(GetType(System.Guid), "ProjectId", Section.ProjectId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "SectionId", Section.SectionId, "", "01. Data"))
            ' The key is "Section" but the member is SectionName, and GetSectionPropertyStore
            ' depends on that exact key.
            properties.Add(New PropertyStoreItem(GetType(String), "Section", Section.SectionName, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Description1", Section.Description1, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Description2", Section.Description2, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Description3", Section.Description3, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Station1", Section.Station1, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Station2", Section.Station2, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Interval", Section.Interval, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "x1", Section.x1, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "y1", Section.y1, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "x2", Section.x2, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Double), "y2", Section.y2, "", "01. Data"))
            ' AlignmentId is typed as Guid, so the grid treats it as an identifier value rather
            ' than text.
            properties.Add(New PropertyStoreItem(GetType(Guid), "AlignmentId", Section.AlignmentId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "Active", Section.Active, "", "01. Data"))

            Return properties

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Each key read here matches one added by SectionPropertyStore. The key "Section" feeds
    ''' SectionName.
    ''' </summary>
    Public Sub GetSectionPropertyStore(ps As RadPropertyStore, Section As Section)
        Try
            Section.ProjectId = ps("ProjectId").Value
            Section.SectionId = ps("SectionId").Value

            Section.SectionName = ps("Section").Value
            Section.Description1 = ps("Description1").Value
            Section.Description2 = ps("Description2").Value
            Section.Description3 = ps("Description3").Value
            Section.Station1 = ps("Station1").Value
            Section.Station2 = ps("Station2").Value
            Section.Interval = ps("Interval").Value
            Section.x1 = ps("x1").Value
            Section.y1 = ps("y1").Value
            Section.x2 = ps("x2").Value
            Section.y2 = ps("y2").Value
            Section.AlignmentId = ps("AlignmentId").Value
            Section.Active = ps("Active").Value

            ' Reached only if every assignment above succeeded. Otherwise the catch shows the
            ' error and the object is left partly updated but unsaved.
            Section.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Selection"
    ''' <summary>
    ''' Smallest of the stores: two identifiers, the name, a description and the Active flag.
    ''' </summary>
    Private Function SelectionPropertyStore(Selection As Selection) As RadPropertyStore
        Try

            Dim properties As New RadPropertyStore()

            properties.Add(New PropertyStoreItem(GetType(System.Guid), "ProjectId", Selection.ProjectId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "SelectionId", Selection.SelectionId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Selection", Selection.Selection, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Description", Selection.Description, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "Active", Selection.Active, "", "01. Data"))

            Return properties

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Mirrors SelectionPropertyStore key for key, then saves.
    ''' </summary>
    Public Sub GetSelectionPropertyStore(ps As RadPropertyStore, Selection As Selection)
        Try
            Selection.ProjectId = ps("ProjectId").Value
            Selection.SelectionId = ps("SelectionId").Value

            Selection.Selection = ps("Selection").Value
            Selection.Description = ps("Description").Value
            Selection.Active = ps("Active").Value

            Selection.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Surface"
    ''' <summary>
    ''' Surface items mix Integer, Guid, String, Single and Boolean types. A value that does not
    ''' match its declared type is not checked here.
    ''' </summary>
    Private Function SurfacePropertyStore(Surface As Surface) As RadPropertyStore
        Try

            Dim properties As New RadPropertyStore()

            properties.Add(New PropertyStoreItem(GetType(Guid), "ProjectId", Surface.ProjectId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "SurfaceId", Surface.SurfaceId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Integer), "Sequence", Surface.Sequence, "", "01. Data"))
            ' The key "Surface" carries the member bag, so the grid shows bag's value under the
            ' label "Surface".
            properties.Add(New PropertyStoreItem(GetType(String), "Surface", Surface.bag, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Integer), "Projection", Surface.Projection, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "LayerId", Surface.LayerId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "TB", Surface.TB, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "Description", Surface.Description, "", "01. Data"))
            ' Distance and DefaultThickness are declared Single, whereas the Area and Section
            ' coordinates are Double.
            properties.Add(New PropertyStoreItem(GetType(Single), "Distance", Surface.Distance, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Single), "DefaultThickness", Surface.DefaultThickness, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "Terrain", Surface.Terrain, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "Base", Surface.Base, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "Active", Surface.Active, "", "01. Data"))

            Return properties

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Assigns back in the same order the items were added, then saves. All thirteen keys must be
    ''' present for Save to run.
    ''' </summary>
    Public Sub GetSurfacePropertyStore(ps As RadPropertyStore, Surface As Surface)
        Try
            Surface.ProjectId = ps("ProjectId").Value
            Surface.SurfaceId = ps("SurfaceId").Value

            Surface.Sequence = ps("Sequence").Value
            ' The "Surface" key is read back into bag, mirroring the mapping in
            ' SurfacePropertyStore.
            Surface.bag = ps("Surface").Value
            Surface.Projection = ps("Projection").Value
            Surface.LayerId = ps("LayerId").Value
            Surface.TB = ps("TB").Value
            Surface.Description = ps("Description").Value
            Surface.Distance = ps("Distance").Value
            Surface.DefaultThickness = ps("DefaultThickness").Value
            Surface.Terrain = ps("Terrain").Value
            Surface.Base = ps("Base").Value
            Surface.Active = ps("Active").Value

            Surface.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Surface Layer"
    ''' <summary>
    ''' Unlike the other stores, the first item is SurfaceId, not ProjectId. Each layer record is
    ''' identified here by SurfaceId plus SurfaceLayerId.
    ''' </summary>
    Private Function SurfaceLayerPropertyStore(SurfaceLayer As SurfaceLayer) As RadPropertyStore
        Try

            Dim properties As New RadPropertyStore()
            properties.Add(New PropertyStoreItem(GetType(Guid), "SurfaceId", SurfaceLayer.SurfaceId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "SurfaceLayerId", SurfaceLayer.SurfaceLayerId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Integer), "Sequence", SurfaceLayer.Sequence, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "LayerId", SurfaceLayer.LayerId, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(String), "TB", SurfaceLayer.TB, "", "01. Data"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "Active", SurfaceLayer.Active, "", "01. Data"))

            Return properties

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies the six SurfaceLayer keys back and saves. As in the other Get routines, any failed
    ''' conversion leaves earlier fields changed and skips Save.
    ''' </summary>
    Public Sub GetSurfaceLayerPropertyStore(ps As RadPropertyStore, SurfaceLayer As SurfaceLayer)
        Try
            SurfaceLayer.SurfaceId = ps("SurfaceId").Value
            SurfaceLayer.SurfaceLayerId = ps("SurfaceLayerId").Value

            SurfaceLayer.Sequence = ps("Sequence").Value
            SurfaceLayer.LayerId = ps("LayerId").Value
            SurfaceLayer.TB = ps("TB").Value
            SurfaceLayer.Active = ps("Active").Value

            SurfaceLayer.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Model"
    ''' <summary>
    ''' Builds a read model of the Model settings spread across seven numbered categories. The
    ''' numeric prefixes keep the groups in this order whenever the grid orders groups by name. No
    ''' routine here reads this store back into a Model, so edits made in the grid reach the object
    ''' only through code elsewhere.
    ''' </summary>
    Private Function ModelPropertyStore(Model As Model) As RadPropertyStore
        Try
            Dim properties As New RadPropertyStore()

            ' Only this store uses "01. General" for its first category instead of "01. Data".
            properties.Add(New PropertyStoreItem(GetType(Guid), "ProjectId", Model.ProjectId, "", "01. General"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "ModelId", Model.ModelId, "", "01. General"))
            properties.Add(New PropertyStoreItem(GetType(String), "Model", Model.Model, "", "01. General"))
            properties.Add(New PropertyStoreItem(GetType(String), "Type", Model.Type, "", "01. General"))
            properties.Add(New PropertyStoreItem(GetType(String), "Description", Model.Description, "", "01. General"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "sModelId", Model.sModelId, "", "01. General"))


            ' Projection is declared Long here, while the Area and Surface stores declare it
            ' Integer.
            properties.Add(New PropertyStoreItem(GetType(Long), "Projection", Model.Projection, "", "02. Extent"))
            properties.Add(New PropertyStoreItem(GetType(Double), "X1", Model.X1, "", "02. Extent"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Y1", Model.Y1, "", "02. Extent"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Z1", Model.Z1, "", "02. Extent"))
            properties.Add(New PropertyStoreItem(GetType(Double), "X2", Model.X2, "", "02. Extent"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Y2", Model.Y2, "", "02. Extent"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Z2", Model.Z2, "", "02. Extent"))
            ' WidthX() and WidthY() are computed once when the store is built. Changing X1, Y1, X2
            ' or Y2 in the grid does not refresh these two items, because each item holds a plain
            ' value.
            properties.Add(New PropertyStoreItem(GetType(Double), "WidthX", Model.WidthX(), "", "02. Extent"))
            properties.Add(New PropertyStoreItem(GetType(Double), "WidthY", Model.WidthY(), "", "02. Extent"))

            ' dX and dY sit in the "03. Cell Size" category with MaxPoints and MaxLevels.
            properties.Add(New PropertyStoreItem(GetType(Single), "dX", Model.dX, "", "03. Cell Size"))
            properties.Add(New PropertyStoreItem(GetType(Single), "dY", Model.dY, "", "03. Cell Size"))
            properties.Add(New PropertyStoreItem(GetType(Integer), "MaxPoints", Model.MaxPoints, "", "03. Cell Size"))
            properties.Add(New PropertyStoreItem(GetType(Integer), "MaxLevels", Model.MaxLevels, "", "03. Cell Size"))

            ' IgnoreBlocks is listed with the block sizes and counts, so all block settings appear
            ' together in "04. Block Size".
            properties.Add(New PropertyStoreItem(GetType(Boolean), "IgnoreBlocks", Model.IgnoreBlocks, "", "04. Block Size"))
            properties.Add(New PropertyStoreItem(GetType(Single), "BlockdX", Model.BlockdX, "", "04. Block Size"))
            properties.Add(New PropertyStoreItem(GetType(Single), "BlockdY", Model.BlockdY, "", "04. Block Size"))
            ' The block counts nBlocksX and nBlocksY are declared Single, not Integer, so the grid
            ' accepts fractional values for them.
            properties.Add(New PropertyStoreItem(GetType(Single), "nBlocksX", Model.nBlocksX, "", "04. Block Size"))
            properties.Add(New PropertyStoreItem(GetType(Single), "nBlocksY", Model.nBlocksY, "", "04. Block Size"))

            ' Declaring the item with the Interpretation type makes the enum type itself the
            ' property type, not its numeric value.
            properties.Add(New PropertyStoreItem(GetType(Interpretation), "Interpretation", Model.Interpretation, "", "06. Geology"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "SeriesId", Model.SeriesId, "", "06. Geology"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "bLayerId", Model.bLayerId, "", "06. Geology"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "ExtendToBase", Model.ExtendToBase, "", "06. Geology"))

            ' The key is "ModelDefinitionMode", but the member read is DefinitionMode. Its type is
            ' the fully qualified PointUtilities.Project.ModelDefinitionMode.
            properties.Add(New PropertyStoreItem(GetType(PointUtilities.Project.ModelDefinitionMode), "ModelDefinitionMode", Model.DefinitionMode, "", "10. Cell Definition"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "AreaId", Model.AreaId, "", "10. Cell Definition"))
            properties.Add(New PropertyStoreItem(GetType(Guid), "AlignmentId", Model.AlignmentId, "", "10. Cell Definition"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Station1", Model.Station1, "", "10. Cell Definition"))
            properties.Add(New PropertyStoreItem(GetType(Double), "Station2", Model.Station2, "", "10. Cell Definition"))
            ' Distance is declared Single, matching the Surface store's Distance item.
            properties.Add(New PropertyStoreItem(GetType(Single), "Distance", Model.Distance, "", "10. Cell Definition"))
            properties.Add(New PropertyStoreItem(GetType(Boolean), "UseLOD", Model.UseLOD, "", "10. Cell Definition"))

            ' SelectionId is the only item in "20. Selected Points", and it links the model to a
            ' Selection record by its Guid.
            properties.Add(New PropertyStoreItem(GetType(Guid), "SelectionId", Model.SelectionId, "", "20. Selected Points"))

            Return properties

        Catch ex As Exception
            ' As in the other builders, the caller receives Nothing after the message box is
            ' closed.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
#End Region

End Class
