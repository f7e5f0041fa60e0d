' Loads one drawing definition from the data set PSet into an object graph, fills its data into
' DSet, lays it out as SVG in Doc and writes the definition back. The expected order is: the
' constructor or Load (LoadDrawingDataSet, then LoadDrawingObject and LoadAutoSymbols), optionally
' LoadScales and LoadParameters, then LoadData, then Create, and Save or SaveDocumentInfo when
' needed. Parameters, TableList and the scale values are shared state that these steps read and
' write in turn. Every public step catches its own exceptions and shows them in a message box
' instead of throwing, so a failed step leaves the later ones to run on partial state.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DBUtilities
Imports MapUtilities2
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports System.Data.SqlClient
Imports System.Text
Imports System.Drawing
Imports devDept
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Windows.Forms
Imports Telerik.Windows.Documents.Fixed.Model
Imports System.Xml
Imports System.Windows.Media.Imaging

Partial Public Class Draw


    ''' <summary>
    ''' The SVG document that Create rebuilds from scratch on each call.
    ''' </summary>
    Public Doc As New XmlDocument
    Public DefDoc As New XmlDocument
    Public Sys As sysDefinition
    Public DBShort As String

    Public ConnectSystem As String
    Public ConnectDraw As String
    Public ConnectData As String
    Public ConnectMap As String
    Public _DrawingId As Guid
    Public Property DrawingId As Guid
        Get
            Return _DrawingId
        End Get
        Set(value As Guid)
            _DrawingId = value

        End Set
    End Property
    Public _Drawing As String
    Public Property Drawing As String
        Get
            Return _Drawing
        End Get
        Set(value As String)
            _Drawing = value

        End Set
    End Property
    Public _Title As String
    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value

        End Set
    End Property
    ''' <summary>
    ''' Kept as text but exposed as Integer, so each get parses it and each set formats it, for
    ''' example setting 3 stores "3".
    ''' </summary>
    Public _DrawingTypeId As String
    Public Property DrawingTypeId As Integer
        Get
            Return CInt(_DrawingTypeId)
        End Get
        Set(value As Integer)
            _DrawingTypeId = CStr(value)

        End Set
    End Property
    Public _DrawingModeId As Integer
    Public Property DrawingModeId As Integer
        Get
            Return _DrawingModeId
        End Get
        Set(value As Integer)
            _DrawingModeId = value

        End Set
    End Property
    Public _DocumentType As String
    Public Property DocumentType As String
        Get
            Return _DocumentType
        End Get
        Set(value As String)
            _DocumentType = value

        End Set
    End Property
    Public _Setup As String
    Public Property Setup As String
        Get
            Return _Setup
        End Get
        Set(value As String)
            _Setup = value

        End Set
    End Property
    Public _AvailableSetups As String
    Public Property AvailableSetups As String
        Get
            Return _AvailableSetups
        End Get
        Set(value As String)
            _AvailableSetups = value

        End Set
    End Property
    Public _Table As String
    Public Property Table As String
        Get
            Return _Table
        End Get
        Set(value As String)
            _Table = value

        End Set
    End Property
    Public _Sequence As Integer
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value

        End Set
    End Property
    Public _Print As Boolean
    Public Property Print As Boolean
        Get
            Return _Print
        End Get
        Set(value As Boolean)
            _Print = value

        End Set
    End Property
    Public _BlackAndWhite As Boolean
    Public Property BlackAndWhite As Boolean
        Get
            Return _BlackAndWhite
        End Get
        Set(value As Boolean)
            _BlackAndWhite = value

        End Set
    End Property
    Public _HorzScale As Double
    Public Property HorzScale As Double
        Get
            Return _HorzScale
        End Get
        Set(value As Double)
            _HorzScale = value

        End Set
    End Property
    Public _HorzMajorGridInterval As Single
    Public Property HorzMajorGridInterval As Single
        Get
            Return _HorzMajorGridInterval
        End Get
        Set(value As Single)
            _HorzMajorGridInterval = value

        End Set
    End Property
    Public _HorzMinorGridInterval As Single
    Public Property HorzMinorGridInterval As Single
        Get
            Return _HorzMinorGridInterval
        End Get
        Set(value As Single)
            _HorzMinorGridInterval = value

        End Set
    End Property
    ''' <summary>
    ''' Only when this is True do the scale arguments of Load and LoadScales replace the values read
    ''' from the drawing row.
    ''' </summary>
    Public _HorzScaleRequired As Boolean
    Public Property HorzScaleRequired As Boolean
        Get
            Return _HorzScaleRequired
        End Get
        Set(value As Boolean)
            _HorzScaleRequired = value

        End Set
    End Property
    Public _VertScale As Double
    Public Property VertScale As Double
        Get
            Return _VertScale
        End Get
        Set(value As Double)
            _VertScale = value

        End Set
    End Property
    Public _VertMajorGridInterval As Single
    Public Property VertMajorGridInterval As Single
        Get
            Return _VertMajorGridInterval
        End Get
        Set(value As Single)
            _VertMajorGridInterval = value

        End Set
    End Property
    Public _VertMinorGridInterval As Single
    Public Property VertMinorGridInterval As Single
        Get
            Return _VertMinorGridInterval
        End Get
        Set(value As Single)
            _VertMinorGridInterval = value

        End Set
    End Property
    Public _VertScaleRequired As Boolean
    Public Property VertScaleRequired As Boolean
        Get
            Return _VertScaleRequired
        End Get
        Set(value As Boolean)
            _VertScaleRequired = value

        End Set
    End Property
    Public _MultiPageView As Boolean
    Public Property MultiPageView As Boolean
        Get
            Return _MultiPageView
        End Get
        Set(value As Boolean)
            _MultiPageView = value

        End Set
    End Property
    Public _FileMask As String
    Public Property FileMask As String
        Get
            Return _FileMask
        End Get
        Set(value As String)
            _FileMask = value

        End Set
    End Property
    Public _FormData As DrawForm
    Public Property FormData As DrawForm
        Get
            Return _FormData
        End Get
        Set(value As DrawForm)
            _FormData = value

        End Set
    End Property
    Public _Legend As String
    Public Property Legend As String
        Get
            Return _Legend
        End Get
        Set(value As String)
            _Legend = value

        End Set
    End Property
    ''' <summary>
    ''' Filled by LoadDrawingObject with exactly nine entries, built from the drawing row with
    ''' indexes 1 to 9; the constructor's v1 to v9 write to indexes 0 to 8.
    ''' </summary>
    Public Parameters As New List(Of metaParameter)
    ''' <summary>
    ''' Copies of HorzScale and VertScale taken at the end of Load and LoadScales; they do not
    ''' follow later changes to those properties.
    ''' </summary>
    Public HScale As Double
    Public VScale As Double
    Public Pages As Integer
    Public DefaultLineStyleId As Integer
    Public DefaultTextStyleId As Integer

    Public DrawBlocks As New List(Of DrawBlock)

    Public DRawFrame As DrawFrame
    Public DRawFooters As New List(Of DrawFooter)
    Public DRawHeaders As New List(Of DrawHeader)
    ''' <summary>
    ''' Holds only the active areas of every block, in block order; LoadData sizes each one and
    ''' Create draws them.
    ''' </summary>
    Public DRawAreas As New List(Of DrawArea)
    Public sDrawArea As DrawArea

    ''' <summary>
    ''' Holds every table of every block, active or not; LoadData applies the Active and TableList
    ''' filters itself.
    ''' </summary>
    Public DRawTables As New List(Of DrawTable)

    Public DrawSizes As New List(Of DrawSize)
    ''' <summary>
    ''' Holds only the setups whose name appears in AvailableSetups.
    ''' </summary>
    Public DrawSetups As New List(Of DrawSetup)

    ''' <summary>
    ''' Holds the definition rows, in tables named drDrawing, drFrame, drDrawingBlocks, drFooter,
    ''' drHeader, drSizes and drSetups.
    ''' </summary>
    Public PSet As New DataSet
    Public StylesTable As dbTable
    Public StylesTab As DataTable
    Public SymbolDefsTable As dbTable
    Public SymbolDefsTab As DataTable
    Public SymbolListTable As dbTable
    Public SymbolListTab As DataTable
    ''' <summary>
    ''' Create sets SymbolList to Nothing at the start of each pass and passes it to DrawDef at the
    ''' end.
    ''' </summary>
    Public AutoSymbols() As String
    Public SymbolList() As String

    Public DBList As List(Of DB)

    ''' <summary>
    ''' Replaced by a new DataSet on each LoadData call, so tables from an earlier load never
    ''' linger.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' A comma-separated list of table names, grown only through Add2TableList.
    ''' </summary>
    Public TableList As String = ""
    ''' <summary>
    ''' While True, LoadData skips active tables whose name is absent from TableList.
    ''' </summary>
    Public UseTableList As Boolean = True

    ''' <summary>
    ''' Set to True for the constructor's run; an empty DrawingId exits before it is reset, so it
    ''' then stays True.
    ''' </summary>
    Public IsWorking As Boolean = False
    Public Graphics As System.Drawing.Graphics
    Public IsSectionPoint As Boolean = False

    Public LogoImage As String = ""
    Public LogoImageType As String = ""

    Public VBCode As StringBuilder
    Public VBObject As Object
    Public VBHasError As Boolean
    ''' <summary>
    ''' LoadDrawingObject starts these as an empty range, with the minimum far above the maximum.
    ''' </summary>
    Private PMin As Single         'Minimum Value
    Private PMax As Single         'Maximum Value
    Private POffs As Single        'Offset.  Value to subtract to normalise to zero
    Private PDist As Single        'Distance.   max - Min
    Private PAx As Single          'X Angular rotation
    Private PAz As Single          'Z Angular rotation
    Private DMin As Single         'Minimum Denity Value
    Private DMax As Single         'Maximum Density Value
    Private SVGId As Integer = 0
    ''' <summary>
    ''' These elements are assigned by Create and point into Doc.
    ''' </summary>
    Public SVGElement As XmlElement
    Public DefElement As XmlElement
    Public ClipElement As XmlElement
    Public StaticElement1 As XmlElement
    Public StaticElement2 As XmlElement
    Public ScaledElement As XmlElement
    Public DesignElement As XmlElement
    ''' <summary>
    ''' Reached late-bound: when DisplayMessages is set, it must expose a msg member with a Text
    ''' property.
    ''' </summary>
    Public ParentForm As Object
    Public DisplayMessages As Boolean = True
    Public FormMap As Object

    ''' <summary>
    ''' Leaves every field at its default; nothing is loaded until Load is called.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The scale arguments default to Nothing and are handed to Load unchanged; v1 to v9 override
    ''' parameter values only after loading, because Load rebuilds Parameters.
    ''' </summary>
    Public Sub New(Sys As sysDefinition,
                   ParentForm As Object,
                   ConnectData As String,
                   DBList As List(Of DB),
                   DrawingId As Guid,
                   Optional HorzScale As Object = Nothing,
                   Optional HorzMajorGridInterval As Object = Nothing,
                   Optional HorzMinorGridInterval As Object = Nothing,
                   Optional VertScale As Object = Nothing,
                   Optional VertMajorGridInterval As Object = Nothing,
                   Optional VertMinorGridInterval As Object = Nothing,
                   Optional v1 As Object = "",
                   Optional v2 As Object = "",
                   Optional v3 As Object = "",
                   Optional v4 As Object = "",
                   Optional v5 As Object = "",
                   Optional v6 As Object = "",
                   Optional v7 As Object = "",
                   Optional v8 As Object = "",
                   Optional v9 As Object = "")

        Try
            IsWorking = True

            Me.ParentForm = ParentForm
            Me.FormMap = FormMap

            Me.Sys = Sys
            Setup = Sys.Setup
            ConnectSystem = Sys.ConnectSystem
            ConnectDraw = Sys.ConnectDraw
            Me.ConnectData = ConnectData
            ConnectMap = Sys.ConnectMap
            Me.DBList = DBList

            ' For a Guid, Nothing means Guid.Empty, so an empty id shows a message and returns
            ' without loading anything.
            If DrawingId = Nothing Then
                MsgBox("DrawingId Empty", MsgBoxStyle.Critical)
                Exit Sub
            Else
                Me.DrawingId = DrawingId
            End If

            Load(HorzScale, HorzMajorGridInterval, HorzMinorGridInterval, VertScale, VertMajorGridInterval, VertMinorGridInterval)
            ' Each assignment needs Parameters to hold the entry already; if the load failed and
            ' the list is short, the exception is caught and the remaining values are skipped.
            If Nz(v1, "") <> "" Then Parameters(0).Value = v1
            If Nz(v2, "") <> "" Then Parameters(1).Value = v2
            If Nz(v3, "") <> "" Then Parameters(2).Value = v3
            If Nz(v4, "") <> "" Then Parameters(3).Value = v4
            If Nz(v5, "") <> "" Then Parameters(4).Value = v5
            If Nz(v6, "") <> "" Then Parameters(5).Value = v6
            If Nz(v7, "") <> "" Then Parameters(6).Value = v7
            If Nz(v8, "") <> "" Then Parameters(7).Value = v8
            If Nz(v9, "") <> "" Then Parameters(8).Value = v9


            IsWorking = False

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' The object is built before the scale step, so HorzScaleRequired and VertScaleRequired come
    ''' from the drawing row.
    ''' </summary>
    Public Sub Load(HorzScale As Object,
                    HorzMajorGridInterval As Object,
                    HorzMinorGridInterval As Object,
                    VertScale As Object,
                    VertMajorGridInterval As Object,
                    VertMinorGridInterval As Object)

        Try

            ' When LoadDrawingDataSet returns False the method returns here, and HScale and VScale
            ' keep their earlier values.
            If LoadDrawingDataSet() Then
                LoadDrawingObject()
                LoadAutoSymbols()
            Else
                Exit Sub
            End If
            If HorzScaleRequired Then
                Me.HorzScale = Nz(HorzScale, Me.HorzScale)
                Me.HorzMajorGridInterval = Nz(HorzMajorGridInterval, Me.HorzMajorGridInterval)
                Me.HorzMinorGridInterval = Nz(HorzMinorGridInterval, Me.HorzMinorGridInterval)
            End If
            If VertScaleRequired Then
                Me.VertScale = Nz(VertScale, Me.VertScale)
                Me.VertMajorGridInterval = Nz(VertMajorGridInterval, Me.VertMajorGridInterval)
                Me.VertMinorGridInterval = Nz(VertMinorGridInterval, Me.VertMinorGridInterval)
            End If
            ' Taken after the optional overrides, so the copies hold the final scales.
            HScale = Me.HorzScale
            VScale = Me.VertScale

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Repeats only the scale step of Load, for a drawing that is already loaded; the two must be
    ''' changed together.
    ''' </summary>
    Public Sub LoadScales(HorzScale As Object,
                          HorzMajorGridInterval As Object,
                          HorzMinorGridInterval As Object,
                          VertScale As Object,
                          VertMajorGridInterval As Object,
                          VertMinorGridInterval As Object)

        Try

            If HorzScaleRequired Then
                Me.HorzScale = Nz(HorzScale, Me.HorzScale)
                Me.HorzMajorGridInterval = Nz(HorzMajorGridInterval, Me.HorzMajorGridInterval)
                Me.HorzMinorGridInterval = Nz(HorzMinorGridInterval, Me.HorzMinorGridInterval)
            End If
            If VertScaleRequired Then
                Me.VertScale = Nz(VertScale, Me.VertScale)
                Me.VertMajorGridInterval = Nz(VertMajorGridInterval, Me.VertMajorGridInterval)
                Me.VertMinorGridInterval = Nz(VertMinorGridInterval, Me.VertMinorGridInterval)
            End If
            HScale = Me.HorzScale
            VScale = Me.VertScale

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds every property and child list from PSet. Each drDrawing row overwrites the same
    ''' fields, so with several rows the last one wins; blocks, footers and headers are cleared and
    ''' rebuilt from the same tables on each pass.
    ''' </summary>
    Public Sub LoadDrawingObject()

        Try

            ' Application.DoEvents lets the status label repaint before the long load continues.
            If Not IsNothing(ParentForm) And DisplayMessages Then
                ParentForm.msg.Text = "Loading Drawing Object ..."
                Application.DoEvents()
            End If

            'Initlaise Dimension Variables
            PMin = 9000000000
            ' The minimum starts at 9e9 and the maximum at -9e9.
            PMax = -9000000000

            DMin = 9000000000
            DMax = -9000000000

            'Create the VB Code
            VBCode = New StringBuilder
            ' The code buffer and its error flag start afresh on each load, before any object is
            ' built.
            VBHasError = False

            'Load Drawing Properties 
            For Each drDrawing As DataRow In PSet.Tables("drDrawing").Rows
                Sequence = Nz(drDrawing("Sequence"), 0)
                Drawing = Nz(drDrawing("Drawing"), "")
                Title = Nz(drDrawing("Title"), "")
                ' A missing type id becomes -999, a missing mode becomes 1 and a missing setup
                ' becomes "UK".
                DrawingTypeId = Nz(drDrawing("DrawingTypeId"), -999)
                DrawingModeId = Nz(drDrawing("DrawingModeId"), 1)
                DocumentType = Nz(drDrawing("DocumentType"), "")
                Setup = Nz(drDrawing("Setup"), "UK")
                ' Read after Setup is assigned, so the fallback uses this row's setup.
                AvailableSetups = Nz(drDrawing("AvailableSetups"), Nz(Setup, "DK,UK"))
                Table = Nz(drDrawing("Table"), "")
                ' The drawing's own table always goes into TableList, so UseTableList never
                ' filters it out.
                Add2TableList(Table)
                BlackAndWhite = Nz(drDrawing("BlackAndWhite"), False)
                Print = Nz(drDrawing("Print"), False)
                ' A missing scale or grid interval becomes -1.
                HorzScale = Nz(drDrawing("HorzScale"), -1)
                HorzMajorGridInterval = Nz(drDrawing("HorzMajorGridInterval"), -1)
                HorzMinorGridInterval = Nz(drDrawing("HorzMinorGridInterval"), -1)
                HorzScaleRequired = Nz(drDrawing("HorzScaleRequired"), False)
                VertScale = Nz(drDrawing("VertScale"), -1)
                VertMajorGridInterval = Nz(drDrawing("VertMajorGridInterval"), -1)
                VertMinorGridInterval = Nz(drDrawing("VertMinorGridInterval"), -1)
                VertScaleRequired = Nz(drDrawing("VertScaleRequired"), False)
                MultiPageView = Nz(drDrawing("MultiPageView"), False)
                ' Cleared first so that reloading yields nine parameters again rather than
                ' eighteen.
                Parameters.Clear()
                For i = 1 To 9
                    Parameters.Add(New metaParameter(drDrawing, i))
                Next i
                FileMask = Nz(drDrawing("FileMask"), "")
                ' Built from the same row; Save hands the row back to it.
                FormData = New DrawForm(Me, drDrawing)
                Legend = Nz(drDrawing("Legend"), "")

                'Load Frame
                If PSet.Tables("drFrame").Rows.Count = 0 Then
                    DRawFrame = New DrawFrame(Me)
                Else
                    DRawFrame = New DrawFrame(Me, PSet.Tables("drFrame").Rows(0))
                End If

                'Load Blocks
                DrawBlocks.Clear()
                DRawAreas.Clear()
                DRawTables.Clear()
                For Each drBlock As DataRow In PSet.Tables("drDrawingBlocks").Rows
                    Dim DrawBlock = New DrawBlock(Me, drBlock)
                    DrawBlocks.Add(DrawBlock)
                    ' Inactive areas are dropped here, while all tables are kept.
                    For Each DrawArea In DrawBlock.DRawAreas
                        If DrawArea.Active Then DRawAreas.Add(DrawArea)
                    Next
                    For Each DrawTable In DrawBlock.DRawTables
                        DRawTables.Add(DrawTable)
                    Next
                Next

                'Load Footers
                DRawFooters.Clear()
                For Each drFooter As DataRow In PSet.Tables("drFooter").Rows
                    DRawFooters.Add(New DrawFooter(Me, drFooter))
                Next
                'Load Headets
                DRawHeaders.Clear()
                For Each drHeader As DataRow In PSet.Tables("drHeader").Rows
                    DRawHeaders.Add(New DrawHeader(Me, drHeader))
                Next

            Next

            'Load Draw Sizes
            DrawSizes.Clear()
            For Each drSizes As DataRow In PSet.Tables("drSizes").Rows
                DrawSizes.Add(New DrawSize(Me, drSizes))
            Next

            'Load Draw Setups
            DrawSetups.Clear()
            For Each drSetups As DataRow In PSet.Tables("drSetups").Rows
                Dim DrawSetup = New DrawSetup(Me, drSetups)
                ' Both sides are upper-cased, so the match ignores case; for example, a setup "uk"
                ' is kept when the list names "UK".
                If LineSplit(UCase(AvailableSetups), ",;").Contains(UCase(DrawSetup.Setup)) Then
                    DrawSetups.Add(DrawSetup)
                End If

            Next

            ' Compile runs last, once every object of the drawing exists.
            Call Me.Compile()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Registers a data table that an active item reads, once (names compare without case).
    ''' </summary>
    Public Sub Add2TableList(ByVal Table As String)
        ' An empty name is ignored. For example, starting from "", adding "A" gives "A", adding
        ' "B" gives "A,B", and adding "a" changes nothing.
        If Table <> "" AndAlso Not LineSplit(TableList, ",").Contains(Table, StringComparer.OrdinalIgnoreCase) Then TableList &= If(TableList = "", "", ",") & Table
    End Sub

    ''' <summary>
    ''' Takes each parameter's value from the column of DRow that carries its name.
    ''' </summary>
    Public Sub LoadParameters(ByVal DRow As DataRow)
        Try
            For Each Parameter In Parameters
                ' Each parameter reads its own column of DRow, so calling this after Load replaces
                ' the constructor's v1 to v9 values.
                Parameter.GetValue(DRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the data of the drawing's tables into DSet and sizes its areas on them. A table's SQL
    ''' gets the values of DRow's columns and of the parameters; a table without SQL takes its own
    ''' values, or else the table of that name in the given data set. With UseTableList only the
    ''' tables that active items read are loaded. A table with a master table is related to it.
    ''' </summary>
    Public Sub LoadData(Optional ByVal DSet As DataSet = Nothing, Optional ByVal DRow As DataRow = Nothing)
        ' Errors from dbTable come back through this text, which is shown only while
        ' DisplayMessages is set.
        Dim ErrMsg As String = ""
        Try
            ' Me is needed throughout, because the DSet parameter hides the field.
            Me.DSet = New DataSet
            For Each DrawTable In DRawTables
                If DrawTable.Active AndAlso (Not UseTableList OrElse LineSplit(TableList, ",").Contains(DrawTable.Table, StringComparer.OrdinalIgnoreCase)) Then
                    Dim DT As DataTable = Nothing
                    If DrawTable.SQL <> "" Then
                        Dim SQL As String = DrawTable.SQL
                        ' The row's values are put into the SQL before the parameters are.
                        If Not IsNothing(DRow) Then ParameterSubstitute(ConnectData, SQL, DRow)
                        ParameterSubstitute(ConnectData, SQL, Parameters)
                        DT = New dbTable(ConnectData, SQL, DrawTable.Table, True, False, ErrMsg).DataTable
                        If ErrMsg <> "" And DisplayMessages Then MsgBox(ErrMsg)
                    ElseIf DrawTable.Values.Text <> "" Then
                        DT = DrawTable.Values.DataTable
                    ElseIf Not IsNothing(DSet) AndAlso DSet.Tables.Contains(DrawTable.Table) Then
                        ' A copy is taken because a DataTable that already belongs to one DataSet
                        ' cannot be added to another.
                        DT = DSet.Tables(DrawTable.Table).Copy
                    End If
                    If Not IsNothing(DT) Then
                        ' Renamed so that relations and lookups find it under the DrawTable's
                        ' name.
                        DT.TableName = DrawTable.Table
                        ' Two active tables with the same name would make this Add throw; the
                        ' Catch then skips all remaining tables, relations and sizing.
                        Me.DSet.Tables.Add(DT)
                    End If
                End If
            Next
            ' Relations are added only after every table is loaded, so a master may come after its
            ' child in the list. Each relation is named after the child table, and constraints are
            ' off, so child rows without a master do not throw.
            For Each DrawTable In DRawTables
                If DrawTable.MasterTable <> "" AndAlso Me.DSet.Tables.Contains(DrawTable.MasterTable) AndAlso Me.DSet.Tables.Contains(DrawTable.Table) Then
                    Me.DSet.Relations.Add(DrawTable.Table, Me.DSet.Tables(DrawTable.MasterTable).Columns(DrawTable.MasterColumn), Me.DSet.Tables(DrawTable.Table).Columns(DrawTable.ChildColumn), False)
                End If
            Next
            ' Areas are sized last, once every table and relation is in place.
            For Each DrawArea In DRawAreas
                DrawArea.Size()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lays the sized drawing out as SVG in Doc: the settings instruction that the renderers read,
    ''' then the svg with its definitions and page clips and the frame (in page coordinates), the
    ''' groups Static1 and Static2 (from the inner frame's corner, as areas, headers and footers
    ''' place themselves), the group Scaled that the renderers move page by page and the hidden
    ''' group Design. The symbols that are used go into the definitions.
    ''' </summary>
    Public Sub Create()
        Try
            If Not IsNothing(ParentForm) And DisplayMessages Then
                ParentForm.msg.Text = "Creating Drawing ..."
                Application.DoEvents()
            End If
            ' Cleared so that only symbols used in this pass reach the definitions.
            SymbolList = Nothing
            Doc = New XmlDocument
            Doc.AppendChild(Doc.CreateProcessingInstruction("CalraVan", ProcessingInstruction()))
            SVGElement = NewSvg(Doc, DRawFrame.width, DRawFrame.height, DRawFrame.ViewBox)
            DefElement = NewDefs(Doc, SVGElement)
            ClipElement = NewG(Doc, DefElement, "ClipContent")
            ' The page clips are built inside the definitions, ahead of any content that refers to
            ' them.
            DrawPages(ClipElement)
            If DRawFrame.Visible Then DRawFrame.Svg(SVGElement)
            ' SVG paints later siblings on top, so Static1 lies under Scaled, Static2 lies over
            ' it, and Design comes last but is hidden.
            StaticElement1 = NewG(Doc, SVGElement, "Static1", "", "", Transform(DRawFrame.xi1, DRawFrame.yi1))
            ScaledElement = NewG(Doc, SVGElement, "Scaled")
            StaticElement2 = NewG(Doc, SVGElement, "Static2", "", "", Transform(DRawFrame.xi1, DRawFrame.yi1))
            DesignElement = NewG(Doc, SVGElement, "Design", "", "", Transform(DRawFrame.xi1, DRawFrame.yi1))
            DesignElement.SetAttribute("visibility", "hidden")
            ' Only active headers and footers are drawn, and each registers its symbol before
            ' drawing.
            For Each DrawHeader In DRawHeaders.Where(Function(x) x.Active)
                AddSymbolDef(DrawHeader.Symbol.Symbol)
                DrawHeader.Svg()
            Next
            For Each DrawFooter In DRawFooters.Where(Function(x) x.Active)
                AddSymbolDef(DrawFooter.Symbol.Symbol)
                DrawFooter.Svg()
            Next
            For Each DrawArea In DRawAreas
                ' An area is drawn when it has data, or when it is not marked to be skipped for
                ' lack of data.
                If DrawArea.HasData Or Not DrawArea.SkipIfNoData Then DrawArea.SVG()
            Next
            ' Runs last, when every header, footer and area has added its symbols to the list.
            DrawDef(SymbolList)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The file name of the drawing's output: FileMask with the parameter values put in, or ""
    ''' when the drawing has no mask.
    ''' </summary>
    Public ReadOnly Property Filename As String
        Get
            ' Substitution works on a local copy, so FileMask itself keeps its placeholders.
            Dim s As String = FileMask
            ParameterSubstitute(s, Parameters)
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Writes the drawing's properties, form and parameters into its drDrawing row and stores the
    ''' row through its table (no SQL text).
    ''' </summary>
    Public Sub Save()
        Dim ErrorMessage As String = ""
        Try
            ' This mirrors LoadDrawingObject field by field; a column added there must be added
            ' here too.
            For Each drDrawing As DataRow In PSet.Tables("drDrawing").Rows
                drDrawing("Sequence") = Sequence
                drDrawing("Drawing") = nulv(Drawing, "")
                drDrawing("Title") = nulv(Title, "")
                drDrawing("DrawingTypeId") = DrawingTypeId
                drDrawing("DrawingModeId") = DrawingModeId
                drDrawing("DocumentType") = nulv(DocumentType, "")
                drDrawing("Setup") = nulv(Setup, "")
                drDrawing("AvailableSetups") = nulv(AvailableSetups, "")
                drDrawing("Table") = nulv(Table, "")
                drDrawing("BlackAndWhite") = BlackAndWhite
                drDrawing("Print") = Print
                drDrawing("HorzScale") = HorzScale
                drDrawing("HorzMajorGridInterval") = HorzMajorGridInterval
                drDrawing("HorzMinorGridInterval") = HorzMinorGridInterval
                drDrawing("HorzScaleRequired") = HorzScaleRequired
                drDrawing("VertScale") = VertScale
                drDrawing("VertMajorGridInterval") = VertMajorGridInterval
                drDrawing("VertMinorGridInterval") = VertMinorGridInterval
                drDrawing("VertScaleRequired") = VertScaleRequired
                drDrawing("MultiPageView") = MultiPageView
                drDrawing("FileMask") = nulv(FileMask, "")
                drDrawing("Legend") = nulv(Legend, "")
                For Each Parameter In Parameters
                    ' Each of the nine parameters writes its own columns back into the row.
                    Parameter.Update(drDrawing)
                Next
                If Not IsNothing(FormData) Then FormData.Save(drDrawing)
            Next
            ' The definition goes back through ConnectDraw, the drawing store, and not through
            ' ConnectData, which LoadData reads.
            Dim DBT As New dbTable With {.Connect = ConnectDraw, .TableName = "drDrawing", .DataTable = PSet.Tables("drDrawing")}
            If Not DBT.Save(ErrorMessage) Then MsgBox(ErrorMessage)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the drawing's title, name and document type into the document information of the
    ''' PDF file just saved.
    ''' </summary>
    Public Sub SaveDocumentInfo(ByVal Filename As String)
        Try
            ' Opening in Modify mode and saving to the same path rewrites the file in place; Using
            ' releases it even when the save throws.
            Using PDF As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(Filename, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Modify)
                PDF.Info.Title = Nz(Title, "")
                ' The drawing name goes into Subject and the document type into Keywords.
                PDF.Info.Subject = Nz(Drawing, "")
                PDF.Info.Keywords = Nz(DocumentType, "")
                PDF.Save(Filename)
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
