' Builds a borderless, non-top-level form that can be docked as a child window and hosts a
' four-viewport Eyeshot model view. Both constructors share one order of steps: designer setup,
' unlock the viewport, copy shared objects into fields, set caption texts through Language, then
' call FormLoad. FormLoad only builds the mBuilder, its parameter form and the design tree when
' MBuilderId is not empty, reading ProjectId and SectionId from DRow. Every exception in these
' steps is caught and shown as a message box, so construction still finishes even if a step
' failed.
Option Compare Text

Imports ChartUtilities2
Imports DrawUtilities2
Imports GISUtilities2
Imports MapUtilities2

Imports MetaDataUtilities2
Imports SystemUtilities2

Imports DBUtilities

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Environment
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry


Imports PointUtilities

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Imports Utilities
Imports MBuilderUtilities

Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Starts as Simple; it is public, so the host can change it after construction.
    ''' </summary>
    Public DisplayType As MBuilderDisplayType = MBuilderDisplayType.Simple

    Private CurrentEntity As Integer = -1


    Public PRows As New List(Of DataRow)

    ''' <summary>
    ''' VB array bounds are inclusive, so (20) gives 21 flags, indices 0 through 20, all False at
    ''' start.
    ''' </summary>
    Private GridGroupsExpanded(20) As Boolean
    Private bLoading As Boolean = False

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this class bind to these windows and tree
    ''' views.
    ''' </summary>
    Private WithEvents DesignTreeWindow As ToolWindow
    Private WithEvents ModelWindow As ToolWindow
    Private WithEvents ParameterWindow As ToolWindow
    Private WithEvents DetailWindow As ToolWindow
    Private WithEvents EditorWindow As ToolWindow
    Private WithEvents LayerWindow As ToolWindow
    Private WithEvents LayerTreeView As RadTreeView
    Public WithEvents DesignTreeView As RadTreeView

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition, ByVal DB As DB, ByVal MBuilderId As Guid, Optional ByVal DRow As DataRow = Nothing)

        ' Any failure here, including in Language or FormLoad, goes to a message box and the
        ' constructor still returns the form.
        Try

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            '
            ' Unlock the Viewport
            '

            Me.ViewportLayout1.Unlock("YOUR-EYESHOT-LICENSE-KEY")

            '
            ' Toplevel forms cannot be docked
            '
            Me.TopLevel = False

            '
            ' Remove border
            '
            Me.FormBorderStyle = FormBorderStyle.None

            '
            ' Add any initialization after the InitializeComponent() call.
            '
            Me.Sys = Sys
            Me.Setup = Sys.Setup
            Me.DB = DB
            Me.ConnectData = DB.Connect
            Me.MetaDB = DB.DBFormat.MetaDB

            ' An empty id is replaced by a fixed Guid, so with this constructor FormLoad always
            ' takes the MBuilder branch and therefore reads DRow.
            If MBuilderId = Guid.Empty Then
                Me.MBuilderId = Guid.Parse("{D8A0B568-32C0-4915-B350-093040081B86}")
            Else
                Me.MBuilderId = MBuilderId
            End If

            Me.DRow = DRow

            '
            ' Init Language.
            '
            Language()

            '
            ' Form Load.
            '
            FormLoad()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Leaves DB, DRow and the project unset and keeps MBuilderId empty, so FormLoad only sets up
    ''' the viewport and tree filters.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition)

        Try
            '
            ' This call is required by the Windows Form Designer.
            '
            InitializeComponent()

            '
            ' Unlock the Viewport
            '
            ViewportLayout1.Unlock("YOUR-EYESHOT-LICENSE-KEY")

            '
            ' Toplevel forms cannot be docked
            '
            Me.TopLevel = False

            '
            ' Remove border
            '
            Me.FormBorderStyle = FormBorderStyle.None

            '
            ' Add any initialization after the InitializeComponent() call.
            '
            Me.Sys = Sys
            Me.Setup = Sys.Setup
            Me.MBuilderId = Guid.Empty

            '
            ' Init Language.
            '
            Language()

            '
            ' Form Load.
            '
            FormLoad()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Init Data Objekts.
    ''' </summary>
    Public Sub FormLoad()

        ' The tree filters are bound before any nodes are loaded, so filtering also applies to the
        ' design tree built later in this method.
        Try
            '
            ' Specify the source of filtering for the RadTreeView.
            ' Tree
            '
            DesignTreeView.TreeViewElement.FilterPredicate = AddressOf FilterNodeDesign
            LayerTreeView.TreeViewElement.FilterPredicate = AddressOf FilterNodeLayer


            '
            ' Eyeshot.
            '

            FormMain.Msg.Text = "Working ..."
            ' DoEvents lets the "Working ..." text paint before the slow loading below blocks the
            ' UI thread.
            Application.DoEvents()

            Me.Cursor = Cursors.WaitCursor

            '
            ' Model Layout
            '
            ViewportLayout1.LayoutMode = viewportLayoutType.FourEqual
            ViewportLayout1.Background.BottomColor = Color.White

            '
            ' Change Icon
            '
            Rendered()

            '
            ' MBuilder Id.
            '
            If (Not MBuilderId = Guid.Empty) Then

                '
                ' ProjectId + SectionId
                '
                If DRow.Table.Columns.Contains("ProjectId") Then

                    ' SectionId is read only when ProjectId exists. If there is no ProjectId
                    ' column, Project stays Nothing and no point data is loaded.
                    Me.ProjectId = DRow.Item("ProjectId")

                    If DRow.Table.Columns.Contains("SectionId") Then
                        Me.SectionId = DRow.Item("SectionId")
                    End If

                    PointDataSet = New PointDataSet

                    PointDataSet.ConnectData = Me.ConnectData
                    PointDataSet.MetaDB = DB.DBFormat.MetaDB

                    ' Loads the points of the project and then takes the first project in the
                    ' resulting list. An empty list throws and ends in the Catch below.
                    PointDataSet.LoadDataByProjectId8b(ProjectId, False)
                    Project = New ProjectList(PointDataSet).Projects(0)
                Else
                    Project = Nothing
                End If

                '
                ' Create MBuilder
                '
                MBuilder = New mBuilder(Sys, GlobalSettings.DBList, DB, Project, MBuilderId, FormMain)
                ' Parameters must be loaded from DRow before FormParameters is built, because it
                ' receives MBuilder.Parameters.
                MBuilder.LoadParameters(DRow)

                '
                ' Creare Parameter Form.
                '
                FormParameters = New FormParameters(DB.Connect, ParameterWindow, MBuilder.Parameters, 10, 15, 160, 30, False)
                Me.Text = MBuilder.MBuilder

                ' The setting of FormParentForm or (in NET terminology) Parent property after the control has been loaded as a docking child, has no effect.
                If Not IsNothing(Me.Parent) Then
                    Me.Parent.Text = MBuilder.MBuilder
                End If

                '
                ' Load Design Tree.
                '
                LoadDesignTree()


                ' Display and projection mode are copied from the model after the design tree is
                ' loaded, and the viewport keeps a reference to the same mBuilder.
                ViewportLayout1.DisplayMode = MBuilder.DisplayMode
                ViewportLayout1.Camera.ProjectionMode = MBuilder.ProjectionMode

                ViewportLayout1.MBuilder = MBuilder

            End If


            ' These viewport settings are applied in both constructor paths. After them the form
            ' registers itself in GlobalSettings.cFormMBuilder.
            With ViewportLayout1

                .AutoHideLabels = True
                .ShowLabels = False

                .OriginSymbol.Visible = True

                .Grid.AutoSize = True

            End With

            '
            ' Set cFormMBuilder.
            '
            GlobalSettings.cFormMBuilder = Me

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even after an exception, so the status text and the wait cursor set above are
            ' always reset.
            FormMain.Msg.Text = ""
            Me.Cursor = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Set the User Interface language.
    ''' </summary>
    Private Sub Language()

        ' Option Compare Text makes the "DK" test match in any letter case. Any other Setup value
        ' gets the English captions.
        Try
            '
            ' Danish
            '

            If Sys.Setup = "DK" Then

                Me.DesignTreeWindow.Text = "Design"
                Me.LayerWindow.Text = "Lag"
                Me.ParameterWindow.Text = "Parametre"
                Me.ModelWindow.Text = "Model"
                Me.DetailWindow.Text = "Detaljer"
                Me.EditorWindow.Text = "Editor"

                Me.DesignTreeAddItemMenuItem.Text = "Tilføj Emne"
                Me.DesignTreeCopyItemMenuItem.Text = "Kopier Emne"
                Me.DesignTreeDeleteItemMenuItem.Text = "Slet Emne"
                Me.DesignTreeLoadItemMenuItem.Text = "Indlæs Emne"


            Else
                '
                'Metrc
                '

                Me.DesignTreeWindow.Text = "Design"
                Me.ParameterWindow.Text = "Parameters"
                Me.DetailWindow.Text = "Details"
                Me.EditorWindow.Text = "Editor"

                Me.DesignTreeAddItemMenuItem.Text = "Add Item"
                Me.DesignTreeCopyItemMenuItem.Text = "Copy Item"
                Me.DesignTreeDeleteItemMenuItem.Text = "Delete Item"
                Me.DesignTreeLoadItemMenuItem.Text = "Load Item"


            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
