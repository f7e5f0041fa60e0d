' Copies drawing-definition objects into Telerik RadPropertyStore objects for editing in a
' property grid, and copies edited values back. Each builder function flattens one object's fields
' into named, typed PropertyStoreItem entries grouped by category text, then clears RadTextBox.
' The matching "Get" routine looks the same item names up, converts each value back to the field's
' type, and calls the object's Save. The two sides are tied only by identical name strings, so
' renaming an item on one side breaks the other. Any exception is shown in a message box; builders
' then return Nothing instead of a store.
Imports System.ComponentModel
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Utilities
Imports SystemUtilities2
Imports DBUtilities
Imports JupiterUtilities3
Imports DrawUtilities2
Imports ReportUtilities2
Imports MetaDataUtilities2
Imports LogUtilities
Imports ProjectionUtilities

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds the store for a whole drawing: fixed general and scale items first, then form data,
    ''' then six items per parameter. The numeric prefixes on category text ("01. General", "02.
    ''' Scale", "03. Form Data") make the groups sort in that order as plain strings.
    ''' </summary>
    Private Function DrawPropertyStore(Draw As DrawUtilities2.Draw) As RadPropertyStore
        Try
            Dim ps As New RadPropertyStore
            ' DrawingId is shown, but GetDrawPropertyStore does not copy it back, so editing it in
            ' the grid has no effect on Draw.
            ps.Add(New PropertyStoreItem(GetType(System.Guid), "DrawingId", Draw.DrawingId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", Draw.Sequence, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Drawing", Draw.Drawing, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Title", Draw.Title, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "DrawingTypeId", Draw.DrawingTypeId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "DrawingModeId", Draw.DrawingModeId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Setup", Draw.Setup, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "AvailableSetups", Draw.AvailableSetups, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "BlackAndWhite", Draw.BlackAndWhite, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Print", Draw.Print, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "FileMask", Draw.FileMask, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Legend", Draw.Legend, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Table", Draw.Table, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "HorzScale", Draw.HorzScale, "", "02. Scale"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "HorzScaleRequired", Draw.HorzScaleRequired, "", "02. Scale"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "VertScale", Draw.VertScale, "", "02. Scale"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "VertScaleRequired", Draw.VertScaleRequired, "", "02. Scale"))

            ' The helper adds the form-data items into the same store. Items are later read back
            ' by name, so these names must not collide with the general or parameter names added
            ' here.
            PropertyStoreAddFormData(ps, Draw.FormData, "03. Form Data")

            ' Each parameter gets six items whose names carry its ParameterId. For example,
            ' ParameterId 7 gives "Parameter7", "Caption7", "Datatype7", "Value7", "Description7"
            ' and "Combo7", all under the category "Parameter 7". The reader rebuilds the same
            ' names, so each id must be unique within Draw.Parameters.
            For Each Parameter As MetaDataUtilities2.metaParameter In Draw.Parameters
                ps.Add(New PropertyStoreItem(GetType(String), "Parameter" & Parameter.ParameterId.ToString, Parameter.Parameter, "", "Parameter " & Parameter.ParameterId.ToString))
                ps.Add(New PropertyStoreItem(GetType(String), "Caption" & Parameter.ParameterId.ToString, Parameter.Caption, "", "Parameter " & Parameter.ParameterId.ToString))
                ps.Add(New PropertyStoreItem(GetType(String), "Datatype" & Parameter.ParameterId.ToString, Parameter.DataType, "", "Parameter " & Parameter.ParameterId.ToString))
                ' The value is offered in the grid as a String item, but the reader assigns it
                ' back without CStr, as the raw object.
                ps.Add(New PropertyStoreItem(GetType(String), "Value" & Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " & Parameter.ParameterId.ToString))
                ps.Add(New PropertyStoreItem(GetType(String), "Description" & Parameter.ParameterId.ToString, Parameter.Description, "", "Parameter " & Parameter.ParameterId.ToString))
                ps.Add(New PropertyStoreItem(GetType(String), "Combo" & Parameter.ParameterId.ToString, Parameter.Combo, "", "Parameter " & Parameter.ParameterId.ToString))
            Next
            ' Every builder clears this text box before returning its store.
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads every editable drawing field back from a store made by DrawPropertyStore and then
    ''' persists the drawing. Fields are assigned one at a time. If a conversion fails partway, for
    ''' example CInt on "abc" for DrawingTypeId, the fields already assigned stay changed on Draw,
    ''' Save is skipped, and only a message box reports it.
    ''' </summary>
    Public Sub GetDrawPropertyStore(ps As RadPropertyStore, Draw As DrawUtilities2.Draw)
        Try
            Draw.Sequence = CInt(ps("Sequence").Value)
            Draw.Drawing = CStr(ps("Drawing").Value)
            Draw.Title = CStr(ps("Title").Value)
            Draw.DrawingTypeId = CInt(ps("DrawingTypeId").Value)
            Draw.DrawingModeId = CInt(ps("DrawingModeId").Value)
            Draw.Setup = CStr(ps("Setup").Value)
            Draw.AvailableSetups = CStr(ps("AvailableSetups").Value)
            Draw.BlackAndWhite = CBool(ps("BlackAndWhite").Value)
            Draw.Print = CBool(ps("Print").Value)
            Draw.FileMask = CStr(ps("FileMask").Value)
            Draw.Legend = CStr(ps("Legend").Value)
            Draw.Table = CStr(ps("Table").Value)
            ' The grid item is typed Single, but the value is converted with CDbl before
            ' assignment.
            Draw.HorzScale = CDbl(ps("HorzScale").Value)
            Draw.HorzScaleRequired = CBool(ps("HorzScaleRequired").Value)
            Draw.VertScale = CDbl(ps("VertScale").Value)
            Draw.VertScaleRequired = CBool(ps("VertScaleRequired").Value)

            ' Must stay paired with PropertyStoreAddFormData so the same item names are read back.
            PropertyStoreGetFormData(ps, Draw.FormData)

            ' The loop walks the drawing's current parameter list, not the store. The store
            ' therefore has to come from this same set of parameters; otherwise a name such as
            ' "Value7" is looked up for an id that was never added.
            For Each Parameter As MetaDataUtilities2.metaParameter In Draw.Parameters
                Parameter.Parameter = CStr(ps("Parameter" & Parameter.ParameterId.ToString).Value)
                Parameter.Caption = CStr(ps("Caption" & Parameter.ParameterId.ToString).Value)
                Parameter.DataType = CStr(ps("Datatype" & Parameter.ParameterId.ToString).Value)
                Parameter.Value = ps("Value" & Parameter.ParameterId.ToString).Value
                Parameter.Description = CStr(ps("Description" & Parameter.ParameterId.ToString).Value)
                Parameter.Combo = CStr(ps("Combo" & Parameter.ParameterId.ToString).Value)
            Next
            ' Save runs only after every field and parameter has been copied without an exception.
            Draw.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the store for one data table of a drawing: identity, SQL source, literal values, and
    ''' the master/child relation columns.
    ''' </summary>
    Private Function DrawTablePropertyStore(DrawTable As DrawUtilities2.DrawTable) As RadPropertyStore
        Try
            Dim ps As New RadPropertyStore
            ps.Add(New PropertyStoreItem(GetType(System.Guid), "BlockId", DrawTable.BlockId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Guid), "TableId", DrawTable.TableId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Table", DrawTable.Table, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "Sequence", DrawTable.Sequence, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Description", DrawTable.Description, "", "01. General"))

            ps.Add(New PropertyStoreItem(GetType(System.String), "SQL", DrawTable.SQL, "", "02. Data"))
            ' The Values object is exposed only through its Text, as one editable string.
            ps.Add(New PropertyStoreItem(GetType(System.String), "Values", DrawTable.Values.Text, "", "02. Data"))

            ps.Add(New PropertyStoreItem(GetType(System.String), "MasterTable", DrawTable.MasterTable, "", "03. Relation"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "MasterColumn", DrawTable.MasterColumn, "", "03. Relation"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "ChildColumn", DrawTable.ChildColumn, "", "03. Relation"))

            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawTable.Active, "", "05. Misc."))

            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike the drawing reader, this one also writes the two Guid ids back. CType unboxes each
    ''' value as a Guid.
    ''' </summary>
    Private Sub GetDrawTablePropertyStore(ps As RadPropertyStore, DrawTable As DrawUtilities2.DrawTable)
        Try
            DrawTable.BlockId = CType(ps("BlockId").Value, System.Guid)
            DrawTable.TableId = CType(ps("TableId").Value, System.Guid)
            ' Trim removes leading and trailing spaces, so "  T1 " is stored as "T1". The other
            ' text fields are kept as typed.
            DrawTable.Table = Trim(CStr(ps("Table").Value))
            DrawTable.Sequence = CInt(ps("Sequence").Value)
            DrawTable.Description = CStr(ps("Description").Value)

            DrawTable.SQL = CStr(ps("SQL").Value)
            DrawTable.Values.Text = CStr(ps("Values").Value)

            DrawTable.MasterTable = CStr(ps("MasterTable").Value)
            DrawTable.MasterColumn = CStr(ps("MasterColumn").Value)
            DrawTable.ChildColumn = CStr(ps("ChildColumn").Value)

            DrawTable.Active = CBool(ps("Active").Value)
            ' Persists the table only after all fields have been assigned.
            DrawTable.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the small four-item store for a drawing block, all in one category.
    ''' </summary>
    Private Function DrawBlockPropertyStore(DrawBlock As DrawUtilities2.DrawBlock) As RadPropertyStore
        Try
            Dim ps As New RadPropertyStore
            ps.Add(New PropertyStoreItem(GetType(System.Guid), "BlockId", DrawBlock.BlockId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "BlockName", DrawBlock.BlockName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "Description", DrawBlock.Description, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawBlock.Active, "", "01. General"))
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies the block's id, name, description and active flag back, then saves the block.
    ''' </summary>
    Private Sub GetDrawBlockPropertyStore(ps As RadPropertyStore, DrawBlock As DrawUtilities2.DrawBlock)
        Try
            DrawBlock.BlockId = CType(ps("BlockId").Value, System.Guid)
            DrawBlock.BlockName = CStr(ps("BlockName").Value)
            DrawBlock.Description = CStr(ps("Description").Value)
            DrawBlock.Active = CBool(ps("Active").Value)
            DrawBlock.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the frame store. Each of the two frames is described by two corner points, p1 and p2,
    ''' plus a style id. Page size, paging flags, section sizes, grid display and layer go under
    ''' "03. Misc".
    ''' </summary>
    Private Function DrawFramePropertyStore(DrawFrame As DrawUtilities2.DrawFrame) As RadPropertyStore
        Try
            Dim ps As New RadPropertyStore

            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayOuterFrame", DrawFrame.DisplayOuterFrame, "", "01. Outer Frame"))
            ' Names such as "OuterFrame.p1.X" are flat keys; the dots do not nest anything. The
            ' reader must use exactly the same spelling.
            ps.Add(New PropertyStoreItem(GetType(System.Single), "OuterFrame.p1.X", DrawFrame.OuterFrame.p1.X, "", "01. Outer Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "OuterFrame.p1.Y", DrawFrame.OuterFrame.p1.Y, "", "01. Outer Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "OuterFrame.p2.X", DrawFrame.OuterFrame.p2.X, "", "01. Outer Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "OuterFrame.p2.Y", DrawFrame.OuterFrame.p2.Y, "", "01. Outer Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "OuterFrame.StyleId", DrawFrame.OuterFrame.StyleId, "", "01. Outer Frame"))

            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayInnerFrame", DrawFrame.DisplayInnerFrame, "", "02. Inner Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "InnerFrame.p1.X", DrawFrame.InnerFrame.p1.X, "", "02. Inner Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "InnerFrame.p1.Y", DrawFrame.InnerFrame.p1.Y, "", "02. Inner Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "InnerFrame.p2.X", DrawFrame.InnerFrame.p2.X, "", "02. Inner Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "InnerFrame.p2.Y", DrawFrame.InnerFrame.p2.Y, "", "02. Inner Frame"))
            ps.Add(New PropertyStoreItem(GetType(System.Int32), "InnerFrame.StyleId", DrawFrame.InnerFrame.StyleId, "", "02. Inner Frame"))
            ' PageWidth, PageHeight, SectionX and SectionY are plain Single values. Nothing in
            ' this code limits their range or sign.
            ps.Add(New PropertyStoreItem(GetType(System.Single), "PageWidth", DrawFrame.PageWidth, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "PageHeight", DrawFrame.PageHeight, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "GeneratePages", DrawFrame.GeneratePages, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayPageBreaks", DrawFrame.DisplayPageBreaks, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "FitWidth", DrawFrame.FitWidth, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "FitHeight", DrawFrame.FitHeight, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "SectionX", DrawFrame.SectionX, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Single), "SectionY", DrawFrame.SectionY, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "DisplayDesignGrid", DrawFrame.DisplayDesignGrid, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawFrame.CADLayer, "", "03. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Visible", DrawFrame.Visible, "", "03. Misc"))

            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the frame back in the same grouping as the builder: outer frame, inner frame, page and
    ''' section settings, then display and layer.
    ''' </summary>
    Private Sub GetDrawFramePropertyStore(ps As RadPropertyStore, DrawFrame As DrawUtilities2.DrawFrame)
        Try
            DrawFrame.DisplayOuterFrame = CBool(ps("DisplayOuterFrame").Value)
            ' Each corner coordinate is converted with CSng, matching the Single type used when
            ' the item was added.
            DrawFrame.OuterFrame.p1.X = CSng(ps("OuterFrame.p1.X").Value)
            DrawFrame.OuterFrame.p1.Y = CSng(ps("OuterFrame.p1.Y").Value)
            DrawFrame.OuterFrame.p2.X = CSng(ps("OuterFrame.p2.X").Value)
            DrawFrame.OuterFrame.p2.Y = CSng(ps("OuterFrame.p2.Y").Value)
            DrawFrame.OuterFrame.StyleId = CInt(ps("OuterFrame.StyleId").Value)

            DrawFrame.DisplayInnerFrame = CBool(ps("DisplayInnerFrame").Value)
            DrawFrame.InnerFrame.p1.X = CSng(ps("InnerFrame.p1.X").Value)
            DrawFrame.InnerFrame.p1.Y = CSng(ps("InnerFrame.p1.Y").Value)
            DrawFrame.InnerFrame.p2.X = CSng(ps("InnerFrame.p2.X").Value)
            DrawFrame.InnerFrame.p2.Y = CSng(ps("InnerFrame.p2.Y").Value)
            DrawFrame.InnerFrame.StyleId = CInt(ps("InnerFrame.StyleId").Value)

            DrawFrame.PageWidth = CSng(ps("PageWidth").Value)
            DrawFrame.PageHeight = CSng(ps("PageHeight").Value)
            DrawFrame.GeneratePages = CBool(ps("GeneratePages").Value)
            DrawFrame.DisplayPageBreaks = CBool(ps("DisplayPageBreaks").Value)
            DrawFrame.FitWidth = CBool(ps("FitWidth").Value)
            DrawFrame.FitHeight = CBool(ps("FitHeight").Value)
            DrawFrame.SectionX = CSng(ps("SectionX").Value)
            DrawFrame.SectionY = CSng(ps("SectionY").Value)

            DrawFrame.DisplayDesignGrid = CBool(ps("DisplayDesignGrid").Value)
            DrawFrame.CADLayer = CStr(ps("CADLayer").Value)

            DrawFrame.Visible = CBool(ps("Visible").Value)

            ' Save is reached only when every conversion above succeeded.
            DrawFrame.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the footer store from four sub-objects through shared helpers, then adds layer and
    ''' flags. Categories here start at "02.", and the misc items sit under "06. Misc".
    ''' </summary>
    Private Function DrawFooterPropertyStore(DrawFooter As DrawUtilities2.DrawFooter) As RadPropertyStore
        Try
            Dim ps As New RadPropertyStore

            PropertyStoreAddDrawSym(ps, DrawFooter.Symbol, "02. Symbol")
            ' Continuation and PageText both go through the same text helper into one store. The
            ' reader calls PropertyStoreGetDrawTxt for them in this same order.
            PropertyStoreAddDrawTxt(ps, DrawFooter.Continuation, "03. Continuation")
            PropertyStoreAddDrawTxt(ps, DrawFooter.PageText, "04. PageText")
            PropertyStoreAddDrawLogo(ps, DrawFooter.Logo, "05. Logo")
            ps.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawFooter.CADLayer, "", "06. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Visible", DrawFooter.Visible, "", "06. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawFooter.Active, "", "06. Misc"))
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirrors DrawFooterPropertyStore: the symbol, the two texts and the logo are read back
    ''' through the matching helpers, then layer and flags, then Save.
    ''' </summary>
    Private Sub GetDrawFooterPropertyStore(ps As RadPropertyStore, DrawFooter As DrawUtilities2.DrawFooter)
        Try
            PropertyStoreGetDrawSym(ps, DrawFooter.Symbol)
            PropertyStoreGetDrawTxt(ps, DrawFooter.Continuation)
            PropertyStoreGetDrawTxt(ps, DrawFooter.PageText)
            PropertyStoreGetDrawLogo(ps, DrawFooter.Logo)
            ' These three names are the same ones the builder adds under "06. Misc".
            DrawFooter.CADLayer = CStr(ps("CADLayer").Value)
            DrawFooter.Visible = CBool(ps("Visible").Value)
            DrawFooter.Active = CBool(ps("Active").Value)
            DrawFooter.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the header store with the same helpers, item names and categories as the footer
    ''' store, so either object shows the same layout in the grid.
    ''' </summary>
    Private Function DrawHeaderPropertyStore(DrawHeader As DrawUtilities2.DrawHeader) As RadPropertyStore
        Try
            Dim ps As New RadPropertyStore

            PropertyStoreAddDrawSym(ps, DrawHeader.Symbol, "02. Symbol")
            PropertyStoreAddDrawTxt(ps, DrawHeader.Continuation, "03. Continuation")
            PropertyStoreAddDrawTxt(ps, DrawHeader.PageText, "04. PageText")
            PropertyStoreAddDrawLogo(ps, DrawHeader.Logo, "05. Logo")
            ' Layer, visibility and active flag use the same names as in the footer store.
            ps.Add(New PropertyStoreItem(GetType(System.String), "CADLayer", DrawHeader.CADLayer, "", "06. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Visible", DrawHeader.Visible, "", "06. Misc"))
            ps.Add(New PropertyStoreItem(GetType(System.Boolean), "Active", DrawHeader.Active, "", "06. Misc"))
            RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

End Class
