' Part of the report editor form: it opens the SQL manager for a column row, reloads the report
' definition, and moves report, footer and header fields to and from property-grid stores.
' RefreshDefinition reloads the report by its id and rebuilds the parameter window, tree, styles
' and page sizes, then selects the same tree item again. Each store builder adds items under fixed
' key names, and the matching reader looks those keys up again before calling Save, so builder and
' reader must stay in step. Option Compare Text makes every string comparison here
' case-insensitive, so "columnswindow" or a DataType of "integer" still match.
Option Compare Text

Imports MetaDataUtilities2
Imports SystemUtilities2
Imports ReportUtilities2

Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Acts only when a tree node is selected, its Tag is a ReportTable, the active dock window is
    ''' the columns window and the columns grid has a current row; otherwise it returns without
    ''' doing anything.
    ''' </summary>
    Public Sub EditRowsource()
        Try
            Dim cWindow As DockWindow = Me.RadDock.ActiveWindow
            Dim cNode As RadTreeNode = Me.ReportTreeView.SelectedNode
            If IsNothing(cNode) Then Exit Sub
            ' AndAlso short-circuits, so the window name is read only once the tag is known to be
            ' a ReportTable.
            If TypeOf cNode.Tag Is ReportUtilities2.ReportTable AndAlso cWindow.Name = "ColumnsWindow" Then
                Dim RowInfo As GridViewRowInfo = RadGridColumns.CurrentRow
                If RowInfo Is Nothing Then Exit Sub
                ' The new manager is stored in GlobalSettings.cFormSQLManager and gets this form
                ' and the current parameter collection, so it replaces any manager held there
                ' before.
                GlobalSettings.cFormSQLManager = New FormSQLManager(Sys, DB.Connect, DB.DBFormat.MetaDB, Me, Me.FormParameters.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                ' The manager is docked into the main dock as a document first, and
                ' DefaultFloatingSize is set before DockState becomes Floating, so the window
                ' floats at the size FormResize derives from 800 by 600 instead of a default size.
                Dim Win = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormSQLManager, DockPosition.Fill, DockType.Document)
                Win.DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                Win.DockState = DockState.Floating
                ' This form is selected first and the new window second, so focus ends on the
                ' floating SQL manager.
                Me.Select()
                Win.Select()
            End If
        Catch ex As Exception
            ' Errors are shown with their full exception text and not passed on, so callers never
            ' see a failure.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the whole definition from the database and rebuilds the UI around it; a tree node
    ''' must be selected, otherwise reading its Value raises and the catch reports it before
    ''' anything is reloaded.
    ''' </summary>
    Sub RefreshDefinition()
        Try
            Dim cNode As RadTreeNode = Me.ReportTreeView.SelectedNode
            ' The selected node's Value is kept before the tree is reloaded, so the same item can
            ' be found and selected again at the end.
            Dim Tag As Object = cNode.Value

            ' Reload Report Based On Id In Database
            '=======================================
            Me.Report.ReportDataSet.LoadByReportId(Me.Report.ReportId)
            ' Only the first returned row is loaded; if the id returns no rows, Report keeps the
            ' values it already held in memory.
            If Me.Report.ReportDataSet.ReportsTab.Rows.Count > 0 Then
                Report.Load(Me.Report.ReportDataSet.ReportsTab.Rows(0))
            End If

            ' Parameters are loaded from DRow before FormParameters is built, so the new parameter
            ' window is created from the fresh list.
            Report.LoadParameters(Me.DRow)
            Me.FormParameters = New FormParameters(ConnectData, ParameterWindow, Report.Parameters, 120, 15, 233, 40, False)

            Me.Text = "Report: " + Report.ReportName
            Me.Filename.Text = Me.Report.Filename

            ' Pushes the current parameter values into the newly built parameter window.
            If IsNothing(Me.FormParameters) = False Then Me.FormParameters.PutValues()

            Call LoadTree()
            Call Report.LoadParameters(Me.DRow)

            Call LoadStyles()
            Call LoadPageSizes()

            ' FindNode looks for the saved value in the rebuilt tree; if that item no longer
            ' exists, no node is selected.
            Dim Node As RadTreeNode = FindNode(Me.ReportTreeView, Tag)
            If IsNothing(Node) = False Then Node.Selected = True

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The definition is reloaded before Execute(True) runs so the run uses the reloaded report;
    ''' RefreshDefinition catches its own errors, so Execute still runs after a failed reload.
    ''' </summary>
    Sub RefreshAll()
        Try
            Call RefreshDefinition()
            Call Execute(True)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the property-grid store for a report. Each item's name is the key that
    ''' GetReportPropertyStore reads back, so renaming a key on one side only makes that lookup
    ''' fail. The numbered category names sort as General, SQL, Settings, and then the "Parameter n"
    ''' groups, because digits sort before letters.
    ''' </summary>
    Private Function ReportPropertyStore(Report As Report) As RadPropertyStore
        Dim ps As RadPropertyStore = New Telerik.WinControls.UI.RadPropertyStore
        Try
            ps.Add(New PropertyStoreItem(GetType(String), "DBFormat", Report.DBFormat, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "ReportId", Report.ReportId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Integer), "Sequence", Report.Sequence, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "ReportName", Report.ReportName, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "ReportTitle", Report.ReportTitle, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "FileMask", Report.FileMask, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "Setup", Report.Setup, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "SQLSelect", Report.SQLSelect, "", "02. SQL"))
            ps.Add(New PropertyStoreItem(GetType(String), "SectionTitle", Report.SectionTitle, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "PageSizeId", Report.PageSizeId, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "TitleStyleId", Report.TitleStyleId, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "SectionTitleStyleId", Report.SectionTitleStyleId, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "BodyStyleId", Report.BodyStyleId, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "ParameterStyleId", Report.ParameterStyleId, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayHeader", Report.DisplayHeader, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplaySectionNumbers", Report.DisplaySectionNumbers, "", "03. Settings"))
            ' The key is "DisplayTOC" while the property is DisplayToc; the reader uses the same
            ' key string, and Option Compare Text does not affect the store's own lookup, so keep
            ' the spelling identical on both sides.
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayTOC", Report.DisplayToc, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "DisplayParameters", Report.DisplayParameters, "", "03. Settings"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Locked", Report.Locked, "", "03. Settings"))

            ' Each parameter field is added only when its matching b-flag is true. Keys carry the
            ' ParameterId as a suffix, so parameter 3 yields items such as "Caption3" and "Value3"
            ' under the category "Parameter 3". The flags must be unchanged when the store is read
            ' back, or a lookup will look for a key that was never added.
            For Each Parameter As metaParameter In Report.Parameters
                If Parameter.bParameter = True Then ps.Add(New PropertyStoreItem(GetType(String), "Parameter" + Parameter.ParameterId.ToString, Parameter.Parameter, "", "Parameter " + Parameter.ParameterId.ToString))
                If Parameter.bCaption = True Then ps.Add(New PropertyStoreItem(GetType(String), "Caption" + Parameter.ParameterId.ToString, Parameter.Caption, "", "Parameter " + Parameter.ParameterId.ToString))
                If Parameter.bDataType = True Then ps.Add(New PropertyStoreItem(GetType(String), "Datatype" + Parameter.ParameterId.ToString, Parameter.DataType, "", "Parameter " + Parameter.ParameterId.ToString))

                ' DataType picks the item type, and so the grid editor, for both Value and
                ' DefaultValue. For example, "Date" gives Date items and "Double" gives Double
                ' items, and any type not listed falls through to String.
                If Parameter.DataType = "String" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(String), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(String), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                ElseIf Parameter.DataType = "Integer" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(Integer), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(Integer), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                ElseIf Parameter.DataType = "Long" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(Long), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(Long), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                ElseIf Parameter.DataType = "Single" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(Single), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(Single), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                ElseIf Parameter.DataType = "Double" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(Double), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(Double), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                ElseIf Parameter.DataType = "Guid" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(Guid), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(Guid), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                ElseIf Parameter.DataType = "Date" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(Date), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(Date), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                ElseIf Parameter.DataType = "Boolean" Then
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(Boolean), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(Boolean), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                Else
                    If Parameter.bValue = True Then ps.Add(New PropertyStoreItem(GetType(String), "Value" + Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
                    If Parameter.bDefaultValue = True Then ps.Add(New PropertyStoreItem(GetType(String), "DefaultValue" + Parameter.ParameterId.ToString, Parameter.DefaultValue, "", "Parameter " + Parameter.ParameterId.ToString))
                End If

                ' Description and Combo are always string items, whatever the DataType.
                If Parameter.bDescription = True Then ps.Add(New PropertyStoreItem(GetType(String), "Description" + Parameter.ParameterId.ToString, Parameter.Description, "", "Parameter " + Parameter.ParameterId.ToString))
                If Parameter.bCombo = True Then ps.Add(New PropertyStoreItem(GetType(String), "Combo" + Parameter.ParameterId.ToString, Parameter.Combo, "", "Parameter " + Parameter.ParameterId.ToString))
            Next
            ' The text box is emptied each time a report store is built.
            Me.RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the caller receives Nothing instead of a store.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies every grid value back onto the report and its parameters, then saves. It expects a
    ''' store built by ReportPropertyStore for the same report, because each value is fetched by key
    ''' name.
    ''' </summary>
    Private Sub GetReportPropertyStore(ps As RadPropertyStore, Report As Report)
        Try
            Report.DBFormat = ps("DBFormat").Value
            Report.ReportId = ps("ReportId").Value
            Report.Sequence = ps("Sequence").Value
            Report.ReportName = ps("ReportName").Value
            Report.ReportTitle = ps("ReportTitle").Value
            Report.FileMask = ps("FileMask").Value
            Report.Setup = ps("Setup").Value
            Report.SQLSelect = ps("SQLSelect").Value
            Report.SectionTitle = ps("SectionTitle").Value
            Report.PageSizeId = ps("PageSizeId").Value
            Report.TitleStyleId = ps("TitleStyleId").Value
            Report.SectionTitleStyleId = ps("SectionTitleStyleId").Value
            Report.BodyStyleId = ps("BodyStyleId").Value
            Report.ParameterStyleId = ps("ParameterStyleId").Value
            Report.DisplayHeader = ps("DisplayHeader").Value
            Report.DisplaySectionNumbers = ps("DisplaySectionNumbers").Value
            Report.DisplayToc = ps("DisplayTOC").Value
            Report.DisplayParameters = ps("DisplayParameters").Value
            Report.Locked = ps("Locked").Value

            ' Parameters are read with the same b-flag tests and the same ParameterId-suffixed
            ' keys used when the store was built.
            For Each Parameter As metaParameter In Report.Parameters
                If Parameter.bParameter = True Then Parameter.Parameter = ps("Parameter" + Parameter.ParameterId.ToString).Value
                If Parameter.bCaption = True Then Parameter.Caption = ps("Caption" + Parameter.ParameterId.ToString).Value
                ' A changed DataType is written back here, but the Value and DefaultValue items
                ' keep the type chosen when the store was built; the new editor type shows only
                ' after the store is rebuilt.
                If Parameter.bDataType = True Then Parameter.DataType = ps("Datatype" + Parameter.ParameterId.ToString).Value


                ' Value is assigned whatever the grid holds, with no branch on DataType, so the
                ' item type chosen at build time decides the value's type.
                If Parameter.bValue = True Then Parameter.Value = ps("Value" + Parameter.ParameterId.ToString).Value
                If Parameter.bDefaultValue = True Then Parameter.DefaultValue = ps("DefaultValue" + Parameter.ParameterId.ToString).Value


                If Parameter.bDescription = True Then Parameter.Description = ps("Description" + Parameter.ParameterId.ToString).Value
                If Parameter.bCombo = True Then Parameter.Combo = ps("Combo" + Parameter.ParameterId.ToString).Value
            Next
            ' Save is reached only if every lookup and assignment succeeded; an exception part way
            ' through leaves the earlier fields changed in memory but not saved.
            Report.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the footer store; its key names are the ones GetReportFooterPropertyStore looks up,
    ''' so both lists must match.
    ''' </summary>
    Private Function ReportFooterPropertyStore(ReportFooter As ReportUtilities2.ReportFooter) As RadPropertyStore
        Try
            Dim ps = New Telerik.WinControls.UI.RadPropertyStore
            ps.Add(New PropertyStoreItem(GetType(Guid), "ReportId", ReportFooter.ReportId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "FooterId", ReportFooter.FooterId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "FooterText", ReportFooter.FooterText, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "FooterStyleId", ReportFooter.FooterStyleId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "PageText", ReportFooter.PageText, "", "02. Page"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "PageStyleId", ReportFooter.PageStyleId, "", "02. Page"))
            ps.Add(New PropertyStoreItem(GetType(Single), "LogoWidth", ReportFooter.LogoWidth, "", "03. Logo"))
            ps.Add(New PropertyStoreItem(GetType(Single), "LogoHeight", ReportFooter.LogoHeight, "", "03. Logo"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "LogoDisplay", ReportFooter.LogoDisplay, "", "03. Logo"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", ReportFooter.Active, "", "04. Misc"))
            ' As with the report store, the text box is cleared whenever a footer store is built.
            Me.RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Returns Nothing on failure, so a caller must check before binding the store to a
            ' grid.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes each footer key back onto the footer and then saves it. Any failed lookup or
    ''' conversion jumps to the message box and skips the save.
    ''' </summary>
    Sub GetReportFooterPropertyStore(ps As RadPropertyStore, ReportFooter As ReportUtilities2.ReportFooter)
        Try
            ReportFooter.ReportId = ps("ReportId").Value
            ReportFooter.FooterId = ps("FooterId").Value
            ReportFooter.FooterText = ps("FooterText").Value
            ReportFooter.FooterStyleId = ps("FooterStyleId").Value
            ReportFooter.PageText = ps("PageText").Value
            ReportFooter.PageStyleId = ps("PageStyleId").Value
            ReportFooter.LogoWidth = ps("LogoWidth").Value
            ReportFooter.LogoHeight = ps("LogoHeight").Value
            ReportFooter.LogoDisplay = ps("LogoDisplay").Value
            ReportFooter.Active = ps("Active").Value
            ReportFooter.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the header store with the same layout as the footer store: General, Page, Logo and
    ''' Misc categories, using Header names in place of Footer names.
    ''' </summary>
    Private Function ReportHeaderPropertyStore(ReportHeader As ReportUtilities2.ReportHeader) As RadPropertyStore
        Try
            Dim ps = New Telerik.WinControls.UI.RadPropertyStore
            ps.Add(New PropertyStoreItem(GetType(Guid), "ReportId", ReportHeader.ReportId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "HeaderId", ReportHeader.HeaderId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "HeaderText", ReportHeader.HeaderText, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "HeaderStyleId", ReportHeader.HeaderStyleId, "", "01. General"))
            ps.Add(New PropertyStoreItem(GetType(String), "PageText", ReportHeader.PageText, "", "02. Page"))
            ps.Add(New PropertyStoreItem(GetType(Guid), "PageStyleId", ReportHeader.PageStyleId, "", "02. Page"))
            ps.Add(New PropertyStoreItem(GetType(Single), "LogoWidth", ReportHeader.LogoWidth, "", "03. Logo"))
            ps.Add(New PropertyStoreItem(GetType(Single), "LogoHeight", ReportHeader.LogoHeight, "", "03. Logo"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "LogoDisplay", ReportHeader.LogoDisplay, "", "03. Logo"))
            ps.Add(New PropertyStoreItem(GetType(Boolean), "Active", ReportHeader.Active, "", "04. Misc"))

            ' The text box is cleared here as in the other store builders.
            Me.RadTextBox.Text = ""
            Return ps
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Returns Nothing on failure, as the other store builders do.
            Return Nothing
        End Try
    End Function

End Class
