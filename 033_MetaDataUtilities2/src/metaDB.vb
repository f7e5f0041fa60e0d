' Builds an in-memory model of one database format's schema and form metadata, and writes that
' model back to a system database. The schema comes either from a live Access file through ADODB
' and ADOX, or from SQL Server through queries on sys.objects. The stored metadata comes from the
' system database through Load. Load fills the shared DSet with DataTables joined by named
' relations, and the constructors walk those relations to build the metaDBTable, metaDBView,
' metaForm, metaChart and metaPage lists. Save, Delete, Check and SaveStatus write back through
' ConnectSystem or a given connection, and ParentForm receives progress text when it is set.
' Option Compare Text makes every =, <>, > and Select Case on strings in this file
' case-insensitive, so a name such as "msysObjects" is caught by the "MSys" test.
Option Compare Text

Imports System.ComponentModel
Imports DBUtilities.dbTable
Imports Utilities

''' <summary>
''' Each constructor fills the model from one source. A data connection gives the live schema, a
''' system connection plus a format gives the stored metadata, and a file name gives an XML profile.
''' The parameterless constructor leaves every list empty for the caller to fill.
''' </summary>
Public Class metaDB

#Region "Properties"

#Region "System Table"

    ''' <summary>
    ''' Connection string of the system database that holds sysTables, Forms, Pages and the other
    ''' metadata tables; Load, Check, Save and Delete all query through it.
    ''' </summary>
    Public ConnectSystem As String
    ''' <summary>
    ''' Connection string of the database being described. The constructors and the Reload methods
    ''' turn a bare Access path into a Jet OLE DB string before storing it here.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Path of the Access file, taken either from a bare path given as the connection or from the
    ''' Data Source property of a Jet string. Only the SQL Server paths leave it unset.
    ''' </summary>
    Public Filename As String
    ''' <summary>
    ''' Setup code read from the System table, with "UK" passed to Strings.nz as the fallback. Check
    ''' and Save write description rows for the setups DK, UK and US.
    ''' </summary>
    Public Setup As String
    Public DBFormat As String
    Public Description As String
    ''' <summary>
    ''' The connection constructors and the Reload methods set this to DBFormat followed by "$", so
    ''' format "ABC" gives "ABC$". The metadata and profile constructors overwrite it from the
    ''' sysDBFormats row, and Save writes it back to that row.
    ''' </summary>
    Public Prefix As String
    Public SeedDB As String
    Public Version As String
    ''' <summary>
    ''' Save fills this from the Pages row of the format, or generates a new value when it creates
    ''' that row.
    ''' </summary>
    Public PageId As Guid
    ''' <summary>
    ''' Root form relation of the page. Save sets it next to PageId. The metadata constructors
    ''' overwrite it with each page's FormRelationId in turn, so the last page read decides the
    ''' value.
    ''' </summary>
    Public FormRelationId As Guid

#End Region

#Region "Tables"

    ''' <summary>
    ''' Holds the DataTables filled by Load or read from an XML profile, joined by the relation
    ''' names that GetChildRows uses. The metadata constructors set it to Nothing once the meta
    ''' lists are built, and SaveProfile writes whatever it holds.
    ''' </summary>
    Public DSet As DataSet

    ''' <summary>
    ''' Each dbTable field below is paired with the DataTable it produced, in the matching ...Tab
    ''' field. Load assigns both and adds the DataTable to DSet under a fixed name such as
    ''' "sysTables".
    ''' </summary>
    Public SystemTable As DBUtilities.dbTable
    Public SystemTab As DataTable

    Public DBFormatTable As DBUtilities.dbTable
    Public DBFormatTab As DataTable
    Public DBTableTable As DBUtilities.dbTable
    Public DBTableTab As DataTable
    Public DBRoleTable As DBUtilities.dbTable
    Public DBRoleTab As DataTable
    Public DBTableRoleTable As DBUtilities.dbTable
    Public DBTableRoleTab As DataTable
    Public DBGroupTable As DBUtilities.dbTable
    Public DBGroupTab As DataTable
    Public DBColumnTable As DBUtilities.dbTable
    Public DBColumnTab As DataTable
    Public DBViewTable As DBUtilities.dbTable
    Public DBViewTab As DataTable
    Public DBRelationTable As DBUtilities.dbTable
    Public DBRelationTab As DataTable

    Public PageTable As DBUtilities.dbTable
    Public PageTab As DataTable
    Public FormTable As DBUtilities.dbTable
    Public FormTab As DataTable
    Public ChartTable As DBUtilities.dbTable
    Public ChartTab As DataTable
    Public ConditionTable As DBUtilities.dbTable
    Public ConditionTab As DataTable
    Public ToolTable As DBUtilities.dbTable
    Public ToolTab As DataTable
    Public FormRelationTable As DBUtilities.dbTable
    Public FormRelationTab As DataTable

