' Edits one folder entry of a page's tree menu: a relation record that points at either a form or
' a chart, plus its parent links, sequence, folder font, colour and flags. The constructor binds
' the lookup lists through FormInit and then copies the relation and its form or chart into the
' controls while Loading is set. bUpdate_Click writes the controls back, saves the relation and
' then the form or chart, rebuilds the affected tree branch and closes the window.
' bUpdateTableDef_Click parses the form's SQL select and adds view columns that the form's table
' definition lacks. The two list handlers keep the form and chart choices exclusive.
Option Compare Text

Imports DBUtilities
Imports MetaDataUtilities2
Imports SQLUtilities
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Utilities

Public Class FormDefinition
    Public DB As DB
    Public metaDB As metaDB
    Public metaPage As metaPage
    Public metaForm As metaForm
    Public metaChart As metaChart
    Public metaFormRelation As metaFormRelation
    ''' <summary>
    ''' True while the constructor fills the controls. The SelectedValueChanged handlers exit early
    ''' while it is set, so loading values does not clear the other list or reload fields.
    ''' </summary>
    Public Loading As Boolean

    ''' <summary>
    ''' When metaFormRelation is Nothing, FormInit is not called, so the lists stay unbound and the
    ''' controls stay empty.
    ''' </summary>
    Public Sub New(DB As DB, metaFormRelation As metaFormRelation)
        Try
            ' This call is required by the designer.
            InitializeComponent()

            Loading = True
            If Not IsNothing(metaFormRelation) Then
                Me.DB = DB
                Me.metaFormRelation = metaFormRelation
                Me.metaDB = metaFormRelation.metaDB
                Me.metaForm = metaFormRelation.metaForm
                Me.metaChart = metaFormRelation.metaChart
                Me.metaPage = metaFormRelation.metaPage
                ' Must run before the SelectedValue assignments below, because a list can only
                ' resolve a selected value once its DataSource and ValueMember are set.
                FormInit()

                ' The chart branch is taken whenever metaForm is Nothing and reads metaChart
                ' directly; the caption is "#" plus the form or chart name.
                If IsNothing(metaForm) Then
                    Text = "#" & metaChart.ChartName
                Else
                    Text = "#" & metaForm.FormName
                End If

                DBFormat.SelectedValue = metaFormRelation.metaDB.DBFormat
                FormRelationId.SelectedValue = metaFormRelation.FormRelationId
                FormRelationIdValue.Text = metaFormRelation.FormRelationId.ToString
                sFormRelationId.SelectedValue = metaFormRelation.sFormRelationId
                sFormRelationIdValue.Text = metaFormRelation.sFormRelationId.ToString
                ExprId.SelectedValue = metaFormRelation.ExprId
                Sequence.Text = metaFormRelation.Sequence

                Bold.Checked = metaFormRelation.FolderFont.Bold
                Italic.Checked = metaFormRelation.FolderFont.Italic

                bColor.Value = metaFormRelation.FolderForeColor

                Expand.Checked = metaFormRelation.Expand
                Active.Checked = metaFormRelation.Active

                ' In the chart branch the form-only fields (FormId, FormTable, SQLSelect) are
                ' blanked, so values from an earlier form never show for a chart.
                If IsNothing(metaForm) Then
                    ChartIdList.SelectedValue = metaChart.ChartId
                    FormId.Text = ""
                    ChartId.Text = metaChart.ChartId.ToString
                    Name1.Text = metaChart.Chart
                    Title.Text = metaChart.Title
                    FormTitle.Text = metaChart.ChartTitle
                    FormName.Text = metaChart.ChartName
                    FormTable.SelectedValue = ""
                    SQLSelect.Text = ""
                Else
                    FormIdList.SelectedValue = metaForm.FormId
                    FormId.Text = metaForm.FormId.ToString
                    ChartId.Text = ""
                    Name1.Text = metaForm.Name
                    Title.Text = metaForm.Title
                    FormTitle.Text = metaForm.FormTitle
                    FormName.Text = metaForm.FormName
                    ' Nz turns a missing table into an empty selection value.
                    FormTable.SelectedValue = Nz(metaForm.Table, "")
                    SQLSelect.Text = metaForm.SQLSelect
                End If
            End If
            Loading = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Binds every lookup list to the database metadata. FormRelationId, sFormRelationId and ExprId
    ''' all list metaDB.FormRelationList and are keyed by FormRelationId, so ExprId also holds a
    ''' relation id.
    ''' </summary>
    Sub FormInit()

        Try


            ' Database
            DBFormat.DataSource = GlobalSettings.DBFormats.OrderBy(Function(DBFormat As DBFormat) DBFormat.DBFormat).ToList
            DBFormat.ValueMember = "DBFormat"
            DBFormat.DisplayMember = "DBFormat"

            FormRelationId.DataSource = metaDB.FormRelationList
            FormRelationId.ValueMember = "FormRelationId"
            FormRelationId.DisplayMember = "FormDisplay"

            sFormRelationId.DataSource = metaDB.FormRelationList
            sFormRelationId.ValueMember = "FormRelationId"
            sFormRelationId.DisplayMember = "FormDisplay"

            ExprId.DataSource = metaDB.FormRelationList
            ExprId.ValueMember = "FormRelationId"
            ExprId.DisplayMember = "FormDisplay"

            FormIdList.DataSource = metaDB.FormList
            FormIdList.ValueMember = "FormId"
            FormIdList.DisplayMember = "FormDisplay"

            ChartIdList.DataSource = metaDB.ChartList
            ChartIdList.ValueMember = "ChartId"
            ChartIdList.DisplayMember = "ChartDisplay"

            ' Page / Report / Chart
            FormTable.DataSource = metaDB.TableList
            ' The table's Table value is stored, while its DBTable name is shown; bUpdate_Click
            ' reads both from the selected TableItem.
            FormTable.ValueMember = "Table"
            FormTable.DisplayMember = "DBTable"

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bSQLManager_Click(sender As Object, e As EventArgs) Handles bSQLManager.Click
        Try
            ' The reference is kept in GlobalSettings and replaced on each click. The editor
            ' receives this form as its owner.
            GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, DB, Me, Nothing, FormSQLManager.SQLManagerDisplayType.Advanced)
            ' Load to docking panel
            Dim HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormSQLManager, Docking.DockPosition.Fill, Docking.DockType.Document)
            HostWindow.DefaultFloatingSize = New Size(800, 600)
            HostWindow.DockState = DockState.Floating
            HostWindow.Select()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click

    End Sub
    ''' <summary>
    ''' Order matters: the relation is saved first, then the form or the chart, then the tree is
    ''' refreshed, and the window closes last.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Dim SQL As String = ""
        Try
            ' Form Relation (Hierarcy)
            metaFormRelation.sFormRelationId = If(Nz(sFormRelationId.SelectedValue, Guid.Empty), CType(Guid.Empty, Guid))
            metaFormRelation.ExprId = If(Nz(ExprId.SelectedValue, Guid.Empty), CType(Guid.Empty, Guid))
            metaFormRelation.FormId = FormIdList.SelectedValue
            metaFormRelation.ChartId = ChartIdList.SelectedValue

            ' Non-numeric text leaves the previous sequence unchanged. For example, "abc" keeps
            ' the old value, while "3" stores 3.
            If IsNumeric(Sequence.Text) Then metaFormRelation.Sequence = Nz(Sequence.Text, 1)

            ' Family and size are fixed; only the style comes from the check boxes. Both checked
            ' combines Bold Or Italic.
            If Bold.Checked And Italic.Checked Then
                metaFormRelation.FolderFont = New Font("Segoe UI", 8.25!, FontStyle.Bold Or FontStyle.Italic)
            ElseIf Bold.Checked Then
                metaFormRelation.FolderFont = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            ElseIf Italic.Checked Then
                metaFormRelation.FolderFont = New Font("Segoe UI", 8.25!, FontStyle.Italic)
            Else
                metaFormRelation.FolderFont = New Font("Segoe UI", 8.25!, FontStyle.Regular)
            End If

            metaFormRelation.FolderForeColor = bColor.Value
            metaFormRelation.Expand = Expand.Checked
            metaFormRelation.Active = Active.Checked

            metaFormRelation.Save(SQL)

            ' ChartIdList decides between form and chart. The list handlers reset the other list
            ' to Guid.Empty, so an empty chart selection means the entry is a form.
            If CType(ChartIdList.SelectedValue, Guid) = Guid.Empty Then
                ' Form 
                metaForm.Name = Nz(Name1.Text, "")
                ' Through Nz, a Nothing title falls back to the name; FormTitle falls back to
                ' FormName in the same way.
                metaForm.Title = Nz(Title.Text, Name1.Text)
                metaForm.FormName = Nz(FormName.Text, "")
                metaForm.FormTitle = Nz(FormTitle.Text, FormName.Text)
                ' Both the stored table value and its database table name come from the same
                ' selected TableItem.
                metaForm.Table = CType(FormTable.SelectedItem, metaDB.TableItem).Table
                metaForm.DBTable = CType(FormTable.SelectedItem, metaDB.TableItem).DBTable
                metaForm.SQLSelect = SQLSelect.Text
                metaForm.Save(SQL)
            Else
                ' Chart
                metaChart.Chart = Nz(Name1.Text, "")
                metaChart.Title = Nz(Title.Text, Name1.Text)
                metaChart.ChartName = Nz(FormName.Text, "")
                metaChart.ChartTitle = Nz(FormTitle.Text, FormName.Text)
                metaChart.Save(SQL)
            End If

            ' Refresh
            If IsNothing(GlobalSettings.cFormPage.TreeView.SelectedNode) Then
                GlobalSettings.cFormPage.RefreshPage()
            Else
                Dim treeNode = GlobalSettings.cFormPage.TreeView.SelectedNode

                ' Refresh View in update mode
                Dim treeParent = treeNode.Parent
                If IsNothing(treeParent) Then
                    GlobalSettings.cFormPage.RefreshPage()
                Else
                    ' This local shadows the field and holds the parent node's relation from its
                    ' Tag, not the one being edited.
                    Dim metaFormRelation = CType(treeParent.Tag, metaFormRelation)
                    treeParent.Nodes.Clear()
                    GlobalSettings.cFormPage.LoadMenu(treeParent, metaFormRelation)
                End If
            End If

            ' Message
            GlobalSettings.cFormMain.Msg.Text = "Folder Updated ..."
            ' Lets the status text paint before the window closes.
            Application.DoEvents()

            ' When docked, Parent is the HostWindow, which is closed instead of the form alone.
            If IsNothing(Parent) Then Close() Else CType(Parent, HostWindow).Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Removes only the relation through Delete; the linked form or chart is not touched here. The
    ''' tree is then refreshed the same way as after an update, and the window closes.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Dim SQL As String = ""
        Try
            metaFormRelation.Delete("")

            ' Refresh
            If IsNothing(GlobalSettings.cFormPage.TreeView.SelectedNode) Then
                GlobalSettings.cFormPage.RefreshPage()
            Else
                Dim treeNode = GlobalSettings.cFormPage.TreeView.SelectedNode

                ' Refresh View in update mode
                Dim treeParent = treeNode.Parent
                If IsNothing(treeParent) Then
                    GlobalSettings.cFormPage.RefreshPage()
                Else
                    Dim metaFormRelation = CType(treeParent.Tag, metaFormRelation)
                    treeParent.Nodes.Clear()
                    GlobalSettings.cFormPage.LoadMenu(treeParent, metaFormRelation)
                End If
            End If

            If IsNothing(Parent) Then Close() Else CType(Parent, HostWindow).Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Uses metaForm, so it only applies to form entries, and it does nothing when the form has no
    ''' SQL select. Each view column missing from the form's table definition is added as an
    ''' internal column.
    ''' </summary>
    Private Sub bUpdateTableDef_Click(sender As Object, e As EventArgs) Handles bUpdateTableDef.Click
        Dim IntegerSeq As Integer = 0
        Dim SQLSelect As String
        Dim metaDBTable As metaDBTable

        Dim metaDBView As metaDBView
        Dim metaDBTableGroup As metaDBTableGroup

        Try
            If metaForm.SQLSelect = "" Then Exit Sub

            GlobalSettings.cFormMain.Msg.Text = "Updating Form ..."
            Application.DoEvents()
            ' Repaints this window before the slower parsing starts.
            Me.Update()

            GlobalSettings.cFormMain.Msg.Text = "Parsing SQL Select ..."
            Application.DoEvents()

            metaDBTable = metaForm.metaDBTable
            IntegerSeq = metaDBTable.MaxSequence
            ' New columns are numbered after the larger of the table's highest sequence and 1000.
            ' For example, MaxSequence 1012 gives 1013 for the first added column, and MaxSequence
            ' 40 gives 1001.
            If IntegerSeq < 1000 Then IntegerSeq = 1000
            ' GetSQL builds the final statement from the stored select for this connection. The
            ' view is named "qry" plus the table, and Parse fills its column list.
            SQLSelect = GetSQL(DB.DBConnect, metaForm.SQLSelect)
            metaDBView = New metaDBView(metaDB, "qry" & metaForm.Table, SQLSelect)
            metaDBView.Parse()

            GlobalSettings.cFormMain.Msg.Text = "Checking Table Definition ..."
            Application.DoEvents()

            ' Check View vs Table structure integrity
            For Each metaDBColumnView In metaDBView.MetaDBTable.MetaDBColumns
                ' The new instance is replaced at once by the lookup result, which is Nothing when
                ' the table has no column of that name.
                Dim metaDBColumnTable As New metaDBColumn
                metaDBColumnTable = metaDBTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(metaDBColumnView.Column))
                ' A column is added when the table lacks it or when it has no ControlId. The copy
                ' of the view column is marked internal, non-key, optional, non-autonumber and
                ' unindexed, with no default, and takes the next sequence.
                If IsNothing(metaDBColumnTable) OrElse metaDBColumnTable.ControlId = Guid.Empty Then
                    ' Add new column in table
                    GlobalSettings.cFormMain.Msg.Text = "Adding column: " & metaDBColumnView.Column & " ..."
                    Application.DoEvents()
                    IntegerSeq += 1

                    metaDBColumnTable = metaDBColumnView.Copy
                    metaDBColumnTable.metaDBTable = metaDBTable
                    metaDBColumnTable.Sequence = IntegerSeq
                    metaDBColumnTable.Key = False
                    metaDBColumnTable.Mandatory = False
                    metaDBColumnTable.Internal = True
                    metaDBColumnTable.Autonumber = False
                    metaDBColumnTable.Index = False
                    metaDBColumnTable.DefaultValue = ""

                    metaDBTable.MetaDBColumns.Add(metaDBColumnTable)

                    ' Group
                    metaDBTableGroup = metaDBTable.MetaDBTableGroups.Find(MetaDataUtilities2.metaDBTableGroup.FindByGroup(metaDBColumnTable.Group))
                    ' Groups are matched by group number. A missing group is created and saved
                    ' before the column is linked to it, and SaveLink then stores the column's
                    ' link.
                    If IsNothing(metaDBTableGroup) Then
                        metaDBTableGroup = New metaDBTableGroup(metaDBTable, metaDBColumnTable.Group, "")
                        metaDBTable.MetaDBTableGroups.Add(metaDBTableGroup)
                        metaDBTableGroup.Save()
                    End If
                    metaDBTableGroup.metaDBColumns.Add(metaDBColumnTable)

                    metaDBColumnTable.SaveLink()

                ElseIf metaDBColumnTable.Internal And metaDBTable.DBTable <> metaDBColumnView.metaDBTable.DBTable And metaDBColumnTable.ControlId <> metaDBColumnView.ControlId Then
                    ' Do nothing; Keep new custom/user column (form is dependant from the table, not the other way around ?)
                ElseIf metaDBColumnTable.Internal And metaDBTable.DBTable <> metaDBColumnView.metaDBTable.DBTable And metaDBColumnTable.Group = 999 Then
                    ' Check if table group should change from external to internal
                    ' Copy default Group/Tab
                    metaDBColumnTable.Group = metaDBColumnView.Group
                    ' Reached for an internal column that shares its ControlId with the view
                    ' column, comes from a different source table (compared case-insensitively
                    ' under Option Compare Text) and sits in group 999. It takes the view column's
                    ' group, and that group is created and saved when missing.
                    metaDBTableGroup = metaDBTable.MetaDBTableGroups.Find(MetaDataUtilities2.metaDBTableGroup.FindByGroup(metaDBColumnTable.Group))
                    If IsNothing(metaDBTableGroup) Then
                        metaDBTableGroup = New metaDBTableGroup(metaDBTable, metaDBColumnTable.Group, "")
                        metaDBTable.MetaDBTableGroups.Add(metaDBTableGroup)
                        metaDBTableGroup.Save()
                        metaDBTableGroup.metaDBColumns.Add(metaDBColumnTable)
                    End If
                    metaDBColumnTable.SaveLink()

                End If
            Next

            ' Message
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Choosing a form resets ChartIdList to Guid.Empty. The chart handler then fires but ignores
    ''' the empty value. Choosing Guid.Empty here changes nothing.
    ''' </summary>
    Private Sub FormId_SelectedValueChanged(sender As Object, e As EventArgs) Handles FormIdList.SelectedValueChanged
        Try
            If Loading Then Exit Sub
            ' Required to update FormId parameter
            If CType(FormIdList.SelectedValue, Guid) <> Guid.Empty Then
                ChartIdList.SelectedValue = Guid.Empty
                ' The field is replaced by the form found in metaDB.metaForms. If none matches,
                ' the fields keep their earlier values.
                metaForm = metaDB.metaForms.Find(MetaDataUtilities2.metaForm.FindByFormId(CType(FormIdList.SelectedValue, Guid)))
                If Not IsNothing(metaForm) Then
                    FormId.Text = metaForm.FormId.ToString
                    Name1.Text = metaForm.Name
                    Title.Text = metaForm.Title
                    FormTitle.Text = metaForm.FormTitle
                    FormName.Text = metaForm.FormName
                    FormTable.SelectedValue = Nz(metaForm.Table, "")
                    SQLSelect.Text = metaForm.SQLSelect
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the form handler: choosing a chart resets FormIdList and refills the fields from
    ''' metaDB.metaCharts, blanking the table and SQL select, which charts do not use.
    ''' </summary>
    Private Sub ChartId_SelectedValueChanged(sender As Object, e As EventArgs) Handles ChartIdList.SelectedValueChanged
        Try
            If Loading Then Exit Sub
            ' Required to update ChartId parameter
            If CType(ChartIdList.SelectedValue, Guid) <> Guid.Empty Then
                FormIdList.SelectedValue = Guid.Empty
                metaChart = metaDB.metaCharts.Find(MetaDataUtilities2.metaChart.FindByChartId(CType(ChartIdList.SelectedValue, Guid)))
                If Not IsNothing(metaChart) Then
                    ChartId.Text = metaChart.ChartId.ToString
                    Name1.Text = metaChart.Chart
                    Title.Text = metaChart.Title
                    FormTitle.Text = metaChart.ChartTitle
                    FormName.Text = metaChart.ChartName
                    FormTable.SelectedValue = ""
                    SQLSelect.Text = ""
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
