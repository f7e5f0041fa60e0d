Imports System.Reflection
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    ''' <summary>
    ''' The ribbon tabs in the order they are shown.
    ''' </summary>
    Private Shared ReadOnly TabOrder As String() = {"DatabasesTab", "FormsTab", "FormsDesignTab", "QueriesTab", "DrawTab", "DrawDesignTab",
        "ChartsTab", "MapsTab", "MBuilderTab", "ImportTab", "ReportsTab", "ShortcutTab", "UtilitiesTab"}

    ''' <summary>
    ''' Builds the main window. Every control and ribbon element that the FormMain pieces declare is
    ''' made first, through its WithEvents property, so the Handles clauses join. The ribbon is laid
    ''' out from the names: a group goes to the tab whose name it starts with (Utilities takes the
    ''' rest), and a button, list or check box to the group whose name it shares most with (else to
    ''' the group declared before it). The
    ''' database lists sit in tool windows on the left of DockMain, the pages fill the rest, and the
    ''' status labels and progress bar are in the status strip.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.SuspendLayout()

        Dim Made As New List(Of Object)
        For Each Field As FieldInfo In GetType(FormMain).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim Through = Field.GetCustomAttribute(Of System.Runtime.CompilerServices.AccessedThroughPropertyAttribute)()
            If IsNothing(Through) OrElse Not IsNothing(Field.GetValue(Me)) Then Continue For
            Dim FieldType As Type = Field.FieldType
            If FieldType.IsAbstract OrElse IsNothing(FieldType.GetConstructor(Type.EmptyTypes)) Then Continue For
            If Not (GetType(System.ComponentModel.Component).IsAssignableFrom(FieldType) OrElse GetType(RadElement).IsAssignableFrom(FieldType)) Then Continue For
            Dim Item As Object = Activator.CreateInstance(FieldType)
            GetType(FormMain).GetProperty(Through.PropertyName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(Me, Item)
            If TypeOf Item Is Control Then CType(Item, Control).Name = Through.PropertyName
            If TypeOf Item Is RadElement Then
                CType(Item, RadElement).Name = Through.PropertyName
                ' Lists and text boxes hold what the user types or picks, no caption.
                If Not TypeOf Item Is RadDropDownListElement AndAlso Not TypeOf Item Is RadTextBoxElement Then CType(Item, RadElement).Text = Caption(Through.PropertyName)
            End If
            If TypeOf Item Is ToolStripItem Then
                CType(Item, ToolStripItem).Name = Through.PropertyName
                CType(Item, ToolStripItem).Text = Caption(Through.PropertyName)
            End If
            Made.Add(Item)
        Next

        ' Ribbon: tabs, groups, elements.
        RadRibbonBar.SuspendLayout()
        Dim Tabs As New List(Of RibbonTab)
        For Each TabName In TabOrder
            Dim T As RibbonTab = Made.OfType(Of RibbonTab).FirstOrDefault(Function(x) x.Name = TabName)
            If Not IsNothing(T) Then Tabs.Add(T)
        Next
        Tabs.AddRange(Made.OfType(Of RibbonTab).Where(Function(x) Not Tabs.Contains(x)))
        Dim Groups As List(Of RadRibbonBarGroup) = Made.OfType(Of RadRibbonBarGroup).ToList
        For Each G In Groups
            Dim Best As RibbonTab = Tabs.FirstOrDefault(Function(x) x.Name = "UtilitiesTab")
            Dim BestScore As Integer = 2
            For Each T In Tabs
                Dim Score As Integer = SharedStart(G.Name, T.Name.Replace("Tab", ""))
                If Score > BestScore Then Best = T : BestScore = Score
            Next
            If Not IsNothing(Best) Then Best.Items.Add(G)
        Next
        For Each E In Made.OfType(Of RadItem).Where(Function(x) Not TypeOf x Is RibbonTab AndAlso Not TypeOf x Is RadRibbonBarGroup _
                AndAlso Not TypeOf x Is RadLabelElement AndAlso Not TypeOf x Is RadProgressBarElement AndAlso Not TypeOf x Is RadMenuItem)
            Dim Best As RadRibbonBarGroup = Nothing
            Dim BestScore As Integer = 2
            For Each G In Groups
                Dim Word As String = G.Name.Replace("Group", "")
                Dim Score As Integer = SharedStart(E.Name, Word)
                For Each T In Tabs
                    Dim Prefix As String = T.Name.Replace("Tab", "")
                    If Word.StartsWith(Prefix) AndAlso Word.Length > Prefix.Length AndAlso E.Name.Contains(Word.Substring(Prefix.Length)) Then Score += Word.Length - Prefix.Length
                Next
                If Score > BestScore Then Best = G : BestScore = Score
            Next
            ' One that shares no name with a group goes to the group declared just before it (the
            ' designer's unnamed spares, RadButtonElement21 …, stay out).
            If IsNothing(Best) AndAlso Not E.Name.StartsWith("Rad") Then Best = Made.Take(Made.IndexOf(E)).OfType(Of RadRibbonBarGroup).LastOrDefault
            If Not IsNothing(Best) Then Best.Items.Add(E)
        Next
        For Each T In Tabs
            RadRibbonBar.CommandTabs.Add(T)
        Next
        RadRibbonBar.StartMenuItems.AddRange(Made.OfType(Of RadMenuItem).ToArray)
        RadRibbonBar.Name = "RadRibbonBar"
        RadRibbonBar.ResumeLayout(False)

        ' The lists of databases, shortcuts, imports, drawings, charts, maps and reports, each in a
        ' tool window on the left; the pages fill the document container.
        DockMain.Dock = DockStyle.Fill
        DockMain.MainDocumentContainer = PageContainer
        ToolTabStrip1.SizeInfo.AbsoluteSize = New Size(260, 400)
        ToolTabStrip1.SizeInfo.SizeMode = SplitPanelSizeMode.Absolute
        DockMain.Controls.Add(ToolTabStrip1)
        DockMain.Controls.Add(PageContainer)
        For Each Pair In {({DBWindow, DBList}), ({ShortcutWindow, DBShortcutList}), ({ImportWindow, ImportList}), ({DrawingWindow, DrawingList}),
                          ({ChartWindow, ChartList}), ({MapWindow, MapList}), ({ReportWindow, ReportList})}
            Dim Window As ToolWindow = Pair(0)
            Dim List As RadTreeView = Pair(1)
            Window.Text = Caption(Window.Name)
            Window.CloseAction = DockWindowCloseAction.Hide
            List.Dock = DockStyle.Fill
            Window.Controls.Add(List)
            ToolTabStrip1.Controls.Add(Window)
        Next
        SearchBox.Dock = DockStyle.Top
        DBWindow.Controls.Add(SearchBox)
        DatabaseContextMenuStrip.Items.AddRange(New ToolStripItem() {NewDatabaseToolStripMenuItem, AddDatabaseToolStripMenuItem, DeleteDatabaseToolStripMenuItem,
            ToolStripSeparator1, DefaultPageToolStripMenuItem, ToolStripSeparator2, OpenOnStartToolStripMenuItem})
        DBList.ContextMenuStrip = DatabaseContextMenuStrip

        PanelMain.Dock = DockStyle.Fill
        PanelMain.AllowDrop = True
        PanelMain.Controls.Add(DockMain)

        StatusStrip.Dock = DockStyle.Bottom
        StatusStrip.Items.AddRange(New RadElement() {Tool, Msg, xy, Scale, Epsg, ProgressLabel, ProgressBar, ProgressCounter})
        ProgressBar.Visibility = ElementVisibility.Hidden

        ' Added last, the ribbon docks first, at the top.
        Me.Controls.Add(PanelMain)
        Me.Controls.Add(StatusStrip)
        Me.RibbonBar = RadRibbonBar
        Me.Name = "FormMain"
        Me.Text = "CalraVan"
        Me.ClientSize = New Size(1280, 800)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' How many leading characters two names share.
    ''' </summary>
    Private Shared Function SharedStart(A As String, B As String) As Integer
        Dim N As Integer = 0
        While N < A.Length AndAlso N < B.Length AndAlso A(N) = B(N)
            N += 1
        End While
        Return N
    End Function

    ''' <summary>
    ''' A caption from a field name: the kind suffix dropped and the words split ("DatabaseAddLinkButton"
    ''' gives "Database Add Link").
    ''' </summary>
    Private Shared Function Caption(Name As String) As String
        For Each Suffix In {"ToolStripMenuItem", "DropDownList", "DropDownButton", "OptionButton", "MenuItem", "Button", "Window", "Group", "Tab", "List"}
            If Name.EndsWith(Suffix) AndAlso Name.Length > Suffix.Length Then
                Name = Name.Substring(0, Name.Length - Suffix.Length)
                Exit For
            End If
        Next
        Return System.Text.RegularExpressions.Regex.Replace(Name, "(?<=[a-z0-9])(?=[A-Z])", " ")
    End Function

End Class
