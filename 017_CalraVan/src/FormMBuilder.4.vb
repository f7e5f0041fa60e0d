' Converts model records (grid, file, table, material, scene, light) to and from a Telerik
' RadPropertyStore so their fields can be edited in a property grid. Each builder function copies
' an entity's fields into named PropertyStoreItems grouped by category strings. Each matching
' Get... routine reads those items back by the same names, writes them onto the entity and calls
' its Save. The item names are the only link between the two halves of each pair, so a name
' changed on one side alone breaks that round trip. Errors are shown in a message box rather than
' rethrown.
Imports MBuilderUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Docking
Imports System.Data.SqlClient
Imports Telerik.WinControls.Localization
Imports DBUtilities
Imports MBuilderUtilities.mBuilder
Imports System.ComponentModel
Imports GeoAPI.Geometries
Imports SharpMap.Data.Providers
Imports CalraVan.FormMBuilder
Imports Telerik.WinControls.Primitives
Imports System.Drawing
Imports devDept.Graphics
Imports PointUtilities.Point2D
Imports devDept.Geometry

Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copies the edited values of a grid's property store onto the given mGrid and persists it.
    ''' Every name read here must exist in the store passed in, so the store has to have been built
    ''' with these exact item names.
    ''' </summary>
    Public Sub GetMGridPropertyStore(ByVal ps As RadPropertyStore, ByVal MGrid As mGrid)
        Try
            ' Each Value is an Object and is converted at runtime to the property's type. A value
            ' that cannot convert throws and jumps to the Catch, leaving the fields assigned so
            ' far changed on the entity but not saved.
            MGrid.GridId = ps.Item("GridId").Value
            MGrid.Grid = ps.Item("Grid").Value
            MGrid.Description = ps.Item("Description").Value
            MGrid.LayerName = ps.Item("LayerName").Value
            MGrid.Axis = ps.Item("Axis").Value
            MGrid.Plane = ps.Item("Plane").Value
            MGrid.StartValue = ps.Item("StartValue").Value
            MGrid.EndValue = ps.Item("EndValue").Value
            MGrid.CrossAt = ps.Item("CrossAt").Value
            MGrid.MajorGridInterval = ps.Item("MajorGridInterval").Value
            MGrid.MajorGridColor = ps.Item("MajorGridColor").Value
            MGrid.MajorGridLineType = ps.Item("MajorGridLineType").Value
            MGrid.MajorGridLineWeight = ps.Item("MajorGridLineWeight").Value
            MGrid.MinorGridInterval = ps.Item("MinorGridInterval").Value
            MGrid.MinorGridColor = ps.Item("MinorGridColor").Value
            MGrid.MinorGridLineType = ps.Item("MinorGridLineType").Value
            MGrid.MinorGridLineWeight = ps.Item("MinorGridLineWeight").Value
            MGrid.TextHeight = ps.Item("TextHeight").Value
            MGrid.TextColor = ps.Item("TextColor").Value
            MGrid.Active = ps.Item("Active").Value

            ' Save runs only after all twenty fields were read without error, so a failure never
            ' persists a half-read grid.
            MGrid.Save()


        Catch ex As Exception
            ' The full exception text, including the stack trace, goes to the user, and the caller
            ' gets no signal that the save did not happen.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the editable property store for an mFile, with identity and display fields under "01.
    ''' General" and layer options under "10. Layer Settings". The numeric prefixes make the
    ''' categories sort in that order in the grid. Returns Nothing if any step throws.
    ''' </summary>
    Private Function MFilePropertyStore(ByVal MFile As mFile) As RadPropertyStore
        Try
            ' A new store is created on every call, so edits are held in that store until
            ' GetMFilePropertyStore copies them back.
            Dim ps = New Telerik.WinControls.UI.RadPropertyStore
            ' The declared type of each item, here Guid, lets the property grid choose an editor
            ' and hold the value as that type.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "BlockId", MFile.BlockId, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "FileId", MFile.FileId, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Int32), "Sequence", MFile.Sequence, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "File", MFile.File, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Description", MFile.Description, "", "01. General"))
            ' The item key is "Filename" while the entity property is FileName, and
            ' GetMFilePropertyStore reads the same "Filename" key, so the two must be renamed
            ' together.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Filename", MFile.FileName, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Boolean), "Visible", MFile.Visible, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Boolean), "Active", MFile.Active, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Boolean), "MergeIntoLayer", MFile.MergeIntoLayer, "", "10. Layer Settings"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "LayerName", MFile.LayerName, "", "10. Layer Settings"))
            ' Typing the item as System.Drawing.Color gives the grid a color editor, and the value
            ' comes back as a Color for MFile.Color.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Drawing.Color), "Color", MFile.Color, "", "10. Layer Settings"))
            ' Opacity is held as Int32, so a stored value of 80 returns as the boxed integer 80
            ' and is unboxed into MFile.Opacity.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Int32), "Opacity", MFile.Opacity, "", "10. Layer Settings"))

            ' Clears the form's RadTextBox each time a store is built.
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Callers must handle Nothing, because a store is returned only when every item was
            ' added without error.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the edited file store back onto MFile and saves it. It reads the twelve keys that
    ''' MFilePropertyStore adds.
    ''' </summary>
    Public Sub GetMFilePropertyStore(ByVal ps As RadPropertyStore, ByVal MFile As mFile)
        Try

            ' BlockId and FileId are copied back as well, so an edit to these Guid items in the
            ' grid changes the entity's identity before Save.
            MFile.BlockId = ps.Item("BlockId").Value
            MFile.FileId = ps.Item("FileId").Value
            MFile.Sequence = ps.Item("Sequence").Value
            MFile.File = ps.Item("File").Value
            MFile.Description = ps.Item("Description").Value
            MFile.FileName = ps.Item("Filename").Value
            MFile.Visible = ps.Item("Visible").Value
            MFile.Active = ps.Item("Active").Value
            MFile.MergeIntoLayer = ps.Item("MergeIntoLayer").Value
            MFile.LayerName = ps.Item("LayerName").Value
            MFile.Color = ps.Item("Color").Value
            MFile.Opacity = ps.Item("Opacity").Value

            ' Reached only if every key was found and converted.
            MFile.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#Region "MTable"
    ''' <summary>
    ''' Builds the store for an mTable, grouping identity under "01. General", the data mapping
    ''' fields (SQL, DBTable, key and parent reference columns, FormRelationId) under "02. Data",
    ''' and Active under "10. Misc".
    ''' </summary>
    Private Function MTablePropertyStore(ByVal MTable As mTable) As RadPropertyStore
        Try
            Dim ps = New Telerik.WinControls.UI.RadPropertyStore

            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "BlockId", MTable.BlockId, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "TableId", MTable.TableId, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Int32), "Sequence", MTable.Sequence, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Table", MTable.Table, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Description", MTable.Description, "", "01. General"))
            ' SQL is a plain String item, so the grid edits it as free text with no check that it
            ' is valid.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "SQL", MTable.SQL, "", "02. Data"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "DBTable", MTable.DBTable, "", "02. Data"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "KeyColumn", MTable.KeyColumn, "", "02. Data"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "ParentTable", MTable.ParentTable, "", "02. Data"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "RefColumn", MTable.RefColumn, "", "02. Data"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "ParentRefColumn", MTable.ParentRefColumn, "", "02. Data"))
            ' FormRelationId is a Guid, so the grid only accepts text that parses as a Guid.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "FormRelationId", MTable.FormRelationId, "", "02. Data"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Boolean), "Active", MTable.Active, "", "10. Misc"))
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the table store back and saves the mTable. It looks items up by name, so reading SQL
    ''' after FormRelationId instead of in the builder's order has no effect on the result.
    ''' </summary>
    Public Sub GetMTablePropertyStore(ByVal ps As RadPropertyStore, ByVal MTable As mTable)
        Try
            MTable.BlockId = ps.Item("BlockId").Value
            MTable.TableId = ps.Item("TableId").Value
            MTable.Sequence = ps.Item("Sequence").Value
            MTable.Table = ps.Item("Table").Value
            MTable.Description = ps.Item("Description").Value
            MTable.DBTable = ps.Item("DBTable").Value
            MTable.KeyColumn = ps.Item("KeyColumn").Value
            MTable.ParentTable = ps.Item("ParentTable").Value
            MTable.RefColumn = ps.Item("RefColumn").Value
            MTable.ParentRefColumn = ps.Item("ParentRefColumn").Value
            MTable.FormRelationId = ps.Item("FormRelationId").Value
            MTable.SQL = ps.Item("SQL").Value
            MTable.Active = ps.Item("Active").Value

            ' Save follows all thirteen assignments, so the table is persisted only when every
            ' read succeeds.
            MTable.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "MMaterial"

    ''' <summary>
    ''' Builds the store for an mMaterial, with identity under "01. General", the Base64 image text
    ''' under "02. Image" and the dimension and scale doubles under "05. Size and Scale".
    ''' </summary>
    Private Function MMaterialPropertyStore(ByVal MMaterial As mMaterial) As RadPropertyStore
        Try
            Dim ps = New Telerik.WinControls.UI.RadPropertyStore
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "MaterialId", MMaterial.MaterialId, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Int32), "Sequence", MMaterial.Sequence, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Material", MMaterial.Material, "", "01. General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Description", MMaterial.Description, "", "01. General"))
            ' Base64 is exposed as an ordinary String item, so the grid shows and edits the
            ' encoded image text directly.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Base64", MMaterial.Base64, "", "02. Image"))
            ' Width, Height, ScaleX and ScaleY are Double items, so values such as 1.5 keep their
            ' fractional part through the round trip.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "Width", MMaterial.Width, "", "05. Size and Scale"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "Height", MMaterial.Height, "", "05. Size and Scale"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "ScaleX", MMaterial.ScaleX, "", "05. Size and Scale"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "ScaleY", MMaterial.ScaleY, "", "05. Size and Scale"))

            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies the nine material items back onto MMaterial in name order and saves it.
    ''' </summary>
    Public Sub GetMMaterialPropertyStore(ByVal ps As RadPropertyStore, ByVal MMaterial As mMaterial)
        Try
            MMaterial.MaterialId = ps.Item("MaterialId").Value
            MMaterial.Sequence = ps.Item("Sequence").Value
            MMaterial.Material = ps.Item("Material").Value
            MMaterial.Description = ps.Item("Description").Value
            ' The Base64 text is copied back unchanged, so whatever was typed into the grid is
            ' what Save receives.
            MMaterial.Base64 = ps.Item("Base64").Value
            MMaterial.Width = ps.Item("Width").Value
            MMaterial.Height = ps.Item("Height").Value
            MMaterial.ScaleX = ps.Item("ScaleX").Value
            MMaterial.ScaleY = ps.Item("ScaleY").Value

            ' Skipped when any earlier assignment throws, leaving the material partly updated in
            ' memory but unsaved.
            MMaterial.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds the store for an mScene with its five fields under the "01.General" category. The
    ''' category name is written without the space used in the other builders, and the grid groups
    ''' categories by their exact strings.
    ''' </summary>
    Private Function MScenePropertyStore(ByVal MScene As mScene) As RadPropertyStore
        Try
            Dim ps = New Telerik.WinControls.UI.RadPropertyStore

            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "SceneId", MScene.SceneId, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Int32), "SceneNo", MScene.SceneNo, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Scene", MScene.Scene, "", "01.General"))
            ' AmbientLight is typed as Color so the grid offers a color picker for the scene's
            ' ambient light.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Drawing.Color), "AmbientLight", MScene.AmbientLight, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Boolean), "Active", MScene.Active, "", "01.General"))
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads the five scene items back into mScene and saves it.
    ''' </summary>
    Public Sub GetMScenePropertyStore(ByVal ps As RadPropertyStore, ByVal mScene As mScene)
        Try

            ' SceneId is copied back too, so an edited Guid in the grid changes the scene's key
            ' before Save.
            mScene.SceneId = ps.Item("SceneId").Value
            mScene.SceneNo = ps.Item("SceneNo").Value
            mScene.Scene = ps.Item("Scene").Value
            mScene.AmbientLight = ps.Item("AmbientLight").Value
            mScene.Active = ps.Item("Active").Value
            ' Save runs only after all five values converted.
            mScene.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the store for an mLight, with every field under "01.General": identity, light type,
    ''' colors, position and direction vectors, spot settings, attenuation terms, shadow and active
    ''' flags.
    ''' </summary>
    Private Function MLightPropertyStore(ByVal Mlight As mLight) As RadPropertyStore
        Try
            Dim ps = New Telerik.WinControls.UI.RadPropertyStore


            ' SceneId is the first item, so the light's owning scene can be edited alongside the
            ' light's own fields.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "SceneId", Mlight.SceneId, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Guid), "LightId", Mlight.LightId, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Int32), "LightNo", Mlight.LightNo, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.String), "Light", Mlight.Light, "", "01.General"))
            ' Typing Type as devDept.Graphics.lightType lets the grid show that enum's values, and
            ' the value reads back as that enum.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(devDept.Graphics.lightType), "Type", Mlight.Type, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Drawing.Color), "Color", Mlight.Color, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Drawing.Color), "ColorSpecular", Mlight.ColorSpecular, "", "01.General"))
            ' Position and direction are stored as three separate Double components each (X, Y, Z)
            ' rather than as one vector item.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "PositionX", Mlight.PositionX, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "PositionY", Mlight.PositionY, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "PositionZ", Mlight.PositionZ, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "DirectionX", Mlight.DirectionX, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "DirectionY", Mlight.DirectionY, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "DirectionZ", Mlight.DirectionZ, "", "01.General"))
            ' SpotExponent is Int32 while SpotHalfAngle is Single, so the grid keeps the exponent
            ' whole and the half-angle as a single-precision number.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Int32), "SpotExponent", Mlight.SpotExponent, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Single), "SpotHalfAngle", Mlight.SpotHalfAngle, "", "01.General"))
            ' The constant, linear and quadratic attenuation terms are separate Double items and
            ' are edited independently of one another.
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "ConstantAttenuation", Mlight.ConstantAttenuation, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "LinearAttenuation", Mlight.LinearAttenuation, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Double), "QuadraticAttenuation", Mlight.QuadraticAttenuation, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Boolean), "Shadow", Mlight.Shadow, "", "01.General"))
            ps.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(System.Boolean), "Active", Mlight.Active, "", "01.General"))
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies all twenty light items back onto Mlight and saves it, using the same keys as
    ''' MLightPropertyStore.
    ''' </summary>
    Public Sub GetMLightPropertyStore(ByVal ps As RadPropertyStore, ByVal Mlight As mLight)
        Try
            Mlight.SceneId = ps.Item("SceneId").Value
            Mlight.LightId = ps.Item("LightId").Value
            Mlight.LightNo = ps.Item("LightNo").Value
            Mlight.Light = ps.Item("Light").Value
            ' The boxed lightType value converts back to the enum property. A value outside the
            ' conversion throws and ends in the Catch.
            Mlight.Type = ps.Item("Type").Value
            Mlight.Color = ps.Item("Color").Value
            Mlight.ColorSpecular = ps.Item("ColorSpecular").Value
            Mlight.PositionX = ps.Item("PositionX").Value
            Mlight.PositionY = ps.Item("PositionY").Value
            Mlight.PositionZ = ps.Item("PositionZ").Value
            Mlight.DirectionX = ps.Item("DirectionX").Value
            Mlight.DirectionY = ps.Item("DirectionY").Value
            Mlight.DirectionZ = ps.Item("DirectionZ").Value
            Mlight.SpotExponent = ps.Item("SpotExponent").Value
            Mlight.SpotHalfAngle = ps.Item("SpotHalfAngle").Value
            Mlight.ConstantAttenuation = ps.Item("ConstantAttenuation").Value
            Mlight.LinearAttenuation = ps.Item("LinearAttenuation").Value
            Mlight.QuadraticAttenuation = ps.Item("QuadraticAttenuation").Value
            Mlight.Shadow = ps.Item("Shadow").Value
            Mlight.Active = ps.Item("Active").Value

            ' Persists the light only after every item was read and converted.
            Mlight.Save()

        Catch ex As Exception
            ' Shows the exception and returns normally, so the caller cannot tell whether the
            ' light was saved.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