#End Region

    ''' <summary>
    ''' Meta objects built either from the live schema or from stored metadata. ContainsTable,
    ''' TableByName, IndexOfView and the other lookups scan these lists from the start, and the
    ''' first match wins.
    ''' </summary>
    Public metaDBTables As New List(Of metaDBTable)
    Public metaDBRoles As New List(Of metaDBRole)
    Public metaDBViews As New List(Of metaDBView)

    ''' <summary>
    ''' Form-side metadata. Only the system-database and profile constructors fill these lists, from
    ''' the DBFormatPages, DBFormatForms and DBFormatCharts child rows.
    ''' </summary>
    Public metaPages As New List(Of metaPage)
    Public metaForms As New List(Of metaForm)
    Public metaCharts As New List(Of metaChart)
    ''' <summary>
    ''' Flat list of every form relation reachable from the pages, filled in depth-first order by
    ''' the constructors and LoadFormRelation; FormRelationList reads from it.
    ''' </summary>
    Public metaFormRelations As New List(Of metaFormRelation)

    ''' <summary>
    ''' ADO connection and ADOX catalog shared by every Access path and by
    ''' CreateMSAccessLinkDatabase. Each of those methods sets the connection string, opens the
    ''' connection and closes it again, so two of them must not run at the same time on one
    ''' instance.
    ''' </summary>
    Public ACon As New ADODB.Connection
    Public ACat As New ADOX.Catalog

#End Region

    ''' <summary>
    ''' Late-bound progress target: any object that exposes Msg.text will do. The member is looked
    ''' up at run time, so an object without it raises an exception inside the calling method's Try.
    ''' </summary>
    Private ParentForm As Object

#Region "Enums"

    ''' <summary>
    ''' How much of a load to do; the value is passed on to metaDBTable. Within this class only
    ''' TablesOnly is tested, and it stops LoadFromMSAccess and CreateMSAccessLinkDatabase before
    ''' they reach the views.
    ''' </summary>
    Public Enum LoadContent
        FullContent
        TablesOnly
        TablesAndColumnsOnly
        Refresh
    End Enum

    Public Enum FormType
        Datagrid
        Chart
        WebPage
        ImageList
    End Enum

    ''' <summary>
    ''' Change markers for tables, columns, relations, views and roles, grouped in tens by kind: 10s
    ''' for tables, 20s columns, 30s relations, 40s views, 50s roles. SaveStatus writes the member
    ''' name as text, so renaming a member changes what is stored in the DBUpdates log.
    ''' </summary>
    Public Enum Status
        Unchanged
        NewTable = 10
        TableChanged = 11
        NewColumn = 20
        ColumnChanged = 21
        DataTypeChanged = 22
        SizeChanged = 23
        DefaultValueChanged = 24
        MandatoryChanged = 25
        IndexAdded = 26
        DeleteColumn = 27
        NewRelation = 30
        RelationChanged = 31
        RelationDeleted = 32
        NewView = 40
        ViewChanged = 41
        NewRole = 50
        RoleChanged = 51
        RoleDeleted = 52
        ' The states the program's SQL manager shows.
        None = 60
        Normal = 61
        Good = 62
        Changed = 63
        TempTable = 64
        MonoLine = 65
        Active = 66
        Update = 67
        LatestVersion = 68
        Table_Verified = 69
        Relation_Verified = 70
        Skal_ændres = 71
        View_Skal_ændres = 72
        Rolle_Skal_ændres = 73
    End Enum

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Leaves every field at its default and every list empty.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Creates a new instance of a MetaData Database for a project
    ''' </summary>
    ''' <param name="ConnectData">The database data used to connect to the database</param>
    ''' <param name="DBFormat">The database format used for the database</param>
    ''' <param name="ParentForm">The form used to display activity status</param>
    ''' <remarks></remarks>
    Public Sub New(ConnectData As String, DBFormat As String, ParentForm As Object)
        Try
            ' An empty connection returns at once, leaving an object that is constructed but
            ' empty, with no message.
            If ConnectData = "" Then Exit Sub
            Me.DBFormat = DBFormat
            ' The prefix is the format name with "$" added, so "ABC" becomes "ABC$".
            Prefix = DBFormat & "$"

            Me.ParentForm = ParentForm

            ' The provider is detected by case-insensitive substring. Any mention of "SQL Server"
            ' or "SQLServer" selects the SQL Server loader before the Access test runs, so a
            ' connection naming the SQL Server driver is never taken for a bare file path.
            If InStr(ConnectData, "SQL Server", CompareMethod.Text) > 0 Or InStr(ConnectData, "SQLServer", CompareMethod.Text) > 0 Then
                Me.ConnectData = ConnectData
                LoadFromSQLServer(LoadContent.FullContent)
            ElseIf InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Or InStr(ConnectData, "Provider=Microsoft.Jet", CompareMethod.Text) > 0 Then

                ' A string without "Provider=" is treated as a plain Access file path. For
                ' example, "C:\Data\x.mdb" becomes "Provider=Microsoft.Jet.OLEDB.4.0;Data
                ' Source=C:\Data\x.mdb". A Jet string is kept as given, and the path is taken from
                ' its Data Source property.
                If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Then
                    'assume is just the Access DB
                    Filename = ConnectData
                    Me.ConnectData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filename
                Else
                    Me.ConnectData = ConnectData
                    Filename = Strings.GetPropertyvalue(ConnectData, "Data Source", "")
                End If

                ' Dir returns an empty string when the file is missing. In that case the user sees
                ' a message and the constructor returns without loading anything.
                If Dir(Filename) = "" Then
                    MsgBox("Cannot access file: " & Filename)
                    Exit Sub
                End If

                ' This constructor always asks for full content, whatever the caller wants: tables
                ' with their columns, then views.
                LoadFromMSAccess(LoadContent.FullContent)
            Else
                ' Any other provider string falls through to the SQL Server loader.
                Me.ConnectData = ConnectData
                LoadFromSQLServer(LoadContent.FullContent)
            End If
        Catch ex As Exception
            ' Every failure during construction is shown to the user and then swallowed, which
            ' leaves a partly filled object.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Access-or-SQL-Server routing as the constructor above, but without the "SQL
    ''' Server" substring test and without the file check. Only a Jet provider, or no provider at
    ''' all, selects Access. ConnectSystem is stored before the empty test, so Save and Delete can
    ''' still reach the system database when ConnectData is empty.
    ''' </summary>
    Public Sub New(ConnectSystem As String, ConnectData As String, DBFormat As String, Optional LoadContent As LoadContent = LoadContent.FullContent, Optional ParentForm As Object = Nothing)
        Try

            Me.ConnectSystem = ConnectSystem

            ' When the data connection is empty, only ConnectSystem has been recorded at this
            ' point.
            If ConnectData = "" Then Exit Sub
            Me.DBFormat = DBFormat
            Prefix = DBFormat & "$"

            Me.ParentForm = ParentForm

            If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Or InStr(ConnectData, "Provider=Microsoft.Jet", CompareMethod.Text) > 0 Then
                If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Then
                    'assume is just the Access DB
                    Filename = ConnectData
                    Me.ConnectData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filename
                Else
                    Me.ConnectData = ConnectData
                    Filename = Strings.GetPropertyvalue(ConnectData, "Data Source", "")
                End If
                ' LoadContent is passed through unchanged, so TablesOnly stops before the views.
                LoadFromMSAccess(LoadContent)
            Else
                Me.ConnectData = ConnectData
                LoadFromSQLServer(LoadContent)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the schema and form model from the metadata stored in the system database, not from a
    ''' live database. Load must run first, because every later step reads the DataTables and
    ''' relations it puts into DSet.
    ''' </summary>
    Public Sub New(ConnectSystem As String, DBFormat As String)
        Try
            ' An empty system connection leaves the object empty.
            If ConnectSystem = "" Then Exit Sub

            Dim SDate As DateTime = Now()

            Me.ConnectSystem = ConnectSystem
            Me.DBFormat = DBFormat

            Load()

            ' If System holds several rows, the Setup of the last one is kept.
            For Each SystemRow As DataRow In SystemTab.Rows
                Setup = Strings.nz(SystemRow("Setup"), "UK")
            Next

            ' Load filters sysDBFormats to this DBFormat, so normally there is one row; if there
            ' are more, the last row's values remain.
            For Each DBFormatRow As DataRow In DBFormatTab.Rows
                Description = Strings.nz(DBFormatRow("Description"), "")
                Prefix = Strings.nz(DBFormatRow("Prefix"), "")
                SeedDB = Strings.nz(DBFormatRow("SeedDB"), "")
                Version = Strings.nz(DBFormatRow("Version"), "")
            Next

            ' Each list is cleared before it is filled from the child rows of a format row, so
            ' with more than one format row only the last row's children survive. The relation
            ' names passed to GetChildRows must match the names Load adds.
            For Each DBFormatRow As DataRow In DBFormatTab.Rows
                metaDBRoles.Clear()
                For Each DBRoleRow As DataRow In DBFormatRow.GetChildRows("DBFormatRoles")
                    metaDBRoles.Add(New metaDBRole(Me, DBRoleRow))
                Next

                metaDBTables.Clear()
                For Each DBTableRow As DataRow In DBFormatRow.GetChildRows("DBFormatTables")
                    metaDBTables.Add(New metaDBTable(Me, DBTableRow))
                Next

                metaDBViews.Clear()
                For Each DBViewRow As DataRow In DBFormatRow.GetChildRows("DBFormatViews")
                    metaDBViews.Add(New metaDBView(Me, DBViewRow))
                Next

                metaForms.Clear()
                For Each FormRow As DataRow In DBFormatRow.GetChildRows("DBFormatForms")
                    metaForms.Add(New metaForm(Me, FormRow))
                Next

                metaCharts.Clear()
                For Each ChartRow As DataRow In DBFormatRow.GetChildRows("DBFormatCharts")
                    metaCharts.Add(New metaChart(Me, ChartRow))
                Next

                metaPages.Clear()
                For Each PageRow As DataRow In DBFormatRow.GetChildRows("DBFormatPages")
                    metaPages.Add(New metaPage(Me, PageRow))
                Next

            Next

            ' Pages own their top-level form relations. Each one is added to metaFormRelations,
            ' then LoadFormRelation adds all of its descendants, which gives the single flat list
            ' that FormRelationList reads.
            For Each Page As metaPage In metaPages
                FormRelationId = Page.FormRelationId
                For Each metaFormRelation As metaFormRelation In Page.metaFormRelations
                    metaFormRelations.Add(metaFormRelation)
                    LoadFormRelation(metaFormRelation)
                Next
            Next

            Dim EDate As DateTime = Now()
            ' DSet is released once the meta objects have been built from its rows.
            DSet = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the model from an XML profile of the kind SaveProfile writes. The names looked up
    ''' here, such as "System" and "sysDBFormats", are the names Load gives its DataTables. The
    ''' GetChildRows calls below need relations with Load's names to exist in the DataSet read from
    ''' the file.
    ''' </summary>
    Public Sub New(FileName As String)
        Try
            Dim SDate As DateTime = Now()

            DSet = New DataSet
            DSet.ReadXml(FileName)

            SystemTab = DSet.Tables("System")
            DBFormatTab = DSet.Tables("sysDBFormats")
            DBTableTab = DSet.Tables("sysTables")
            DBRoleTab = DSet.Tables("sysRoles")
            DBTableRoleTab = DSet.Tables("sysTableRoles")
            FormRelationTab = DSet.Tables("FormRelations")

            For Each SystemRow As DataRow In SystemTab.Rows
                Setup = Strings.nz(SystemRow("Setup"), "UK")
            Next

            For Each DBFormatRow As DataRow In DBFormatTab.Rows
                ' Unlike the other constructors, this one reads DBFormat itself from the data.
                Me.DBFormat = Strings.nz(DBFormatRow("DBFormat"), "")
                Description = Strings.nz(DBFormatRow("Description"), "")
                Prefix = Strings.nz(DBFormatRow("Prefix"), "")
                SeedDB = Strings.nz(DBFormatRow("SeedDB"), "")
                Version = Strings.nz(DBFormatRow("Version"), "")
            Next

            For Each DBFormatRow As DataRow In DBFormatTab.Rows
                metaDBRoles.Clear()
                For Each DBRoleRow As DataRow In DBFormatRow.GetChildRows("DBFormatRoles")
                    metaDBRoles.Add(New metaDBRole(Me, DBRoleRow))
                Next

                metaDBTables.Clear()
                For Each DBTableRow As DataRow In DBFormatRow.GetChildRows("DBFormatTables")
                    metaDBTables.Add(New metaDBTable(Me, DBTableRow))
                Next

                metaDBViews.Clear()
                For Each DBViewRow As DataRow In DBFormatRow.GetChildRows("DBFormatViews")
                    metaDBViews.Add(New metaDBView(Me, DBViewRow))
                Next

                metaForms.Clear()
                For Each FormRow As DataRow In DBFormatRow.GetChildRows("DBFormatForms")
                    metaForms.Add(New metaForm(Me, FormRow))
                Next

                metaCharts.Clear()
                For Each ChartRow As DataRow In DBFormatRow.GetChildRows("DBFormatCharts")
                    metaCharts.Add(New metaChart(Me, ChartRow))
                Next

                metaPages.Clear()
                For Each PageRow As DataRow In DBFormatRow.GetChildRows("DBFormatPages")
                    metaPages.Add(New metaPage(Me, PageRow))
                Next

            Next

            ' Form relations are flattened the same way as in the system-database constructor.
            For Each Page As metaPage In metaPages
                FormRelationId = Page.FormRelationId
                For Each metaFormRelation As metaFormRelation In Page.metaFormRelations
                    metaFormRelations.Add(metaFormRelation)
                    LoadFormRelation(metaFormRelation)
                Next
            Next

            Dim EDate As DateTime = Now()
            DSet = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Read Database"

    ''' <summary>
    ''' Refreshes every table and then every view from the given connection; the empty object names
    ''' passed on mean all objects. Objects already in the lists are reloaded in place rather than
    ''' added again.
    ''' </summary>
    Public Sub Reload(ConnectData As String, Optional ParentForm As Object = Nothing)
        Try
            If ConnectData = "" Then Exit Sub

            ReloadTables(ConnectData, "", ParentForm)
            ReloadViews(ConnectData, "", ParentForm)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the meta table by TableName, passed through Strings.nz with the DataTable's own name
    ''' as the fallback, and lets that meta table adjust the DataTable. If no meta table is found,
    ''' the DataTable is left untouched.
    ''' </summary>
    Public Sub RepairDataTable(ByVal DataTable As DataTable, Optional ByVal TableName As String = "")

        Try
            ' FindByDBTable supplies the predicate that List.Find applies to each element in
            ' order; Find returns Nothing when no element matches.
            Dim MetaDBTable As metaDBTable = metaDBTables.Find(metaDBTable.FindByDBTable(Strings.nz(TableName, DataTable.TableName)))
            If Not IsNothing(MetaDBTable) Then
                MetaDBTable.RepairDataTable(DataTable)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#Region "Table refresh"

    ''' <summary>
    ''' Refreshes one table, or every table when DBTable is empty, choosing the Access or the SQL
    ''' Server reload with the same provider test as the constructors. The ParentForm given here
    ''' replaces the stored one, so passing Nothing also turns off progress reporting for later
    ''' calls.
    ''' </summary>
    Public Sub ReloadTables(ConnectData As String, DBTable As String, Optional ParentForm As Object = Nothing)

        Dim AccessCount As Integer = 0

        Try
            If ConnectData = "" Then Exit Sub

            ' The stored ParentForm is replaced before any work starts, so the progress messages
            ' inside the reload methods go to this form.
            Me.ParentForm = ParentForm

            If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Or InStr(ConnectData, "Provider=Microsoft.Jet", CompareMethod.Text) > 0 Then
                If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Then
                    'assume is just the Access DB
                    Filename = Filename
                    Me.ConnectData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filename
                Else
                    Me.ConnectData = ConnectData
                    Filename = Strings.GetPropertyvalue(ConnectData, "Data Source", "")
                End If
                ReloadTablesFromMSAccess(DBTable)
            Else
                Me.ConnectData = ConnectData
                ReloadTablesFromSQLServer(DBTable)
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the ADOX catalog of the Access file named in ConnectData. It creates a meta table for
    ''' each table not yet in metaDBTables and reloads existing ones in place. New meta tables
    ''' always get full content here, whatever LoadContent the object was first built with.
    ''' </summary>
    Public Sub ReloadTablesFromMSAccess(DBTable As String)
        Dim AccessCount As Integer = 0

        Try

            ACon.ConnectionString = ConnectData
            ACon.Open()
            ACat.ActiveConnection = ACon

            ' An empty DBFormat leaves Prefix as it was.
            If DBFormat <> "" Then Prefix = DBFormat & "$"

            'now run through the tables

            For Each ACatTable As ADOX.Table In ACat.Tables

                ' Names are compared case-insensitively under Option Compare Text, so DBTable
                ' "orders" refreshes the table "Orders".
                If DBTable = ACatTable.Name Or DBTable = "" Then
                    ' Skips names that contain "~", start with "MSys" in any case, or start with
                    ' "_".
                    If InStr(ACatTable.Name, "~") > 0 Or
                    Mid(ACatTable.Name, 1, 4) = "MSys" Or
                    Mid(ACatTable.Name, 1, 1) = "_" Then
                        Continue For
                    End If
                    ' ADOX reports ordinary tables with the type "TABLE", which the
                    ' case-insensitive compare matches against "Table". Linked tables, system
                    ' tables and views report other types and are skipped.
                    If ACatTable.Type <> "Table" Then
                        Continue For
                    End If

                    If Not IsNothing(ParentForm) Then
                        ParentForm.Msg.text = "Loading table: " & ACatTable.Name
                        Application.DoEvents()
                    End If

                    ' A meta table that already exists keeps its object identity, so any reference
                    ' held elsewhere sees the refreshed state.
                    Dim MetaDBTable As metaDBTable = metaDBTables.Find(metaDBTable.FindByDBTable(ACatTable.Name))
                    If IsNothing(MetaDBTable) Then
                        MetaDBTable = New metaDBTable(Me, ACatTable, False, LoadContent.FullContent)
                        metaDBTables.Add(MetaDBTable)
                    Else
                        MetaDBTable.Reload(ACatTable, True)
                    End If
                End If

            Next

            ' Closing at the end of a normal run lets the next method that shares ACon open it
            ' again.
            ACon.Close()
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the user tables, sys.objects type 'U', in name order and creates or reloads the
    ''' matching meta table. Unlike the query in LoadFromSQLServer, this one does not exclude
    ''' sysdiagrams.
    ''' </summary>
    Public Sub ReloadTablesFromSQLServer(DBTable As String)
        Try

            If DBFormat <> "" Then Prefix = DBFormat & "$"

            'now run through the tables
            Dim Errmsg As String = ""
            Dim sTables As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "Select [name] from sys.objects where [type] = 'U' order by [name]", "", True, False, Errmsg, Nothing)
            Dim sTablesTab As DataTable = sTables.DataTable

            For Each sTableRow As DataRow In sTablesTab.Rows
                ' The row's Name is an Object, so the comparison is late-bound; under Option
                ' Compare Text it is case-insensitive.
                If DBTable = sTableRow("Name") Or DBTable = "" Then
                    If Not IsNothing(ParentForm) Then
                        ParentForm.Msg.text = "Loading table: " + sTableRow("Name")
                        Application.DoEvents()
                    End If

                    Dim MetaDBTable As metaDBTable = metaDBTables.Find(metaDBTable.FindByDBTable(sTableRow("Name")))
                    If IsNothing(MetaDBTable) Then
                        ' CStr is needed because this metaDBTable constructor takes the table name
                        ' as a String, while the Access overload takes the ADOX table.
                        MetaDBTable = New metaDBTable(Me, CStr(sTableRow("Name")), LoadContent.FullContent)
                        metaDBTables.Add(MetaDBTable)
                    Else
                        MetaDBTable.Reload()
                    End If
                End If

            Next

            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "View refresh"

    ''' <summary>
    ''' View counterpart of ReloadTables: the same provider test, with an empty DBView meaning all
    ''' views. For a Jet string the Access path is read with Strings.GetAttributevalue using ";" as
    ''' the separator, where ReloadTables uses Strings.GetPropertyvalue.
    ''' </summary>
    Public Sub ReloadViews(ConnectData As String, DBView As String, Optional ParentForm As Object = Nothing)
        Dim AccessCount As Integer = 0

        Try
            If ConnectData = "" Then Exit Sub


            DBFormat = Me.DBFormat
            Me.ParentForm = ParentForm

            If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Or InStr(ConnectData, "Provider=Microsoft.Jet", CompareMethod.Text) > 0 Then
                If InStr(ConnectData, "Provider=", CompareMethod.Text) = 0 Then
                    'assume is just the Access DB
                    Filename = Filename
                    Me.ConnectData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filename
                Else
                    Me.ConnectData = ConnectData
                    Filename = Strings.GetAttributevalue(ConnectData, "Data Source", "", ";")
                End If
                ReloadViewsFromMSAccess(DBView)
            Else
                Me.ConnectData = ConnectData
                ReloadViewsFromSQLServer(DBView)
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the ADOX Views collection of the Access file and adds or reloads the matching meta
    ''' view.
    ''' </summary>
    Public Sub ReloadViewsFromMSAccess(DBView As String)
        Dim AccessCount As Integer = 0

        Try
            ACon.ConnectionString = ConnectData
            ACon.Open()
            ACat.ActiveConnection = ACon

            If DBFormat <> "" Then Prefix = DBFormat & "$"

            'now run through the tables

            For Each ACatView As ADOX.View In ACat.Views

                ' With DBView empty, "qryOrders" is loaded and "Query1" is skipped, because names
                ' beginning with "Query" in any case are left out. With DBView "qryOrders", only
                ' that view passes.
                If (DBView = ACatView.Name Or DBView = "") And Mid(ACatView.Name, 1, 5) <> "Query" Then
                    If Not IsNothing(ParentForm) Then
                        ParentForm.Msg.text = "Loading view: " & ACatView.Name
                        Application.DoEvents()
                    End If

                    Dim MetaDBView As metaDBView = metaDBViews.Find(metaDBView.FindByDBView(ACatView.Name))
                    If IsNothing(MetaDBView) Then
                        metaDBViews.Add(New metaDBView(Me, ACatView))
                    Else
                        MetaDBView.Reload(ACatView)
                    End If
                End If
            Next

            ACon.Close()
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads each view's name and full module text from sys.objects joined to sys.sql_modules. A
    ''' new view gets its text cut to start at the first "SELECT", so "CREATE VIEW v AS SELECT a
    ''' FROM t" is stored as "SELECT a FROM t". An existing view is reloaded with the text exactly
    ''' as read.
    ''' </summary>
    Public Sub ReloadViewsFromSQLServer(DBView As String)
        Dim StartView As Integer = 0
        Dim Errmsg As String = ""

        Try
            Dim SQLvTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "SELECT sys.objects.name, sys.sql_modules.definition FROM sys.objects INNER JOIN sys.sql_modules ON sys.objects.object_id = sys.sql_modules.object_id WHERE sys.objects.type = 'V' ORDER BY sys.objects.name", "", True, False, Errmsg, Nothing)
            Dim SQLvTab As DataTable = SQLvTable.DataTable

            For Each vRow As DataRow In SQLvTab.Rows
                If DBView = vRow("Name") Or DBView = "" Then
                    Dim Definition As String = Strings.nz(vRow("Definition"), "")
                    If Not IsNothing(ParentForm) Then
                        ParentForm.Msg.text = "Loading view: " + vRow("Name")
                        Application.DoEvents()
                    End If

                    If vRow("Name") = "qrySelectionIds" Then
                        StartView = 0
                    End If

                    Dim MetaDBView As metaDBView = metaDBViews.Find(metaDBView.FindByDBView(vRow("Name")))
                    If IsNothing(MetaDBView) Then
                        ' InStr is 1-based and returns 0 when the word is absent, in which case
                        ' the whole definition is kept.
                        StartView = InStr(Definition, "SELECT", CompareMethod.Text)
                        If StartView > 0 Then Definition = Mid(Definition, StartView)

                        metaDBViews.Add(New metaDBView(Me, vRow("Name"), Definition))
                    Else
                        MetaDBView.Reload(Definition)
                    End If
                End If
            Next

            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#End Region

#Region "Form Table"

    ''' <summary>
    ''' First load from an Access file: every user table in catalog order, then every view unless
    ''' LoadContent is TablesOnly. Tables and views already in the lists are reloaded instead of
    ''' added, so calling this twice does not create duplicate entries.
    ''' </summary>
    Public Sub LoadFromMSAccess(Optional LoadContent As LoadContent = LoadContent.FullContent)
        ' Counts the accepted tables in catalog order, and a newly created table takes the count
        ' as its Sequence. For example, the third accepted table gets 3 even if the first two
        ' already existed and kept their old Sequence.
        Dim ColumnSequence As Integer = 0

        Try
            ACon.ConnectionString = ConnectData
            ACon.Open()
            ACat.ActiveConnection = ACon

            ' Loop through the Tables collection in the Catalog.
            For Each ACatTable As ADOX.Table In ACat.Tables
                Dim sTable As String = ACatTable.Name
                ' Uses the same name filter as ReloadTablesFromMSAccess. The empty Then branch
                ' plus the Else branch together mean that only names passing the filter are
                ' processed.
                If InStr(sTable, "~") > 0 Or
                    Mid(sTable, 1, 4) = "MSys" Or
                    Mid(sTable, 1, 1) = "_" Then
                Else
                    If ACatTable.Type <> "Table" Then
                        Continue For
                    End If

                    ' Progress errors are swallowed here, so a form without a Msg member cannot
                    ' stop the load.
                    If Not IsNothing(ParentForm) Then
                        Try
                            ParentForm.Msg.text = "Loading table: " & sTable
                            Application.DoEvents()
                        Catch ex As Exception

                        End Try
                    End If

                    ColumnSequence += 1
                    Dim MetaDBTable As metaDBTable = metaDBTables.Find(metaDBTable.FindByDBTable(sTable))
                    If IsNothing(MetaDBTable) Then
                        MetaDBTable = New metaDBTable(Me, ACatTable, False, LoadContent)
                        MetaDBTable.Sequence = ColumnSequence
                        metaDBTables.Add(MetaDBTable)
                    Else
                        MetaDBTable.Reload(ACatTable, True)
                    End If
                End If
            Next

            ' Only TablesOnly stops here; TablesAndColumnsOnly and Refresh carry on to the views.
            If LoadContent = LoadContent.TablesOnly Then Exit Sub

            'now run through the queries

            For Each ACatView As ADOX.View In ACat.Views
                If Not IsNothing(ParentForm) Then
                    Try
                        ParentForm.Msg.text = "Loading view: " & ACatView.Name
                        Application.DoEvents()
                    Catch ex As Exception

                    End Try
                End If

                ' Unlike ReloadViewsFromMSAccess, this loop filters out no view names.
                Dim MetaDBView As metaDBView = metaDBViews.Find(metaDBView.FindByDBView(ACatView.Name))
                If IsNothing(MetaDBView) Then
                    metaDBViews.Add(New metaDBView(Me, ACatView))
                Else
                    MetaDBView.Reload(ACatView)
                End If
            Next

            ACon.Close()
            If Not IsNothing(ParentForm) Then
                Try
                    ParentForm.Msg.text = "Finished"
                    Application.DoEvents()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' SQL Server counterpart of LoadFromMSAccess, driven by catalog queries through dbTable
    ''' instead of ADOX. It loads the user tables other than sysdiagrams in name order, then every
    ''' view with its module text. It does not stop after the tables for TablesOnly; LoadContent
    ''' only reaches the metaDBTable constructor.
    ''' </summary>
    Private Sub LoadFromSQLServer(Optional LoadContent As LoadContent = LoadContent.FullContent)
        Dim ColumnSequence As Integer = 0
        Dim StartView As Integer = 0
        Dim EndView As Integer = 0
        Dim Errmsg As String = ""

        Try

            'now run through the tables

            Dim sTables As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "Select [name] from sys.objects where [type] = 'U' and [name] <> 'sysdiagrams' order by [name]", "", True, False, Errmsg, Nothing)
            Dim sTablesTab As DataTable = sTables.DataTable

            For Each sTableRow As DataRow In sTablesTab.Rows
                Dim sTable As String = Strings.nz(sTableRow("Name"), "")

                If Not IsNothing(ParentForm) Then
                    Try
                        ParentForm.Msg.text = "Loading table: " & sTable
                        Application.DoEvents()
                    Catch ex As Exception

                    End Try
                End If

                ' Sequence is numbered the same way as in LoadFromMSAccess, but by name order here
                ' because the query sorts by name.
                ColumnSequence += 1
                Dim MetaDBTable As metaDBTable = metaDBTables.Find(metaDBTable.FindByDBTable(sTable))
                If IsNothing(MetaDBTable) Then
                    MetaDBTable = New metaDBTable(Me, sTable, LoadContent)
                    MetaDBTable.Sequence = ColumnSequence
                    metaDBTables.Add(MetaDBTable)
                Else
                    MetaDBTable.Reload()
                End If

            Next

            'now run through the views

            Dim sViews As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, "SELECT sys.objects.name, sys.sql_modules.definition FROM sys.objects INNER JOIN sys.sql_modules ON sys.objects.object_id = sys.sql_modules.object_id WHERE sys.objects.type = 'V' ORDER BY sys.objects.name", "", True, False, Errmsg, Nothing)
            Dim sViewsTab As DataTable = sViews.DataTable

            For Each sViewsRow As DataRow In sViewsTab.Rows
                Dim vTable As String = Strings.nz(sViewsRow("Name"), "")
                Dim Definition As String = Strings.nz(sViewsRow("Definition"), "")

                If Not IsNothing(ParentForm) Then
                    Try
                        ParentForm.Msg.text = "Loading view: " & vTable
                        Application.DoEvents()
                    Catch ex As Exception

                    End Try
                End If

                If sViewsRow("Name") = "qrySelectionIds" Then
                    ColumnSequence = 0
                End If

                Dim MetaDBView As metaDBView = metaDBViews.Find(metaDBView.FindByDBView(vTable))
                If IsNothing(MetaDBView) Then
                    ' Looks first for "SELECT " with a trailing space, then for "SELECT" alone.
                    ' Take a definition where SELECT is followed directly by a line break: the
                    ' first search finds nothing and the second supplies the start. For "CREATE
                    ' VIEW v AS SELECT a FROM t" the first search already finds it, so the stored
                    ' text is "SELECT a FROM t".
                    StartView = InStr(Definition, "SELECT ", CompareMethod.Text)
                    EndView = InStr(Definition, "SELECT", CompareMethod.Text)
                    If StartView > 0 Then
                        Definition = Mid(Definition, StartView)
                    ElseIf EndView > 0 Then
                        Definition = Mid(Definition, EndView)
                    End If

                    metaDBViews.Add(New metaDBView(Me, vTable, Definition))
                Else
                    MetaDBView.Reload(Definition)
                End If
            Next


            If Not IsNothing(ParentForm) Then
                Try
                    ParentForm.Msg.text = "Finished"
                    Application.DoEvents()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates an Access file at FilePath, or refreshes the one already there, holding ODBC links
    ''' to the tables and views read from SourceConnect's catalog. A new file gets a link appended
    ''' for every user table. An existing file only has links with matching names repointed at the
    ''' converted connection; source tables without a link are not added.
    ''' </summary>
    Public Sub CreateMSAccessLinkDatabase(SourceConnect As String, FilePath As String, ParentForm As Object, Optional LoadContent As LoadContent = LoadContent.FullContent)
        'creates an Access db that contains linked tables to the SQL tables in the SourceConnect
        'no attempt is currently made to link relations

        Dim ConnectAccessDatabase As String
        Dim ACatLinks As New ADOX.Catalog
        Dim ACatLinkTables As ADOX.Table
        Dim CatIndex = 0
        Dim SQLServerConnect As String

        Dim AConLinkDB As New ADODB.Connection
        Dim AccessDBExists As Boolean = False

        Try
            ACon.ConnectionString = SourceConnect
            ACon.Open()
            ACat.ActiveConnection = ACon

            'First build a connect string to the database if it exists
            ConnectAccessDatabase = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FilePath & ";Jet OLEDB:Engine Type=5"
            ' An existing file is opened and reused. Otherwise Catalog.Create makes a new empty
            ' database and leaves its connection open in ActiveConnection, which the Finally block
            ' closes.
            If System.IO.File.Exists(FilePath) Then
                AConLinkDB.ConnectionString = ConnectAccessDatabase
                AConLinkDB.Open()
                ACatLinks.ActiveConnection = AConLinkDB
                AccessDBExists = True
            Else
                'otherwise create a new database
                ACatLinks.Create(ConnectAccessDatabase)
            End If

            ' Each link stores this ODBC form of SourceConnect, prefixed with "ODBC;".
            SQLServerConnect = ConvertADO2ODBC(SourceConnect)

            'now run through the tables
            For Each ACatTable As ADOX.Table In ACat.Tables
                Dim sTable As String = ACatTable.Name
                ' Same name and type filter as the Access load, so links are made only for
                ' ordinary user tables.
                If InStr(sTable, "~") > 0 Or
                    Mid(sTable, 1, 4) = "MSys" Or
                    Mid(sTable, 1, 1) = "_" _
                Then
                Else
                    If ACatTable.Type <> "Table" Then
                        Continue For
                    End If

                    If Not IsNothing(ParentForm) Then
                        Try
                            If AccessDBExists Then
                                ParentForm.Msg.text = "Refreshing table: " & sTable
                            Else
                                ParentForm.Msg.text = "Loading table: " & sTable
                            End If
                            Application.DoEvents()
                        Catch ex As Exception

                        End Try
                    End If

                    CatIndex += 1
                    If AccessDBExists Then
                        ' Scans the file's tables for a case-insensitive name match. The first
                        ' match is repointed and the rest of the list is skipped.
                        For Each LinkTable As ADOX.Table In ACatLinks.Tables
                            If LinkTable.Name = ACatTable.Name Then
                                Dim prp As ADOX.Property = LinkTable.Properties("Jet OLEDB:Link Provider String")
                                prp.Value = "ODBC;" & SQLServerConnect
                                Exit For
                            End If
                        Next
                    Else
                        ' Setting Create Link and the provider string before Append makes Jet
                        ' create a link instead of a local table. Remote Table Name keeps the
                        ' source name, so the link and its target share one name.
                        ACatLinkTables = New ADOX.Table
                        With ACatLinkTables
                            .Name = sTable
                            .ParentCatalog = ACatLinks
                            Dim prp As ADOX.Property = .Properties("Jet OLEDB:Create Link")
                            prp.Value = True
                            prp = .Properties("Jet OLEDB:Link Provider String")
                            prp.Value = "ODBC;" & SQLServerConnect
                            prp = .Properties("Jet OLEDB:Remote Table Name")
                            prp.Value = sTable
                            prp = .Properties("Jet OLEDB:Cache Link Name/Password")
                            prp.Value = True
                        End With
                        ACatLinks.Tables.Append(ACatLinkTables)
                    End If
                End If
            Next

            ' Exit Sub still runs the Finally block, so TablesOnly also closes both connections.
            If LoadContent = LoadContent.TablesOnly Then Exit Sub

            'not need relations needed if using Jet OLEDB:Create Link

            'now run through the queries

            For Each ACatView As ADOX.View In ACat.Views
                If Not IsNothing(ParentForm) Then
                    Try
                        If AccessDBExists Then
                            ParentForm.Msg.text = "Refreshing view: " & ACatView.Name
                        Else
                            ParentForm.Msg.text = "Loading view: " & ACatView.Name
                        End If
                        Application.DoEvents()
                    Catch ex As Exception

                    End Try
                End If

                ' Only views already in metaDBViews get links, so the views must have been loaded
                ' before this call. A view that is not found is passed over by the empty branch.
                Dim MetaDBView As metaDBView = metaDBViews.Find(metaDBView.FindByDBView(ACatView.Name))
                If MetaDBView Is Nothing Then

                Else
                    If AccessDBExists Then
                        For Each LinkTable As ADOX.Table In ACatLinks.Tables
                            If LinkTable.Name = ACatView.Name Then
                                Dim prp As ADOX.Property = LinkTable.Properties("Jet OLEDB:Link Provider String")
                                prp.Value = "ODBC;" & SQLServerConnect
                                Exit For
                            End If
                        Next
                    Else
                        ACatLinkTables = New ADOX.Table
                        With ACatLinkTables
                            .Name = ACatView.Name
                            .ParentCatalog = ACatLinks
                            Dim prp As ADOX.Property = .Properties("Jet OLEDB:Create Link")
                            prp.Value = True
                            prp = .Properties("Jet OLEDB:Link Provider String")
                            prp.Value = "ODBC;" & SQLServerConnect
                            prp = .Properties("Jet OLEDB:Remote Table Name")
                            prp.Value = ACatView.Name
                            prp = .Properties("Jet OLEDB:Cache Link Name/Password")
                            prp.Value = True
                        End With
                        ACatLinks.Tables.Append(ACatLinkTables)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Closes the link catalog's connection and the source connection, and closes the link
            ' connection only if it is open (State 0 means closed), then posts the final progress
            ' text.
            ACatLinks.ActiveConnection.Close
            ACatLinks = Nothing
            ACon.Close()
            If AConLinkDB.State <> 0 Then AConLinkDB.Close()
            If Not IsNothing(ParentForm) Then
                Try

                    ParentForm.Msg.text = "Finished"
                    Application.DoEvents()
                Catch ex As Exception

                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Adds every descendant of the given relation to metaFormRelations, depth first; the caller
    ''' adds the relation itself. For A with children B and C, where B has child D, the calls add B,
    ''' D, C in that order.
    ''' </summary>
    Public Sub LoadFormRelation(metaFormRelation As metaFormRelation)
        For Each ChildRelation As metaFormRelation In metaFormRelation.metaFormRelations
            metaFormRelations.Add(ChildRelation)
            LoadFormRelation(ChildRelation)
        Next
    End Sub

    Public Sub CreateForm()

    End Sub

    ''' <summary>
    ''' Matches on DBTable only, case-insensitively; TableByName also accepts the Table name.
    ''' </summary>
    Public Function ContainsTable(DBTable As String) As Boolean

        Try
            For Each metaDBTable As metaDBTable In metaDBTables
                If metaDBTable.DBTable = DBTable Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the position of the first meta table whose DBTable matches, or -1 when none does.
    ''' </summary>
    Public Function IndexOfTable(DBTable As String) As Integer
        Try
            For Index As Integer = 0 To metaDBTables.Count - 1
                If metaDBTables(Index).DBTable = DBTable Then
                    Return Index
                End If
            Next

            Return -1
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the first meta table whose DBTable or Table matches the name, case-insensitively, or
    ''' Nothing.
    ''' </summary>
    Public Function TableByName(DBTable As String) As metaDBTable

        Try
            For Index As Integer = 0 To metaDBTables.Count - 1
                If metaDBTables(Index).DBTable = DBTable Or
                metaDBTables(Index).Table = DBTable Then
                    Return metaDBTables(Index)
                End If
            Next

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Matches on DBView, case-insensitively.
    ''' </summary>
    Public Function ContainsView(DBView As String) As Boolean
        Try
            For Each metaDBView As metaDBView In metaDBViews
                If metaDBView.DBView = DBView Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the position of the first meta view whose DBView matches, or -1 when none does.
    ''' </summary>
    Public Function IndexOfView(DBView As String) As Integer
        Try
            For Index As Integer = 0 To metaDBViews.Count - 1
                If metaDBViews(Index).DBView = DBView Then
                    Return Index
                End If
            Next

            Return -1
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the first meta view whose DBView matches, or Nothing.
    ''' </summary>
    Public Function TableByView(DBView As String) As metaDBView

        Try
            For Index As Integer = 0 To metaDBViews.Count - 1
                If metaDBViews(Index).DBView = DBView Then
                    Return metaDBViews(Index)
                End If
            Next

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Guids are compared by value, so the match is exact; Guid.Empty finds only a form whose
    ''' FormId is empty.
    ''' </summary>
    Public Function FormById(FormId As Guid) As metaForm
        Try
            For Each metaForm As metaForm In metaForms
                If metaForm.FormId = FormId Then
                    Return metaForm
                End If
            Next

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Linear search by ChartId; returns Nothing when no chart matches.
    ''' </summary>
    Public Function ChartById(ChartId As Guid) As metaChart
        Try
            For Each metaChart As metaChart In metaCharts
                If metaChart.ChartId = ChartId Then
                    Return metaChart
                End If
            Next

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Linear search by PageId; returns Nothing when no page matches.
    ''' </summary>
    Public Function PageById(PageId As Guid) As metaPage
        Try
            For Each metaPage As metaPage In metaPages
                If metaPage.PageId = PageId Then
                    Return metaPage
                End If
            Next

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Return a list of Forms for which the FormRelationId is not GuidEmpty.
    ''' This could be associated either with the Application, a Form, or a RowItem within a Form
    ''' </summary>
    ''' <returns></returns>
    Public Function FormRelationList() As List(Of FormRelationItem)
        Try
            Dim Sorted As Boolean = False
            Dim ItemCount As Integer
            Dim FormRelationItem As FormRelationItem
            Dim RelationList As New List(Of FormRelationItem)
            ' Relations with an empty FormRelationId are skipped, and so are relations whose
            ' FormId names a form that never resolved into metaForm. A relation with neither a
            ' form nor a FormId is listed as "Application".
            For Each FormRelation As metaFormRelation In metaFormRelations
                If FormRelation.FormRelationId = Guid.Empty Then
                    Continue For
                End If
                If IsNothing(FormRelation.metaForm) And FormRelation.FormId <> Guid.Empty Then
                    Continue For
                End If

                ' FormRelationItem is a structure, so assigning Nothing resets every field to its
                ' default before the fields are filled.
                FormRelationItem = Nothing
                FormRelationItem.FormRelationId = FormRelation.FormRelationId

                If IsNothing(FormRelation.metaForm) Then
                    FormRelationItem.FormName = "Application"
                    FormRelationItem.FormDisplay = "Application"
                Else
                    ' FormTitle is passed to Strings.nz as the fallback for FormName, and the
                    ' display text adds the form's Name in brackets, for example "Orders
                    ' (frmOrders)".
                    FormRelationItem.FormName = Strings.nz(FormRelation.metaForm.FormName, FormRelation.metaForm.FormTitle)
                    FormRelationItem.FormDisplay = FormRelationItem.FormName & " (" & FormRelation.metaForm.Name & ")"
                End If

                RelationList.Add(FormRelationItem)

            Next

            ' Bubble sort by FormName: full passes repeat as long as the last pass swapped
            ' anything, and comparisons are case-insensitive. For ["b", "A", "c"], the first pass
            ' swaps to ["A", "b", "c"]; the second pass makes no swap and ends the loop.
            Do
                Sorted = False
                For ItemCount = 0 To RelationList.Count - 2
                    If RelationList(ItemCount).FormName > RelationList(ItemCount + 1).FormName Then
                        FormRelationItem = RelationList(ItemCount)
                        RelationList(ItemCount) = RelationList(ItemCount + 1)
                        RelationList(ItemCount + 1) = FormRelationItem
                        Sorted = True
                    End If
                Next
            Loop Until Not Sorted

            Return RelationList

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Any failure returns Nothing rather than a partial list, so callers must check for
            ' it.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Entry for a form-relation list: FormName is the sort key and FormDisplay the text shown.
    ''' </summary>
    Public Structure FormRelationItem
        Public Property FormRelationId As Guid
        Public Property FormName As String
        Public Property FormDisplay As String

    End Structure

    Public Function FormList() As List(Of FormItem)
        Try
            ' Assigning to the function's own name uses it as the result variable, so Return
            ' FormList returns the list built here. It starts with a blank entry whose FormId is
            ' Guid.Empty, which puts an empty choice at index 0.
            FormList = New List(Of FormItem)

            Dim FormItem As FormItem = Nothing
            FormItem.FormId = Guid.Empty
            FormItem.FormName = ""
            FormItem.FormDisplay = ""
            FormList.Add(FormItem)

            For Each metaForm As metaForm In From Forms In metaForms Order By Forms.FormName

                FormItem = Nothing
                FormItem.FormId = metaForm.FormId
                FormItem.FormName = metaForm.FormName
                ' The display text is the form name followed by its Name in brackets, for example
                ' "Orders (frmOrders)".
                FormItem.FormDisplay = metaForm.FormName & " (" & metaForm.Name & ")"
                FormList.Add(FormItem)
            Next


            Return FormList

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Structure FormItem
        Public Property FormId As Guid
        Public Property FormName As String
        Public Property FormDisplay As String

    End Structure

    Public Function ChartList() As List(Of ChartItem)
        Try
            ' Same shape as FormList: a blank entry with Guid.Empty first, then the charts ordered
            ' by ChartName, each shown as the name followed by Chart in brackets.
            ChartList = New List(Of ChartItem)

            Dim ChartItem As ChartItem = Nothing
            ChartItem.ChartId = Guid.Empty
            ChartItem.ChartName = ""
            ChartItem.ChartDisplay = ""
            ChartList.Add(ChartItem)

            For Each metaChart As metaChart In From Charts In metaCharts Order By Charts.ChartName

                ChartItem = Nothing
                ChartItem.ChartId = metaChart.ChartId
                ChartItem.ChartName = metaChart.ChartName
                ChartItem.ChartDisplay = metaChart.ChartName & " (" & metaChart.Chart & ")"
                ChartList.Add(ChartItem)
            Next


            Return ChartList
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Structure ChartItem
        Public Property ChartId As Guid
        Public Property ChartName As String
        Public Property ChartDisplay As String

    End Structure

    Public Function TableList() As List(Of TableItem)
        Try
            ' A blank entry comes first, then each meta table ordered by DBTable. Description is
            ' never set, so it stays at its default in every item.
            TableList = New List(Of TableItem)

            Dim TableItem As TableItem = Nothing
            TableItem.Table = ""
            TableItem.DBTable = ""
            TableList.Add(TableItem)

            For Each metaDBTable As metaDBTable In From Tables In metaDBTables Order By Tables.DBTable

                TableItem = Nothing
                TableItem.Table = metaDBTable.Table
                TableItem.DBTable = metaDBTable.DBTable
                TableList.Add(TableItem)
            Next


            Return TableList

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Structure TableItem
        Public Property Table As String
        Public Property DBTable As String
        Public Property Description As String

    End Structure

    ''' <summary>
    ''' Fills DSet from the system database for the current DBFormat. Check runs first to add
    ''' missing group, description, control and tool rows. Then one query runs per metadata table,
    ''' and finally the named relations that the constructors walk with GetChildRows are added.
    ''' </summary>
    Public Sub Load()

        Dim ErrMsg As String = ""

        Try

            Check()

            DSet = New DataSet

            ' The names given here, such as "System" and "sysTables", are the names under which
            ' the XML constructor later looks the tables up.
            SystemTable = New DBUtilities.dbTable(ConnectSystem, "Select * From System",
                "System", True, False, ErrMsg, Nothing)
            SystemTab = SystemTable.DataTable
            DSet.Tables.Add(SystemTab)

            ' Every query embeds DBFormat with its single quotes doubled, so a format written
            ' O'Neil appears as 'O''Neil' inside the SQL literal.
            DBFormatTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBFormats Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "sysDBFormats", True, False, ErrMsg, Nothing)
            DBFormatTab = DBFormatTable.DataTable
            DSet.Tables.Add(DBFormatTab)

            DBTableTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBTables Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By DBTable, [Table]",
                "sysTables", True, False, ErrMsg, Nothing)
            DBTableTab = DBTableTable.DataTable
            DSet.Tables.Add(DBTableTab)

            DBRoleTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBRoles Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By Role",
                "sysRoles", True, False, ErrMsg, Nothing)
            DBRoleTab = DBRoleTable.DataTable
            DSet.Tables.Add(DBRoleTab)

            DBTableRoleTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBTableRoles Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By DBTable, Role",
                "sysTableRoles", True, False, ErrMsg, Nothing)
            DBTableRoleTab = DBTableRoleTable.DataTable
            DSet.Tables.Add(DBTableRoleTab)

            DBGroupTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBGroups Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By DBTable, [Table], [Group]",
                "sysTableGroups", True, False, ErrMsg, Nothing)
            DBGroupTab = DBGroupTable.DataTable
            DSet.Tables.Add(DBGroupTab)

            DBColumnTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBColumns Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By DBTable, [Table], DisplaySequence, Sequence",
                "sysTableColumns", True, False, ErrMsg, Nothing)
            DBColumnTab = DBColumnTable.DataTable
            DSet.Tables.Add(DBColumnTab)

            DBRelationTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBRelations Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By [Table]",
                "sysTableRelations", True, False, ErrMsg, Nothing)
            DBRelationTab = DBRelationTable.DataTable
            DSet.Tables.Add(DBRelationTab)

            DBViewTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryDBViews Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By DBView",
                "sysViews", True, False, ErrMsg, Nothing)
            DBViewTab = DBViewTable.DataTable
            DSet.Tables.Add(DBViewTab)

            'Check Form Table
            FormTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryForms Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By FormName",
                "Forms", True, False, ErrMsg, Nothing)
            FormTab = FormTable.DataTable
            DSet.Tables.Add(FormTab)

            'Check Chart Table
            ChartTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryCharts Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "Charts", True, False, ErrMsg, Nothing)
            ChartTab = ChartTable.DataTable
            DSet.Tables.Add(ChartTab)

            ' Conditions and tools are filtered on DBFormat1 rather than DBFormat.
            ConditionTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryFormConditions Where DBFormat1 = '" & Replace(DBFormat, "'", "''") & "' Order By Sequence, Condition",
                "Conditions", True, False, ErrMsg, Nothing)
            ConditionTab = ConditionTable.DataTable
            DSet.Tables.Add(ConditionTab)

            ToolTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryTools Where DBFormat1 = '" & Replace(DBFormat, "'", "''") & "' Order By Tool",
                "Tools", True, False, ErrMsg, Nothing)
            ToolTab = ToolTable.DataTable
            DSet.Tables.Add(ToolTab)

            'Check Page Table
            PageTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryPages Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By Sequence",
                "Pages", True, False, ErrMsg, Nothing)
            PageTab = PageTable.DataTable
            DSet.Tables.Add(PageTab)

            'Check FormRelations Table
            FormRelationTable = New DBUtilities.dbTable(ConnectSystem, "Select * From qryFormRelations Where DBFormat = '" & Replace(DBFormat, "'", "''") & "' Order By FormName",
                "FormRelations", False, False, ErrMsg, Nothing)
            FormRelationTab = FormRelationTable.DataTable

            ' Null parent ids and form ids become Guid.Empty, so the self-relation and the Guid
            ' comparisons in FormRelationList always see a value. AcceptChanges then marks the
            ' filled rows unchanged, so they are not treated as pending edits.
            For Each FormRelationRow In FormRelationTab.Rows
                If IsDBNull(FormRelationRow("sFormRelationId")) Then FormRelationRow("sFormRelationId") = Guid.Empty
                If IsDBNull(FormRelationRow("FormId")) Then FormRelationRow("FormId") = Guid.Empty
            Next

            FormRelationTab.AcceptChanges()

            DSet.Tables.Add(FormRelationTab)

            'Add the relations

            DSet.Relations.Add("DBFormatTables", DBFormatTab.Columns("DBFormat"), DBTableTab.Columns("DBFormat"))
            ' Every Add without a final False also creates a unique constraint on the parent
            ' column and a foreign key on the child. It therefore throws if, for example, two
            ' sysTables rows share a Table value or a role row names a table that was not loaded;
            ' the error is then shown, and the relations after it are not added.
            DSet.Relations.Add("DBFormatRoles", DBFormatTab.Columns("DBFormat"), DBRoleTab.Columns("DBFormat"))
            DSet.Relations.Add("DBTableRoles", DBTableTab.Columns("Table"), DBTableRoleTab.Columns("Table"))
            DSet.Relations.Add("DBTableGroups", DBTableTab.Columns("Table"), DBGroupTab.Columns("Table"))
            ' DBGroupColumns joins on the pair (Table, Group); each array has upper bound 1 and so
            ' holds two columns.
            Dim Col1(1) As DataColumn
            Dim Col2(1) As DataColumn
            Col1(0) = DBGroupTab.Columns("Table")
            Col1(1) = DBGroupTab.Columns("Group")
            Col2(0) = DBColumnTab.Columns("Table")
            Col2(1) = DBColumnTab.Columns("Group")
            ' Passing False skips the constraints here, for DBTableChildRelations and for
            ' FormRelationFormRelation. That lets through columns without a group, relations
            ' pointing at tables that were not loaded, and root form relations whose parent id is
            ' Guid.Empty.
            DSet.Relations.Add("DBGroupColumns", Col1, Col2, False)
            DSet.Relations.Add("DBTableColumns", DBTableTab.Columns("Table"), DBColumnTab.Columns("Table"))
            DSet.Relations.Add("DBTableRelations", DBTableTab.Columns("Table"), DBRelationTab.Columns("Table"))
            ' Finds the relations in which this table is the referenced rTable, the reverse
            ' direction of DBTableRelations.
            DSet.Relations.Add("DBTableChildRelations", DBTableTab.Columns("Table"), DBRelationTab.Columns("rTable"), False)
            DSet.Relations.Add("DBFormatViews", DBFormatTab.Columns("DBFormat"), DBViewTab.Columns("DBFormat"))

            DSet.Relations.Add("DBFormatPages", DBFormatTab.Columns("DBFormat"), PageTab.Columns("DBFormat"))
            DSet.Relations.Add("DBFormatForms", DBFormatTab.Columns("DBFormat"), FormTab.Columns("DBFormat"))
            DSet.Relations.Add("DBFormatCharts", DBFormatTab.Columns("DBFormat"), ChartTab.Columns("DBFormat"))
            DSet.Relations.Add("FormConditions", FormTab.Columns("FormId"), ConditionTab.Columns("FormId"))
            DSet.Relations.Add("FormTools", FormTab.Columns("FormId"), ToolTab.Columns("FormId"))

            ' Self-relation from a form relation to the relations whose sFormRelationId points at
            ' it, which gives the tree of form relations.
            DSet.Relations.Add("FormRelationFormRelation", FormRelationTab.Columns("FormRelationId"), FormRelationTab.Columns("sFormRelationId"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills gaps in the system database before Load reads it. Each step queries for missing rows
    ''' and inserts rows only when the query returns some. The group and group-description steps
    ''' cover every format; the control and tool steps cover only the current DBFormat.
    ''' </summary>
    Public Sub Check()

        Try
            Dim ErrMsg As String = ""
            Dim SQL As String = ""
            Dim SQLTable As DBUtilities.dbTable

            'Check Groups Table
            SQL = ""

            ' Finds (Table, Group) pairs used by columns that have no sysTableGroups row; the LEFT
            ' JOIN leaves sysTableGroups.Table null for exactly those pairs.
            SQL += "SELECT DISTINCT sysTableColumns.Table, sysTableColumns.Group" & vbCrLf
            SQL += "FROM sysTableColumns LEFT JOIN sysTableGroups ON (sysTableColumns.Table = sysTableGroups.Table) AND (sysTableColumns.Group = sysTableGroups.Group)" & vbCrLf
            SQL += "WHERE sysTableColumns.Group Is Not Null And sysTableGroups.Table Is Null"

            SQLTable = New DBUtilities.dbTable(ConnectSystem, SQL, "sysTableGroups", True, False, ErrMsg, Nothing)

            If SQLTable.RowCount > 0 Then
                ' Top 1 loads at most one existing row, which is enough to get a DataTable with
                ' the target's columns for NewRow; Save then writes the rows added to it.
                Dim GroupTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectSystem, "Select Top 1 * From sysTableGroups", "sysTableGroups", True, False, ErrMsg, Nothing)
                Dim GroupTab As DataTable = GroupTable.DataTable
                Dim SQLDataTab = SQLTable.DataTable

                For Each SQLRow As DataRow In SQLDataTab.Rows
                    Dim GroupRow As DataRow = GroupTab.NewRow
                    GroupRow("Table") = SQLRow("Table")
                    GroupRow("Group") = SQLRow("Group")
                    GroupTab.Rows.Add(GroupRow)
                Next

                GroupTable.Save(ErrMsg)
            End If

            'Check Descriptions table

            SQL = ""

            SQL += "SELECT sysTableGroups.Table, sysTableGroups.Group, sysTableGroups.Description" & vbCrLf
            ' A group counts as lacking descriptions only when the LEFT JOIN finds no description
            ' row for any setup; a group with even one setup row is left alone.
            SQL += "FROM sysTables INNER JOIN (sysTableGroups LEFT JOIN sysTableGroupDescriptions ON (sysTableGroups.Group = sysTableGroupDescriptions.Group) AND (sysTableGroups.Table = sysTableGroupDescriptions.Table)) ON sysTables.Table = sysTableGroups.Table" & vbCrLf
            SQL += "WHERE (((sysTableGroupDescriptions.Setup) Is Null))" & vbCrLf
            SQL += "ORDER BY sysTableGroups.Table, sysTableGroups.Group"

            SQLTable = New DBUtilities.dbTable(ConnectSystem, SQL, "sysTableGroups", True, False, ErrMsg, Nothing)

            If SQLTable.RowCount > 0 Then
                Dim DescTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectSystem, "Select Top 1 * From sysTableGroupDescriptions", "sysTableGroupDescriptions", True, False, ErrMsg, Nothing)
                Dim DescTab As DataTable = DescTable.DataTable
                Dim SQLDataTab = SQLTable.DataTable

                For Each SQLRow As DataRow In SQLDataTab.Rows
                    Dim DescRow1 As DataRow = DescTab.NewRow
                    ' Three rows are written per group, for the setups DK, UK and US, each copying
                    ' the group's own Description.
                    DescRow1("SetUp") = "DK"
                    DescRow1("Table") = SQLRow("Table")
                    DescRow1("Group") = SQLRow("Group")
                    DescRow1("Description") = SQLRow("Description")
                    DescTab.Rows.Add(DescRow1)

                    Dim DescRow2 As DataRow = DescTab.NewRow
                    DescRow2("SetUp") = "UK"
                    DescRow2("Table") = SQLRow("Table")
                    DescRow2("Group") = SQLRow("Group")
                    DescRow2("Description") = SQLRow("Description")
                    DescTab.Rows.Add(DescRow2)

                    Dim DescRow3 As DataRow = DescTab.NewRow
                    DescRow3("SetUp") = "US"
                    DescRow3("Table") = SQLRow("Table")
                    DescRow3("Group") = SQLRow("Group")
                    DescRow3("Description") = SQLRow("Description")
                    DescTab.Rows.Add(DescRow3)

                Next

                DescTable.Save(ErrMsg)
            End If

            'Form Controls
            'Add missing descriptions

            SQL = ""

            ' Selects controls of this format that have no description row at all. Each one gets
            ' DK, UK and US rows, with "" passed to Strings.nulv as the fallback for a null
            ' Caption, Description or Unit.
            SQL += "SELECT sysCntrls.DBFormat, sysCntrls.ControlId, sysCntrls.Control, sysCntrls.Caption, sysCntrls.Description, sysCntrls.Unit" & vbCrLf
            SQL += "FROM sysCntrls LEFT JOIN sysCntrlDescriptions ON sysCntrls.ControlId = sysCntrlDescriptions.ControlId" & vbCrLf
            SQL += "WHERE sysCntrls.DBFormat = '" & Replace(DBFormat, "'", "''") & "' AND sysCntrlDescriptions.ControlId Is Null"

            SQLTable = New DBUtilities.dbTable(ConnectSystem, SQL, "sysCntrls", True, False, ErrMsg, Nothing)

            If SQLTable.RowCount > 0 Then
                Dim DescTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectSystem, "SELECT TOP 1 * FROM sysCntrlDescriptions",
                                                                   "sysCntrlDescriptions", True, False, ErrMsg, Nothing)
                Dim DescTab As DataTable = DescTable.DataTable
                Dim SQLTab = SQLTable.DataTable

                For Each SQLRow As DataRow In SQLTab.Rows
                    Dim DescRow As DataRow = DescTab.NewRow
                    DescRow("ControlId") = SQLRow("ControlId")
                    DescRow("Setup") = "DK"
                    DescRow("Caption") = Strings.nulv(SQLRow("Caption"), "")
                    DescRow("Description") = Strings.nulv(SQLRow("Description"), "")
                    DescRow("Unit") = Strings.nulv(SQLRow("Unit"), "")
                    DescTab.Rows.Add(DescRow)

                    DescRow = DescTab.NewRow
                    DescRow("ControlId") = SQLRow("ControlId")
                    DescRow("Setup") = "UK"
                    DescRow("Caption") = Strings.nulv(SQLRow("Caption"), "")
                    DescRow("Description") = Strings.nulv(SQLRow("Description"), "")
                    DescRow("Unit") = Strings.nulv(SQLRow("Unit"), "")
                    DescTab.Rows.Add(DescRow)

                    DescRow = DescTab.NewRow
                    DescRow("ControlId") = SQLRow("ControlId")
                    DescRow("Setup") = "US"
                    DescRow("Caption") = Strings.nulv(SQLRow("Caption"), "")
                    DescRow("Description") = Strings.nulv(SQLRow("Description"), "")
                    DescRow("Unit") = Strings.nulv(SQLRow("Unit"), "")
                    DescTab.Rows.Add(DescRow)

                Next

                DescTable.Save(ErrMsg)
            End If


            'Check Tools
            'Add missing descriptions

            SQL = ""

            ' Selects this format's tools that have no matching ToolDescriptions row; each gets
            ' DK, UK and US rows carrying its Tool and Description.
            SQL += "SELECT Tools.DBFormat, Tools.ToolId, Tools.Tool, Tools.ToolNo, Tools.Description" & vbCrLf
            SQL += "FROM Tools LEFT JOIN ToolDescriptions ON Tools.ToolId = ToolDescriptions.ToolId" & vbCrLf
            SQL += "WHERE Tools.DBFormat = '" & Replace(DBFormat, "'", "''") & "' AND ToolDescriptions.Tool Is Null"

            SQLTable = New DBUtilities.dbTable(ConnectSystem, SQL, "Tools", True, False, ErrMsg, Nothing)


            If SQLTable.RowCount > 0 Then
                Dim DescTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectSystem, "Select Top 1 * From ToolDescriptions", "ToolDescriptions", True, False, ErrMsg, Nothing)
                Dim DescTab As DataTable = DescTable.DataTable
                Dim SQLTab = SQLTable.DataTable

                For Each SQLRow As DataRow In SQLTab.Rows
                    Dim DescRow As DataRow = DescTab.NewRow
                    DescRow("ToolId") = SQLRow("ToolId")
                    DescRow("Setup") = "DK"
                    DescRow("Tool") = Strings.nulv(SQLRow("Tool"), "")
                    DescRow("Description") = Strings.nulv(SQLRow("Description"), "")
                    DescTab.Rows.Add(DescRow)

                    DescRow = DescTab.NewRow
                    DescRow("ToolId") = SQLRow("ToolId")
                    DescRow("Setup") = "UK"
                    DescRow("Tool") = Strings.nulv(SQLRow("Tool"), "")
                    DescRow("Description") = Strings.nulv(SQLRow("Description"), "")
                    DescTab.Rows.Add(DescRow)

                    DescRow = DescTab.NewRow
                    DescRow("ToolId") = SQLRow("ToolId")
                    DescRow("Setup") = "US"
                    DescRow("Tool") = Strings.nulv(SQLRow("Tool"), "")
                    DescRow("Description") = Strings.nulv(SQLRow("Description"), "")
                    DescTab.Rows.Add(DescRow)

                Next

                DescTable.Save(ErrMsg)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the model back to the system database in this order: the sysDBFormats header, then
    ''' the default page with its descriptions and root form relation, then each meta table and view
    ''' through their own Save. The header and page steps report to the Form argument, while the
    ''' per-table messages go to the stored ParentForm.
    ''' </summary>
    Public Sub Save(Optional Form As Object = Nothing)

        Dim ErrMsg As String = ""
        Dim InstData As DBUtilities.dbTable
        Dim InstTab As DataTable
        Dim InstRow As DataRow

        Try

            'Check DBFormats Table Header Record
            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From sysDBFormats Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "sysDBFormats", True, False, ErrMsg, Nothing)

            InstTab = InstData.DataTable

            ' With no header row, one is inserted with this Prefix and Active set. Otherwise only
            ' Prefix is rewritten, on every existing row.
            If InstData.RowCount = 0 Then
                InstRow = InstTab.NewRow
                InstRow("DBFormat") = DBFormat
                InstRow("Prefix") = Strings.nulv(Prefix, "")
                InstRow("Active") = True
                InstTab.Rows.Add(InstRow)
            Else
                For Each ItemRow As DataRow In InstTab.Rows
                    'ReCheck Prefix Value
                    ItemRow("Prefix") = Prefix
                Next
            End If

            InstData.Save(ErrMsg)

            If Not IsNothing(Form) Then
                Form.Msg.text = "Saving Form Data"
                System.Windows.Forms.Application.DoEvents()
            End If
            Dim SQLTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectSystem, "Select * From Pages Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'", "Pages", True, False, ErrMsg, Nothing)
            Dim SQLTab As DataTable = SQLTable.DataTable
            ' The first save of a format creates a page named and titled after the format, with
            ' new PageId and FormRelationId values. Descriptions are written for DK and UK, and a
            ' FormRelations row with Sequence 10 and Active set becomes the root relation the page
            ' points to.
            If SQLTable.RowCount = 0 Then
                PageId = Guid.NewGuid
                FormRelationId = Guid.NewGuid
                Dim SQLRow As DataRow = SQLTab.NewRow
                SQLRow("DBFormat") = DBFormat
                SQLRow("PageId") = PageId
                SQLRow("Name") = DBFormat
                SQLRow("Title") = DBFormat
                SQLRow("DBFormat") = DBFormat
                SQLRow("FormRelationId") = FormRelationId
                SQLTab.Rows.Add(SQLRow)
                SQLTable.Save(ErrMsg)

                Dim DescTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectSystem, "Select Top 1 * From PageDescriptions", "PageDescriptions", True, False, ErrMsg, Nothing)
                Dim DescTab As DataTable = DescTable.DataTable
                Dim DescRow As DataRow = DescTab.NewRow
                DescRow("PageId") = PageId
                DescRow("Setup") = "DK"
                DescRow("Name") = DBFormat
                DescTab.Rows.Add(DescRow)

                DescRow = DescTab.NewRow
                DescRow("PageId") = PageId
                DescRow("Setup") = "UK"
                DescRow("Name") = DBFormat
                DescTab.Rows.Add(DescRow)

                DescTable.Save(ErrMsg)

                'Create FormRelation record
                Dim FRTable As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectSystem, "Select Top 1 * From FormRelations", "FormRelations", True, False, ErrMsg, Nothing)
                Dim FRTab As DataTable = FRTable.DataTable
                Dim FRRow As DataRow = FRTab.NewRow
                FRRow("DBFormat") = DBFormat
                ' The relation row takes its id from the page row, so both share the
                ' FormRelationId generated above.
                FRRow("FormRelationId") = SQLRow("FormRelationId")
                FRRow("Sequence") = 10
                FRRow("Active") = True
                FRTab.Rows.Add(FRRow)
                FRTable.Save(ErrMsg)
            Else
                ' For an existing page the ids are read back, and the last row wins if there are
                ' several. A null FormRelationId is passed to Strings.nz with Guid.Empty as the
                ' fallback.
                For Each ItemRow As DataRow In SQLTab.Rows
                    PageId = ItemRow("PageId")
                    FormRelationId = Strings.nz(ItemRow("FormRelationId"), Guid.Empty)
                Next
            End If

            For Each MetaDBTable As metaDBTable In metaDBTables
                If Not IsNothing(ParentForm) Then
                    ParentForm.Msg.text = "Saving Table: " & MetaDBTable.DBTable
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' Each meta table saves its own rows; this loop only reports progress.
                MetaDBTable.Save()
            Next

            For Each MetaDBView As metaDBView In metaDBViews
                If Not IsNothing(ParentForm) Then
                    ParentForm.Msg.text = "Saving View: " & MetaDBView.DBView
                    System.Windows.Forms.Application.DoEvents()
                End If
                MetaDBView.Save()
            Next


            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every row of the current DBFormat from the system tables, ending with the
    ''' sysDBFormats header so the format row is deleted last. Each table is loaded filtered by
    ''' DBFormat, its rows are marked deleted, and the table is saved.
    ''' </summary>
    Public Sub Delete(Optional Form As Object = Nothing)

        Dim ErrMsg As String = ""
        Dim InstData As DBUtilities.dbTable
        Dim InstTab As DataTable

        Try
            If Not IsNothing(Form) Then
                Form.Msg.text = "Deleting Form Folders"
                System.Windows.Forms.Application.DoEvents()
            End If

            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From FormRelations Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                                               "FormRelations", True, False, ErrMsg, Nothing)

            InstTab = InstData.DataTable

            ' Parent links are cleared and saved first, so that when the rows are deleted next, no
            ' remaining row refers to one already removed.
            For Each ItemRow As DataRow In InstTab.Rows
                'first remove parent links
                ItemRow("sFormRelationId") = DBNull.Value
            Next

            InstData.Save(ErrMsg)

            ' Freshly loaded rows are unchanged, so Delete only marks them as deleted and they
            ' stay in Rows; that is why deleting inside For Each does not disturb the loop.
            For Each ItemRow As DataRow In InstTab.Rows
                ItemRow.Delete()
            Next

            InstData.Save(ErrMsg)

            If Not IsNothing(Form) Then
                Form.Msg.text = "Deleting Forms"
                System.Windows.Forms.Application.DoEvents()
            End If

            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From Forms Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "Forms", True, False, ErrMsg, Nothing)

            Dim InstTab2 As DataTable = InstData.DataTable

            For Each ItemRow As DataRow In InstTab2.Rows
                ItemRow.Delete()
            Next

            InstData.Save(ErrMsg)

            If Not IsNothing(Form) Then
                Form.Msg.text = "Deleting Tables"
                System.Windows.Forms.Application.DoEvents()
            End If

            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From sysTables Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'", "sysTables", True, False, ErrMsg, Nothing)

            InstTab2 = InstData.DataTable

            For Each ItemRow As DataRow In InstTab2.Rows
                ItemRow.Delete()
            Next

            InstData.Save(ErrMsg)

            If Not IsNothing(Form) Then
                Form.Msg.text = "Deleting Views"
                System.Windows.Forms.Application.DoEvents()
            End If

            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From sysViews Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "sysViews", True, False, ErrMsg, Nothing)

            InstTab2 = InstData.DataTable

            For Each ItemRow As DataRow In InstTab2.Rows
                ItemRow.Delete()
            Next

            InstData.Save(ErrMsg)

            If Not IsNothing(Form) Then
                Form.Msg.text = "Deleting Controls"
                System.Windows.Forms.Application.DoEvents()
            End If

            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From sysCntrls Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "sysCntrls", True, False, ErrMsg, Nothing)

            InstTab2 = InstData.DataTable

            For Each ItemRow As DataRow In InstTab2.Rows
                ItemRow.Delete()
            Next

            InstData.Save(ErrMsg)


            If Not IsNothing(Form) Then
                Form.Msg.text = "Deleting Pages"
                System.Windows.Forms.Application.DoEvents()
            End If

            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From foPages Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "foPages", True, False, ErrMsg, Nothing)

            InstTab2 = InstData.DataTable

            For Each ItemRow As DataRow In InstTab2.Rows
                ItemRow.Delete()
            Next

            InstData.Save(ErrMsg)

            If Not IsNothing(Form) Then
                Form.Msg.text = "Deleting Final Items"
                System.Windows.Forms.Application.DoEvents()
            End If

            InstData = New DBUtilities.dbTable(ConnectSystem, "Select * From sysDBFormats Where DBFormat = '" & Replace(DBFormat, "'", "''") & "'",
                "sysDBFormats", True, False, ErrMsg, Nothing)

            InstTab2 = InstData.DataTable

            For Each ItemRow As DataRow In InstTab2.Rows
                ItemRow.Delete()
            Next

            InstData.Save(ErrMsg)

            If Not IsNothing(Form) Then
                Form.Msg.text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Resets every table, column, relation and view status to Unchanged, and removes relations
    ''' marked RelationDeleted from their table's list.
    ''' </summary>
    Public Sub ClearStatus()
        Try
            For Each DBTable As metaDBTable In metaDBTables
                DBTable.Status = Status.Unchanged
                For Each DBColumn As metaDBColumn In DBTable.MetaDBColumns
                    DBColumn.Status = Status.Unchanged
                Next
                ' Removing from a List during For Each breaks the enumerator, so after each
                ' removal Continue Do restarts the scan from the top; Exit Do is reached only
                ' after a full pass with no removals. For [A deleted, B, C deleted]: pass one
                ' removes A, pass two resets B and removes C, pass three resets B and exits.
                Do
                    For Each MetaDBRelation As metaDBRelation In DBTable.MetaDBRelations
                        If MetaDBRelation.Status = Status.RelationDeleted Then
                            DBTable.MetaDBRelations.Remove(MetaDBRelation)
                            Continue Do
                        End If
                        MetaDBRelation.Status = Status.Unchanged
                    Next
                    Exit Do
                Loop
            Next

            For Each DBView As metaDBView In metaDBViews
                DBView.Status = Status.Unchanged
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a change log to the DBUpdates table of the database at Connect, numbering rows on
    ''' from the highest existing Sequence. The order is a header row naming the user, then each
    ''' changed table followed by its changed columns and relations, then each changed view. When
    ''' Updated is True, it also stamps the Updated column and adds a Version row.
    ''' </summary>
    Public Sub SaveStatus(Connect As String, Updated As Boolean, User As String, AppVersion As String)

        Try
            Dim InstNo As Integer = 0
            Dim ErrMsg As String = ""
            Dim DBUpdateData As DBUtilities.dbTable = New DBUtilities.dbTable(Connect, "SELECT Top 1 DBUpdates.* FROM DBUPDATES ORDER BY DBUpdates.Sequence DESC", "DBUpdates", True, False, ErrMsg, Nothing)
            Dim DBUpdateTab As DataTable = DBUpdateData.DataTable
            Dim DBUpdateRow As DataRow

            ' The query returns at most the newest row. With no rows, InstNo stays 0; a null
            ' Sequence becomes 1 through the Strings.nz fallback. Example: a newest Sequence of 41
            ' gives the header row 42 and the next changed object 43.
            For Each TopRow As DataRow In DBUpdateTab.Rows
                InstNo = Strings.nz(TopRow("Sequence"), 1)
            Next

            InstNo += 1
            DBUpdateRow = DBUpdateTab.NewRow
            DBUpdateRow("UpdateId") = Guid.NewGuid
            DBUpdateRow("Sequence") = InstNo
            DBUpdateRow("Message") = "Database updated by: " & User
            DBUpdateRow("Version") = AppVersion
            DBUpdateRow("Checked") = Now
            If Updated Then DBUpdateRow("Updated") = Now
            DBUpdateTab.Rows.Add(DBUpdateRow)

            For Each Table As metaDBTable In From DBTables In metaDBTables Where DBTables.Status <> Status.Unchanged Order By DBTables.DBTable
                InstNo += 1
                DBUpdateRow = DBUpdateTab.NewRow
                DBUpdateRow("UpdateId") = Guid.NewGuid
                DBUpdateRow("Sequence") = InstNo
                DBUpdateRow("Table") = Table.DBTable
                ' Status.ToString writes the member name, such as "NewColumn", not its number.
                DBUpdateRow("Message") = Table.Status.ToString
                DBUpdateRow("Version") = AppVersion
                DBUpdateRow("Checked") = Now
                If Updated Then DBUpdateRow("Updated") = Now
                DBUpdateTab.Rows.Add(DBUpdateRow)

                For Each Column As metaDBColumn In From Columns In Table.MetaDBColumns Where Columns.Status <> Status.Unchanged Order By Columns.Sequence
                    InstNo += 1
                    DBUpdateRow = DBUpdateTab.NewRow
                    DBUpdateRow("UpdateId") = Guid.NewGuid
                    DBUpdateRow("Sequence") = InstNo
                    DBUpdateRow("Table") = Table.DBTable
                    DBUpdateRow("Field") = Column.Column
                    DBUpdateRow("Message") = Column.Status.ToString
                    DBUpdateRow("Version") = AppVersion
                    DBUpdateRow("Checked") = Now
                    If Updated Then DBUpdateRow("Updated") = Now
                    DBUpdateTab.Rows.Add(DBUpdateRow)
                Next
                For Each Relation As metaDBRelation In From Relations In Table.MetaDBRelations Where Relations.Status <> Status.Unchanged Order By Relations.Relation
                    InstNo += 1
                    DBUpdateRow = DBUpdateTab.NewRow
                    DBUpdateRow("UpdateId") = Guid.NewGuid
                    DBUpdateRow("Sequence") = InstNo
                    DBUpdateRow("Table") = Table.DBTable
                    DBUpdateRow("Field") = Relation.Relation
                    DBUpdateRow("Message") = Relation.Status.ToString
                    DBUpdateRow("Version") = AppVersion
                    DBUpdateRow("Checked") = Now
                    If Updated Then DBUpdateRow("Updated") = Now
                    DBUpdateTab.Rows.Add(DBUpdateRow)

                Next
            Next
            ' Changed views come after all tables, ordered by name, and their name goes in the
            ' Table column.
            For Each View As metaDBView In From Views In metaDBViews Where Views.Status <> Status.Unchanged Order By Views.DBView
                InstNo += 1
                DBUpdateRow = DBUpdateTab.NewRow
                DBUpdateRow("UpdateId") = Guid.NewGuid
                DBUpdateRow("Sequence") = InstNo
                DBUpdateRow("Table") = View.DBView
                DBUpdateRow("Message") = View.Status.ToString
                DBUpdateRow("Version") = AppVersion
                DBUpdateRow("Checked") = Now
                If Updated Then DBUpdateRow("Updated") = Now
                DBUpdateTab.Rows.Add(DBUpdateRow)
            Next
            ' All log rows are written in one Save once they have all been built.
            DBUpdateData.Save(ErrMsg)

            If Updated Then 'Add application update record
                Dim DBVersionData As DBUtilities.dbTable = New DBUtilities.dbTable(Connect, "SELECT Top 1 Version.* FROM Version ORDER BY Version.Sequence DESC", "Version", True, False, ErrMsg, Nothing)
                Dim DBVersionTab As DataTable = DBVersionData.DataTable
                Dim DBVersionRow As DataRow

                ' The Version row takes the Sequence of the newest existing Version row, or 0 when
                ' there is none, and records AppVersion as both DBVersion and Version.
                If Not IsNothing(DBVersionTab) Then
                    InstNo = 0

                    For Each TopRow As DataRow In DBVersionTab.Rows
                        InstNo = Strings.nz(TopRow("Sequence"), 1)
                    Next

                    DBVersionRow = DBVersionTab.NewRow
                    DBVersionRow("Sequence") = InstNo
                    DBVersionRow("DBVersion") = AppVersion
                    DBVersionRow("Version") = AppVersion
                    DBVersionRow("Description") = "Database updated by: " & User
                    DBVersionRow("Updated") = Now
                    DBVersionTab.Rows.Add(DBVersionRow)
                    DBVersionData.Save(ErrMsg)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds an OLE DB connection string as an ODBC string for the SQL Server driver. It keeps
    ''' only the password, user, catalog and server keys, under their ODBC names, and drops the
    ''' rest, Provider included; key matching is case-insensitive. Example: "Provider=SQLOLEDB;Data
    ''' Source=srv;Initial Catalog=db;User ID=u" gives "DRIVER=SQL
    ''' Server;SERVER=srv;DATABASE=db;UID=u;".
    ''' </summary>
    Private Function ConvertADO2ODBC(ByVal InputConnect) As String
        Dim sParts As String()
        Dim sPart As String()
        Dim aConnect = "DRIVER=SQL Server;"
        Try
            sParts = Split(InputConnect, ";")
            If sParts.Length = 0 Then
                ConvertADO2ODBC = ""
                Exit Function
            End If
            For i = 0 To sParts.Length - 1
                sPart = Split(sParts(i), "=")
                ' Only parts with exactly one "=" are kept, so empty parts are dropped, and so is
                ' any part whose value itself contains "=".
                If sPart.Length = 2 Then
                    Select Case sPart(0)
                        Case "Password", "pwd"
                            aConnect = aConnect & "PWD=" & sPart(1) & ";"
                        Case "User ID", "uid"
                            aConnect = aConnect & "UID=" & sPart(1) & ";"
                        Case "Initial Catalog"
                            aConnect = aConnect & "DATABASE=" & sPart(1) & ";"
                        Case "Data Source", "Server"
                            aConnect = aConnect & "SERVER=" & sPart(1) & ";"
                        Case "UserId"
                            aConnect = aConnect & "UserId=" & sPart(1) & ";"
                    End Select
                End If
            Next
            ConvertADO2ODBC = aConnect
        Catch ex As Exception
            ' Any failure returns an empty string.
            ConvertADO2ODBC = ""
        End Try
    End Function

    ''' <summary>
    ''' Writes DSet to FileName as XML, deleting an existing file first; any error is swallowed
    ''' without a message.
    ''' </summary>
    Public Sub SaveProfile(FileName As String)
        Try
            If Dir(FileName) <> "" Then Kill(FileName)
            DSet.WriteXml(FileName)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub LoadProfile(Filename As String)

    End Sub

#End Region

End Class
