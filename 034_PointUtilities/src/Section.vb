' Holds one section as a row of the project's point dataset: Load copies every column into a
' property, using a fallback value for nulls, and UpdateRow writes them back after UpdateWKT has
' rebuilt the WKT footprint. Search fills SectionPoints from the project's own Points table or
' from up to two attached databases. Depending on SearchMode, it finds points in a corridor around
' the straight line, in corridors around alignment segments, in windows around alignment vertices,
' or by stations already stored on points. By SubSectionType it then hands the points to
' AddSubSections or to one of the cross-section builders, which create child Section objects
' linked back through sSectionId. A section must be built through a constructor or Load before
' Search runs, and changes reach storage only through UpdateRow followed by Save; Option Compare
' Text makes plain string comparisons in this file case-insensitive.
Option Compare Text

Imports MetaDataUtilities2
Imports Utilities
Imports Utilities.Math.Curves
Imports Utilities.Math.Lines
Imports System.Drawing

''' <summary>
''' Each public property is a plain get and set over a public underscore field of the same name, and
''' each matches the DataRow column of that name used by Load and UpdateRow. The one exception is
''' SectionName, whose field is _Section and whose column is "Section".
''' </summary>
Public Class Section
    Inherits PointObject

    ''' <summary>
    ''' Set only by the constructor that takes a SectionId, from the project's ConnectData; the
    ''' other constructors leave it Nothing, and the query methods read connection data from
    ''' Project, the dataset or DB1/DB2 instead.
    ''' </summary>
    Public ConnectData As String

    ''' <summary>
    ''' The backing fields are Public, so callers can set them without going through the properties;
    ''' no property adds any check, so both routes store the same value, and Load and UpdateRow
    ''' always use the properties.
    ''' </summary>
    Public _ProjectId As System.Guid
    Public _SectionId As System.Guid
    Public _Section As String
    Public _sSectionId As System.Guid
    Public _Description1 As String
    Public _Description2 As String
    Public _Description3 As String
    Public _Station1 As Double
    Public _Station2 As Double
    Public _Interval As Double
    Public _Level1 As Single
    Public _Level2 As Single
    Public _SearchMode As Integer
    Public _AlignmentId As System.Guid
    Public _Distance As Single
    Public _SubSectionType As Integer
    Public _Distance1 As Single
    Public _Distance2 As Single
    Public _Distance3 As Single
    Public _StationIncrement As Double
    Public _Overlap As Single
    Public _Station As Double
    Public _Coordinates As Integer
    ''' <summary>
    ''' Projection code; Search overwrites it according to Coordinates, and a value of 0 or less
    ''' leaves the projection filter out of the project-database queries.
    ''' </summary>
    Public _Projection As Long
    Public _x1 As Double
    Public _y1 As Double
    Public _x2 As Double
    Public _y2 As Double
    Public _ProjectPointsOnly As Boolean
    Public _Overwrite As Boolean
    Public _AddZDTM As Boolean
    Public _DBId2 As System.Guid
    Public _DrawingId As System.Guid
    Public _MultiPageView As Boolean
    Public _HorzScale As Single
    Public _HorzMajorGridInterval As Single
    Public _HorzMinorGridInterval As Single
    Public _VertScale As Single
    Public _VertMajorGridInterval As Single
    Public _VertMinorGridInterval As Single
    Public _AutoArrange As Boolean
    Public _AutoArrangeDistance As Single
    Public _Interpretation1 As String
    Public _Interpretation2 As String
    Public _Interpretation3 As String
    Public _Interpretation4 As String
    Public _Interpretation5 As String
    Public _Report As String
    Public _Enclosure As String
    Public _ExecutedBy As String
    Public _ExecutedDate As Date
    Public _CheckedBy As String
    Public _CheckedDate As Date
    Public _ApprovedBy As String
    Public _ApprovedDate As Date
    Public _Revision As String
    Public _RevisionDate As Date
    Public _WKT As String
    Public _Active As Boolean

    Property ProjectId() As System.Guid
        Get
            Return _ProjectId
        End Get
        Set(Value As System.Guid)
            _ProjectId = Value
        End Set
    End Property
    Property SectionId() As System.Guid
        Get
            Return _SectionId
        End Get
        Set(Value As System.Guid)
            _SectionId = Value
        End Set
    End Property
    Property SectionName() As String
        Get
            Return _Section
        End Get
        Set(Value As String)
            _Section = Value
        End Set
    End Property
    ''' <summary>
    ''' Parent section id for child sections: AddSubSections and both cross-section builders set it
    ''' to the creating section's SectionId, and FindBySubSectionId matches on it.
    ''' </summary>
    Property sSectionId() As System.Guid
        Get
            Return _sSectionId
        End Get
        Set(Value As System.Guid)
            _sSectionId = Value
        End Set
    End Property
    Property Description1() As String
        Get
            Return _Description1
        End Get
        Set(Value As String)
            _Description1 = Value
        End Set
    End Property
    Property Description2() As String
        Get
            Return _Description2
        End Get
        Set(Value As String)
            _Description2 = Value
        End Set
    End Property
    Property Description3() As String
        Get
            Return _Description3
        End Get
        Set(Value As String)
            _Description3 = Value
        End Set
    End Property
    Property Station1() As Double
        Get
            Return _Station1
        End Get
        Set(Value As Double)
            _Station1 = Value
        End Set
    End Property
    Property Station2() As Double
        Get
            Return _Station2
        End Get
        Set(Value As Double)
            _Station2 = Value
        End Set
    End Property
    Property Interval() As Double
        Get
            Return _Interval
        End Get
        Set(Value As Double)
            _Interval = Value
        End Set
    End Property
    Property Level1() As Single
        Get
            Return _Level1
        End Get
        Set(Value As Single)
            _Level1 = Value
        End Set
    End Property
    Property Level2() As Single
        Get
            Return _Level2
        End Get
        Set(Value As Single)
            _Level2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Chooses the Search strategy: 3 searches a corridor around the line x1,y1 to x2,y2, 4 a
    ''' corridor around each alignment segment, 5 a square window around each alignment vertex, and
    ''' 6 uses stations already stored on project points. Mode 10 fits a line through the project's
    ''' points and then runs as 3; any other value queries nothing.
    ''' </summary>
    Property SearchMode() As Integer
        Get
            Return _SearchMode
        End Get
        Set(Value As Integer)
            _SearchMode = Value
        End Set
    End Property
    Property AlignmentId() As System.Guid
        Get
            Return _AlignmentId
        End Get
        Set(Value As System.Guid)
            _AlignmentId = Value
        End Set
    End Property
    Property Distance() As Single
        Get
            Return _Distance
        End Get
        Set(Value As Single)
            _Distance = Value
        End Set
    End Property
    ''' <summary>
    ''' After a search, 1 splits the section into consecutive child sections and 2 builds cross
    ''' sections, along the alignment when one is loaded and otherwise along the straight line;
    ''' other values add none, and new sections start at 0.
    ''' </summary>
    Property SubSectionType() As Integer
        Get
            Return _SubSectionType
        End Get
        Set(Value As Integer)
            _SubSectionType = Value
        End Set
    End Property
    Property Distance1() As Single
        Get
            Return _Distance1
        End Get
        Set(Value As Single)
            _Distance1 = Value
        End Set
    End Property
    Property Distance2() As Single
        Get
            Return _Distance2
        End Get
        Set(Value As Single)
            _Distance2 = Value
        End Set
    End Property
    Property Distance3() As Single
        Get
            Return _Distance3
        End Get
        Set(Value As Single)
            _Distance3 = Value
        End Set
    End Property
    ''' <summary>
    ''' The field is Double, but this property is Single, so any value set or read here passes
    ''' through Single precision; for example 16777217 comes back as 16777216.
    ''' </summary>
    Property StationIncrement() As Single
        Get
            Return _StationIncrement
        End Get
        Set(Value As Single)
            _StationIncrement = Value
        End Set
    End Property
    Property Overlap() As Single
        Get
            Return _Overlap
        End Get
        Set(Value As Single)
            _Overlap = Value
        End Set
    End Property
    Property Station() As Double
        Get
            Return _Station
        End Get
        Set(Value As Double)
            _Station = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds a Project.CoordinatesType value that chooses which coordinate pair is read and
    ''' queried: primary, secondary or the UTM columns. Search treats 0 as Primary and writes
    ''' Primary back into this property.
    ''' </summary>
    Property Coordinates() As Integer
        Get
            Return _Coordinates
        End Get
        Set(Value As Integer)
            _Coordinates = Value
        End Set
    End Property
    Property Projection() As Long
        Get
            Return _Projection
        End Get
        Set(Value As Long)
            _Projection = Value
        End Set
    End Property
    Property x1() As Double
        Get
            Return _x1
        End Get
        Set(Value As Double)
            _x1 = Value
        End Set
    End Property
    Property y1() As Double
        Get
            Return _y1
        End Get
        Set(Value As Double)
            _y1 = Value
        End Set
    End Property
    Property x2() As Double
        Get
            Return _x2
        End Get
        Set(Value As Double)
            _x2 = Value
        End Set
    End Property
    Property y2() As Double
        Get
            Return _y2
        End Get
        Set(Value As Double)
            _y2 = Value
        End Set
    End Property
    Property ProjectPointsOnly() As Boolean
        Get
            Return _ProjectPointsOnly
        End Get
        Set(Value As Boolean)
            _ProjectPointsOnly = Value
        End Set
    End Property
    Property Overwrite() As Boolean
        Get
            Return _Overwrite
        End Get
        Set(Value As Boolean)
            _Overwrite = Value
        End Set
    End Property
    Property AddZDTM() As Boolean
        Get
            Return _AddZDTM
        End Get
        Set(Value As Boolean)
            _AddZDTM = Value
        End Set
    End Property
    Property DBId2() As System.Guid
        Get
            Return _DBId2
        End Get
        Set(Value As System.Guid)
            _DBId2 = Value
        End Set
    End Property
    Property DrawingId() As System.Guid
        Get
            Return _DrawingId
        End Get
        Set(Value As System.Guid)
            _DrawingId = Value
        End Set
    End Property
    Property MultiPageView() As Boolean
        Get
            Return _MultiPageView
        End Get
        Set(Value As Boolean)
            _MultiPageView = Value
        End Set
    End Property
    Property HorzScale() As Single
        Get
            Return _HorzScale
        End Get
        Set(Value As Single)
            _HorzScale = Value
        End Set
    End Property
    Property HorzMajorGridInterval() As Single
        Get
            Return _HorzMajorGridInterval
        End Get
        Set(Value As Single)
            _HorzMajorGridInterval = Value
        End Set
    End Property
    Property HorzMinorGridInterval() As Single
        Get
            Return _HorzMinorGridInterval
        End Get
        Set(Value As Single)
            _HorzMinorGridInterval = Value
        End Set
    End Property
    Property VertScale() As Single
        Get
            Return _VertScale
        End Get
        Set(Value As Single)
            _VertScale = Value
        End Set
    End Property
    Property VertMajorGridInterval() As Single
        Get
            Return _VertMajorGridInterval
        End Get
        Set(Value As Single)
            _VertMajorGridInterval = Value
        End Set
    End Property
    Property VertMinorGridInterval() As Single
        Get
            Return _VertMinorGridInterval
        End Get
        Set(Value As Single)
            _VertMinorGridInterval = Value
        End Set
    End Property
    Property AutoArrange() As Boolean
        Get
            Return _AutoArrange
        End Get
        Set(Value As Boolean)
            _AutoArrange = Value
        End Set
    End Property
    Property AutoArrangeDistance() As Single
        Get
            Return _AutoArrangeDistance
        End Get
        Set(Value As Single)
            _AutoArrangeDistance = Value
        End Set
    End Property
    Property Interpretation1() As String
        Get
            Return _Interpretation1
        End Get
        Set(Value As String)
            _Interpretation1 = Value
        End Set
    End Property
    Property Interpretation2() As String
        Get
            Return _Interpretation2
        End Get
        Set(Value As String)
            _Interpretation2 = Value
        End Set
    End Property
    Property Interpretation3() As String
        Get
            Return _Interpretation3
        End Get
        Set(Value As String)
            _Interpretation3 = Value
        End Set
    End Property
    Property Interpretation4() As String
        Get
            Return _Interpretation4
        End Get
        Set(Value As String)
            _Interpretation4 = Value
        End Set
    End Property
    Property Interpretation5() As String
        Get
            Return _Interpretation5
        End Get
        Set(Value As String)
            _Interpretation5 = Value
        End Set
    End Property
    Property Report() As String
        Get
            Return _Report
        End Get
        Set(Value As String)
            _Report = Value
        End Set
    End Property
    Property Enclosure() As String
        Get
            Return _Enclosure
        End Get
        Set(Value As String)
            _Enclosure = Value
        End Set
    End Property
    Property ExecutedBy() As String
        Get
            Return _ExecutedBy
        End Get
        Set(Value As String)
            _ExecutedBy = Value
        End Set
    End Property
    Property ExecutedDate() As Date
        Get
            Return _ExecutedDate
        End Get
        Set(Value As Date)
            _ExecutedDate = Value
        End Set
    End Property
    Property CheckedBy() As String
        Get
            Return _CheckedBy
        End Get
        Set(Value As String)
            _CheckedBy = Value
        End Set
    End Property
    Property CheckedDate() As Date
        Get
            Return _CheckedDate
        End Get
        Set(Value As Date)
            _CheckedDate = Value
        End Set
    End Property
    Property ApprovedBy() As String
        Get
            Return _ApprovedBy
        End Get
        Set(Value As String)
            _ApprovedBy = Value
        End Set
    End Property
    Property ApprovedDate() As Date
        Get
            Return _ApprovedDate
        End Get
        Set(Value As Date)
            _ApprovedDate = Value
        End Set
    End Property
    Property Revision() As String
        Get
            Return _Revision
        End Get
        Set(Value As String)
            _Revision = Value
        End Set
    End Property
    Property RevisionDate() As Date
        Get
            Return _RevisionDate
        End Get
        Set(Value As Date)
            _RevisionDate = Value
        End Set
    End Property
    Property WKT() As String
        Get
            Return _WKT
        End Get
        Set(Value As String)
            _WKT = Value
        End Set
    End Property
    Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(Value As Boolean)
            _Active = Value
        End Set
    End Property

    ''' <summary>
    ''' Owning project; it supplies the dataset, the Points, PointTypes, Alignments and Sections
    ''' collections, and the projections. Every constructor sets it first because Load reads
    ''' Project.Alignments.
    ''' </summary>
    Public Project As Project
    ''' <summary>
    ''' Resolved by Load from AlignmentId and left Nothing when no alignment has that id; search
    ''' modes 4 and 5 and AddCrossSectionsAlignment read it, so they need a valid AlignmentId.
    ''' </summary>
    Public Alignment As Alignment

    Public OpenDrawing As Boolean = False
    Public SectionDrawing As System.Guid = Guid.Empty

    ''' <summary>
    ''' Optional point sources for Search: DB1, when set, replaces the project's own dataset as the
    ''' first source, and DB2 adds a second pass. Either is skipped when its DBConnect is Nothing,
    ''' and points found in a pass get that source's DBId.
    ''' </summary>
    Public DB1 As DB
    Public DB2 As DB

    ''' <summary>
    ''' Child sections made by AddSubSections and the cross-section builders;
    ''' AddCrossSectionsAlignment also looks here for an existing cross section at a station before
    ''' it creates one.
    ''' </summary>
    Public SubSections As New List(Of Section)
    ''' <summary>
    ''' Filled by Load from the row's child rows and rebuilt or updated by Search and SearchSimple;
    ''' Load appends without clearing, so loading a row twice adds its children twice.
    ''' </summary>
    Public SectionPoints As New List(Of SectionPoint)
    ''' <summary>
    ''' Surface values from the row's SectionSurfaceValues child rows; ClearSurfaceValues empties
    ''' this list together with the stored records.
    ''' </summary>
    Public SectionSurfaceValues As New List(Of SectionSurfaceValue)

    ''' <summary>
    ''' Wraps a row that is already in the dataset; an exception from Load is only shown in a
    ''' message box, so the object can come back partly filled.
    ''' </summary>
    Public Sub New(Project As Project, DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new section row. Load runs on the empty row so every property gets its fallback
    ''' value, and the defaults below are applied next. UpdateRow then fills the row before it is
    ''' added to SectionsDataTab, so the row enters the table with its keys and values already set.
    ''' </summary>
    Public Sub New(Project As Project)
        Dim i As Integer = 0

        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.SectionsDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            SectionId = System.Guid.NewGuid
            ' Picks the first unused name with at least two digits: if Section01 and Section02
            ' exist, the loop stops at Section03; from 100 on, Format gives three digits, as in
            ' Section100.
            Do
                i += 1
                SectionName = "Section" & Format(i, "00")
            Loop Until IsNothing(Me.Project.Sections.Find(FindBySection(SectionName)))
            ' Projection starts as the project's first projection, which matches the Primary
            ' coordinate type set two lines below.
            Projection = Project.Projection1
            SubSectionType = 0
            Coordinates = PointUtilities.Project.CoordinatesType.Primary
            ProjectPointsOnly = True
            Overwrite = True
            AddZDTM = True

            Active = True
            UpdateRow()
            Me.Project.PointDataSet.SectionsDataTab.Rows.Add(DataRow)
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Loads one stored section by id: the dataset is refilled for that section, and the first row
    ''' of SectionsDataTab is taken as this section.
    ''' </summary>
    Public Sub New(Project As Project, SectionId As System.Guid)
        Try
            Me.Project = Project
            ConnectData = Project.ConnectData
            Me.SectionId = SectionId
            ' Row 0 of the section table is used right after this call, so the section must be the
            ' first row that the reload leaves in that table.
            Me.Project.PointDataSet.LoadDataBySectionId(SectionId, False)
            If Not IsNothing(Me.Project.PointDataSet.SectionsDataTab) AndAlso Me.Project.PointDataSet.SectionsDataTab.Rows.Count > 0 Then
                DataRow = Me.Project.PointDataSet.SectionsDataTab.Rows(0)
                Load(DataRow)
            Else
                MsgBox("Error loading section")
            End If
        Catch Excep As Exception
            MsgBox(Excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies another section's column values into this row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull through, and then reloads the properties. Because Load appends, this row's
    ''' child rows are added to SectionPoints and SectionSurfaceValues again.
    ''' </summary>
    Public Sub Copy(Section As Section, Optional OverwriteIfNull As Boolean = False)
        Try
            DBUtilities.dbMisc.CopyDataRow(Section.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Hands this section's row to the dataset's CopySection; this object and its lists stay
    ''' unchanged.
    ''' </summary>
    Public Sub CopyMe()
        Try
            Project.PointDataSet.CopySection(DataRow)
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every column through nz with a fallback: -999 for stations, distances, levels, scales
    ''' and coordinates, empty strings for text and Guid.Empty for ids. Flags fall back to False,
    ''' Projection to 0, Coordinates to Primary and dates to a fixed early date. Load then resolves
    ''' Alignment and appends objects for the row's child rows.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            ProjectId = nz(DataRow("ProjectId"), System.Guid.Empty)
            SectionId = nz(DataRow("SectionId"), System.Guid.Empty)
            sSectionId = nz(DataRow("sSectionId"), System.Guid.Empty)
            SectionName = CType(nz(DataRow("Section"), ""), String)
            ' The name goes to change with the CR/LF pair first, then lone CR, lone LF and tab,
            ' each with an empty replacement; handling the two-character pair first keeps it from
            ' being treated as two separate characters.
            change(SectionName, vbCrLf, "")
            change(SectionName, vbCr, "")
            change(SectionName, vbLf, "")
            change(SectionName, vbTab, "")
            Description1 = CType(nz(DataRow("Description1"), ""), String)
            Description2 = CType(nz(DataRow("Description2"), ""), String)
            Description3 = CType(nz(DataRow("Description3"), ""), String)
            ' -999 is the shared "no value" marker: UpdateRow writes the same marker back, Search
            ' and UpdateWKT test coordinates against it or against -998, and the alignment modes
            ' read negative Station1 and Station2 as open bounds.
            Station1 = CType(nz(DataRow("Station1"), -999), Double)
            Station2 = CType(nz(DataRow("Station2"), -999), Double)
            Interval = CType(nz(DataRow("Interval"), -999), Double)
            Level1 = CType(nz(DataRow("Level1"), -999), Single)
            Level2 = CType(nz(DataRow("Level2"), -999), Single)
            SearchMode = CType(nz(DataRow("SearchMode"), -999), Integer)
            AlignmentId = nz(DataRow("AlignmentId"), System.Guid.Empty)

            Distance = CType(nz(DataRow("Distance"), -999), Single)
            SubSectionType = CType(nz(DataRow("SubSectionType"), -999), Integer)
            Distance1 = CType(nz(DataRow("Distance1"), -999), Single)
            Distance2 = CType(nz(DataRow("Distance2"), -999), Single)
            Distance3 = CType(nz(DataRow("Distance3"), -999), Single)
            StationIncrement = CType(nz(DataRow("StationIncrement"), -999), Single)
            Overlap = CType(nz(DataRow("Overlap"), -999), Single)
            Station = CType(nz(DataRow("Station"), -999), Double)
            ' Coordinates and Projection fall back to Primary and 0 here, while UpdateRow passes
            ' -999 to nulv for both.
            Coordinates = CType(nz(DataRow("Coordinates"), PointUtilities.Project.CoordinatesType.Primary), Integer)
            Projection = CType(nz(DataRow("Projection"), 0), Long)
            x1 = CType(nz(DataRow("x1"), -999), Double)
            y1 = CType(nz(DataRow("y1"), -999), Double)
            x2 = CType(nz(DataRow("x2"), -999), Double)
            y2 = CType(nz(DataRow("y2"), -999), Double)
            ProjectPointsOnly = CType(nz(DataRow("ProjectPointsOnly"), False), Boolean)
            Overwrite = CType(nz(DataRow("Overwrite"), False), Boolean)
            AddZDTM = CType(nz(DataRow("AddZDTM"), False), Boolean)
            DBId2 = nz(DataRow("DBId2"), Guid.Empty)
            DrawingId = nz(DataRow("DrawingId"), System.Guid.Empty)

            MultiPageView = CType(nz(DataRow("MultiPageView"), False), Boolean)
            HorzScale = CType(nz(DataRow("HorzScale"), -999), Single)
            HorzMajorGridInterval = CType(nz(DataRow("HorzMajorGridInterval"), -999), Single)
            HorzMinorGridInterval = CType(nz(DataRow("HorzMinorGridInterval"), -999), Single)
            VertScale = CType(nz(DataRow("VertScale"), -999), Single)
            VertMajorGridInterval = CType(nz(DataRow("VertMajorGridInterval"), -999), Single)
            VertMinorGridInterval = CType(nz(DataRow("VertMinorGridInterval"), -999), Single)
            AutoArrange = CType(nz(DataRow("AutoArrange"), False), Boolean)
            AutoArrangeDistance = CType(nz(DataRow("AutoArrangeDistance"), -999), Single)
            Interpretation1 = CType(nz(DataRow("Interpretation1"), ""), String)
            Interpretation2 = CType(nz(DataRow("Interpretation2"), ""), String)
            Interpretation3 = CType(nz(DataRow("Interpretation3"), ""), String)
            Interpretation4 = CType(nz(DataRow("Interpretation4"), ""), String)
            Interpretation5 = CType(nz(DataRow("Interpretation5"), ""), String)
            Report = CType(nz(DataRow("Report"), ""), String)
            Enclosure = CType(nz(DataRow("Enclosure"), ""), String)
            ExecutedBy = CType(nz(DataRow("ExecutedBy"), ""), String)
            ExecutedDate = CType(nz(DataRow("ExecutedDate"), #1/1/1900#), Date)
            CheckedBy = CType(nz(DataRow("CheckedBy"), ""), String)
            CheckedDate = CType(nz(DataRow("CheckedDate"), #1/1/1900#), Date)
            ApprovedBy = CType(nz(DataRow("ApprovedBy"), ""), String)
            ApprovedDate = CType(nz(DataRow("ApprovedDate"), #1/1/1900#), Date)
            Revision = CType(nz(DataRow("Revision"), ""), String)
            RevisionDate = CType(nz(DataRow("RevisionDate"), #1/1/1900#), Date)
            WKT = CType(nz(DataRow("WKT"), ""), String)
            Active = CType(nz(DataRow("Active"), False), Boolean)

            ' Runs after AlignmentId is set; with an empty or unknown id it leaves Alignment as
            ' Nothing.
            Alignment = Project.Alignments.Find(PointUtilities.Alignment.FindByAlignmentId(AlignmentId))

            ' GetChildRows follows the named DataRelation of the dataset, so the SectionPoints and
            ' SectionSurfaceValues relations must exist; otherwise it throws, the message box
            ' appears, and the lists stay partly filled.
            Dim ChildRows() As DataRow = DataRow.GetChildRows("SectionPoints")
            Dim ChildRow As DataRow
            For Each ChildRow In ChildRows
                SectionPoints.Add(New SectionPoint(Me, ChildRow))
            Next

            ChildRows = DataRow.GetChildRows("SectionSurfaceValues")
            For Each ChildRow In ChildRows
                SectionSurfaceValues.Add(New SectionSurfaceValue(Me, ChildRow))
            Next
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns, and takes ProjectId from the owning Project rather than
    ''' from the ProjectId property.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("ProjectId") = Project.ProjectId
            DataRow("SectionId") = SectionId
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every property back into the row. UpdateWKT runs first so the WKT column matches the
    ''' current end points, stations and Distance; Boolean flags are written directly and everything
    ''' else goes through nulv with a fallback.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            UpdateWKT()
            DataRow("ProjectId") = nulv(ProjectId, System.Guid.Empty)
            DataRow("SectionId") = nulv(SectionId, System.Guid.Empty)
            DataRow("Section") = nulv(SectionName, "")
            DataRow("sSectionId") = nulv(sSectionId, System.Guid.Empty)
            DataRow("Description1") = nulv(Description1, "")
            DataRow("Description2") = nulv(Description2, "")
            DataRow("Description3") = nulv(Description3, "")
            DataRow("Station1") = nulv(Station1, -999)
            DataRow("Station2") = nulv(Station2, -999)
            DataRow("Interval") = nulv(Interval, -999)
            DataRow("Level1") = nulv(Level1, -999)
            DataRow("Level2") = nulv(Level2, -999)
            DataRow("SearchMode") = nulv(SearchMode, -999)
            DataRow("AlignmentId") = nulv(AlignmentId, System.Guid.Empty)

            DataRow("Distance") = nulv(Distance, -999)
            DataRow("SubSectionType") = nulv(SubSectionType, -999)
            DataRow("Distance1") = nulv(Distance1, -999)
            DataRow("Distance2") = nulv(Distance2, -999)
            DataRow("Distance3") = nulv(Distance3, -999)
            DataRow("StationIncrement") = nulv(StationIncrement, -999)
            DataRow("Overlap") = nulv(Overlap, -999)
            DataRow("Station") = nulv(Station, -999)
            DataRow("Coordinates") = nulv(Coordinates, -999)
            DataRow("Projection") = nulv(Projection, -999)
            DataRow("x1") = nulv(x1, -999)
            DataRow("y1") = nulv(y1, -999)
            DataRow("x2") = nulv(x2, -999)
            DataRow("y2") = nulv(y2, -999)
            DataRow("ProjectPointsOnly") = ProjectPointsOnly
            DataRow("Overwrite") = Overwrite
            DataRow("AddZDTM") = AddZDTM
            DataRow("DBId2") = nulv(DBId2, System.Guid.Empty)
            DataRow("DrawingId") = nulv(DrawingId, System.Guid.Empty)

            DataRow("MultiPageView") = MultiPageView
            DataRow("HorzScale") = nulv(HorzScale, -999)
            DataRow("HorzMajorGridInterval") = nulv(HorzMajorGridInterval, -999)
            DataRow("HorzMinorGridInterval") = nulv(HorzMinorGridInterval, -999)
            DataRow("VertScale") = nulv(VertScale, -999)
            DataRow("VertMajorGridInterval") = nulv(VertMajorGridInterval, -999)
            DataRow("VertMinorGridInterval") = nulv(VertMinorGridInterval, -999)
            DataRow("AutoArrange") = AutoArrange
            DataRow("AutoArrangeDistance") = nulv(AutoArrangeDistance, -999)
            DataRow("Interpretation1") = nulv(Interpretation1, "")
            DataRow("Interpretation2") = nulv(Interpretation2, "")
            DataRow("Interpretation3") = nulv(Interpretation3, "")
            DataRow("Interpretation4") = nulv(Interpretation4, "")
            DataRow("Interpretation5") = nulv(Interpretation5, "")
            DataRow("Report") = nulv(Report, "")
            DataRow("Enclosure") = nulv(Enclosure, "")
            DataRow("ExecutedBy") = nulv(ExecutedBy, "")
            DataRow("ExecutedDate") = nulv(ExecutedDate, #1/1/1900#)
            DataRow("CheckedBy") = nulv(CheckedBy, "")
            DataRow("CheckedDate") = nulv(CheckedDate, #1/1/1900#)
            DataRow("ApprovedBy") = nulv(ApprovedBy, "")
            DataRow("ApprovedDate") = nulv(ApprovedDate, #1/1/1900#)
            DataRow("Revision") = nulv(Revision, "")
            DataRow("RevisionDate") = nulv(RevisionDate, #1/1/1900#)
            DataRow("WKT") = nulv(WKT, "")
            DataRow("Active") = Active
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Save has no Try block of its own: UpdateRow still reports its own errors in a message box,
    ''' but any exception from the dataset save reaches the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' DataRow.Delete removes a row that was added and never accepted; otherwise it marks the row
    ''' Deleted until the dataset is saved or accepts changes. SectionPoints and SubSections are not
    ''' touched here.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes this section's stored SectionPoints rows in the database without going through the
    ''' project dataset. It opens a dbTable on rows with this SectionId, marks each one deleted,
    ''' saves that table and then empties the in-memory list; the local DataRow hides the section's
    ''' own row inside this method.
    ''' </summary>
    Public Sub Clear()
        Dim DBTable As DBUtilities.dbTable
        Dim DataTable As DataTable
        Dim DataRow As DataRow
        Dim Message As String = ""

        Try
            DBTable = New DBUtilities.dbTable(Project.ConnectData, "Select * From SectionPoints Where SectionId = '" & SectionId.ToString & "' Order by SectionPoints.Station, SectionPoints.Sequence", "SectionPoints", True, False, Message, Nothing)
            DataTable = DBTable.DataTable
            For Each DataRow In DataTable.Rows
                DataRow.Delete()
            Next
            DBTable.Save(Message)
            SectionPoints.Clear()
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Removes surface values with one DELETE statement for this SectionId, with braces around the
    ''' id, and the statement goes to SQLPrepare before ExecuteSQL runs it. Afterwards the list is
    ''' emptied and every row of the dataset's SectionSurfaceValues table is cleared, including rows
    ''' of other sections if the table holds any.
    ''' </summary>
    Public Sub ClearSurfaceValues()
        Dim Message As String = ""
        Try
            Dim SQL As String = "DELETE FROM SectionSurfaceValues WHERE SectionSurfaceValues.SectionId = '{" & SectionId.ToString & "}'"
            MetaDataUtilities2.metaMisc.SQLPrepare(Project.PointDataSet.ConnectData, SQL)
            DBUtilities.dbExecuteSQL.ExecuteSQL(Project.PointDataSet.ConnectData, SQL, Message, Nothing)
            SectionSurfaceValues.Clear()
            If Not IsNothing(Project.PointDataSet.SectionSurfaceValuesDataTab) Then
                Project.PointDataSet.SectionSurfaceValuesDataTab.Rows.Clear()
            End If

        Catch Excep As Exception
            MsgBox(Excep.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds SectionPoints in four steps. It deletes existing points when Overwrite is set, and in
    ''' mode 10 it replaces the line with one fitted through the project's points. It then makes one
    ''' pass per available source with the SearchMode strategy, and finally builds child sections
    ''' from the points found. ParentForm is late-bound, so a form passed here must provide
    ''' ProgressBegin, ProgressIncrement, ProgressEnd and a Msg control with Text.
    ''' </summary>
    Public Sub Search(Optional ParentForm As Object = Nothing)

        Dim X As Double
        Dim Y As Double
        Dim ZT As Double
        Dim ZB As Double
        Dim DataTable As DataTable
        Dim DataRow As DataRow
        Dim SectionPoint As SectionPoint
        Dim Found As Boolean
        ' Station, Station1 and Station2 here hide the properties of the same name, so the
        ' section's bounds appear as Me.Station1 and Me.Station2. Inside the mode 10 block a local
        ' Distance does the same, while elsewhere in this method Distance is the property.
        Dim Station As Double
        Dim LastStation As AlignmentVertex
        Dim NextStation As AlignmentVertex
        Dim Station1 As Double = 0
        Dim Station2 As Double = 0
        Dim Offset As Double
        Dim Angle As Double
        Dim MinX As Double
        Dim MaxX As Double
        Dim MinY As Double
        Dim MaxY As Double
        Dim StationMin As Double
        Dim StationMax As Double
        ' Bounds 0 to 1000: mode 10 stores fitted points from index 1, so it takes at most 1000
        ' points. The other modes reuse indexes 0 to 4 for the corridor polygon that MinMax
        ' writes.
        Dim XP1(1000) As Double
        Dim YP1(1000) As Double
        Dim Message As String = ""
        Dim SQL As String = ""
        Dim NodeIndex As Integer
        Dim i As Integer
        Dim BoreholeNo As String = ""
        Dim nItem As Integer = 0
        Dim NewSectionPoint As Boolean = False
        Dim Length As Double

        Try
            StationMin = 99999999
            StationMax = -99999999

            ' With Overwrite set, every existing point row is deleted and the list emptied, so the
            ' search starts from nothing. Otherwise points found again are matched by PointId or
            ' BoreholeNo and updated in place.
            If Overwrite Then
                For Each SectionPoint In SectionPoints
                    SectionPoint.Delete()
                Next
                SectionPoints.Clear()
            End If

            Dim AllBoreholePointTypes As String = Project.AllBoreholePointTypes
            Dim ValidBoreholePointTypes As String = Project.ValidBoreholePointTypes
            ' Default drawing for new points: the DrawingId2 of point type B when that type
            ' exists, otherwise Guid.Empty; it is used when a point's own type has no drawing.
            Dim PointType As PointType = Project.PointTypes.Find(PointUtilities.PointType.FindByPointType("B"))
            Dim DrawingId As Guid = Guid.Empty
            If Not IsNothing(PointType) Then DrawingId = PointType.DrawingId2
            ' 0 is treated as Primary. Primary and Secondary take the project's first or second
            ' projection, the UTM type takes a fixed code, and any other value keeps the stored
            ' Projection.
            If Coordinates = 0 Then
                Coordinates = PointUtilities.Project.CoordinatesType.Primary
            End If
            If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                Projection = Project.Projection1
            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                Projection = Project.Projection2
            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                Projection = 25832
            End If
            ' Mode 10 ignores x1 to y2 and derives a default straight section from the project's
            ' active points. It fits a regression line through their coordinates and spans it
            ' between the extreme projected positions. It sets Distance to cover the widest
            ' perpendicular offset and switches to mode 3 for the search below.
            If SearchMode = 10 Then
                Dim nData As Integer = 0
                nData = 0
                Dim P As Point
                For Each P In Project.Points.Where(Function(Point) Point.Active)
                    ' A point is kept when its type is in the valid list or absent from the
                    ' all-borehole list, compared without case. Types are searched as ",type,", so
                    ' the lists need leading and trailing commas for their first and last entries
                    ' to match; with ",B,BH,", type B matches and type H does not.
                    If InStr(ValidBoreholePointTypes, "," & P.PointType & ",", CompareMethod.Text) > 0 Or
                        InStr(AllBoreholePointTypes, "," & P.PointType & ",", CompareMethod.Text) = 0 Then
                        If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                            ' Drops placeholder coordinates: each value must be more than 2 away
                            ' from zero and more than 1 away from -999, so 0.5 or -999.4 is
                            ' dropped and 2.5 is kept.
                            If (Math.Abs(P.X1) > 2 And Math.Abs(P.Y1) > 2 And Math.Abs(P.X1 + 999) > 1 And Math.Abs(P.Y1 + 999) > 1) Then
                                nData = nData + 1
                                XP1(nData) = P.X1
                                YP1(nData) = P.Y1
                            End If
                        ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                            If (Math.Abs(P.X2) > 2 And Math.Abs(P.Y2) > 2 And Math.Abs(P.X2 + 999) > 1 And Math.Abs(P.Y2 + 999) > 1) Then
                                nData = nData + 1
                                XP1(nData) = P.X2
                                YP1(nData) = P.Y2
                            End If
                        ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                            If (Math.Abs(P.XUTM32EUREF89) > 2 And Math.Abs(P.YUTM32EUREF89) > 2 And Math.Abs(P.XUTM32EUREF89 + 999) > 1 And Math.Abs(P.YUTM32EUREF89 + 999) > 1) Then
                                nData = nData + 1
                                XP1(nData) = P.XUTM32EUREF89
                                YP1(nData) = P.YUTM32EUREF89
                            End If
                        End If
                    End If
                Next
                ' A line needs at least two points; with fewer the method returns without
                ' searching, and the Finally block still closes the progress display.
                If nData < 2 Then Exit Sub

                Dim ChainRegression As Double
                Dim ChainIntercept As Double
                Dim ChainR As Double
                Dim ChainRMin As Double
                Dim ChainRmax As Double
                Dim X1Section As Double
                Dim Y1Section As Double
                Dim X2Section As Double
                Dim Y2Section As Double
                Dim Distance As Double

                ' The second and third outputs of BCURLREG are used as slope and intercept: the
                ' baseline runs from (0, intercept) to (1000, 1000 × slope + intercept). For
                ' example, slope 0.5 and intercept 20 give (0,20) to (1000,520).
                BCURLREG(XP1, YP1, nData, ChainRegression, ChainIntercept, ChainR, ChainRMin, ChainRmax)
                Dim YBaseline As Double = 0
                Dim RBase As Double = ChainIntercept
                Dim XBase As Double = 1000
                Dim YBase As Double = 1000 * ChainRegression + ChainIntercept
                Dim DMIN As Double = 9000000000
                Dim DMAX As Double = -9000000000
                Dim YMin As Double = 9000000000
                Dim YMax As Double = -9000000000
                For NodeIndex = 1 To nData
                    ' LDist takes its outputs in the same order as elsewhere in this class, offset
                    ' first and along-line distance second. Here Distance receives each point's
                    ' offset from the fitted line and Offset receives its position along it, and
                    ' the loop keeps the range of each.
                    LDist(YBaseline, RBase, XBase, YBase, XP1(NodeIndex), YP1(NodeIndex), Distance, Offset)
                    If DMIN > Distance Then DMIN = Distance
                    If DMAX < Distance Then DMAX = Distance

                    If YMin > Offset Then YMin = Offset
                    If YMax < Offset Then YMax = Offset
                Next

                ' The end points go on the fitted line at offset 0, at the smallest and largest
                ' along-line positions, so the line just spans the projected points.
                LExtrapolate(YBaseline, RBase, XBase, YBase, 0, YMin, X1Section, Y1Section)

                LExtrapolate(YBaseline, RBase, XBase, YBase, 0, YMax, X2Section, Y2Section)

                SectionName = "Default"
                SearchMode = 3
                ' The corridor half-width is the larger absolute offset rounded up, with a cap of
                ' 2000; offsets from -312.4 to 187.2 give 313.
                Me.Distance = Math.Ceiling(Math.Max(Math.Abs(DMAX), Math.Abs(DMIN)))
                If Me.Distance > 2000 Then Me.Distance = 2000

                ProjectPointsOnly = True
                x1 = X1Section
                y1 = Y1Section
                x2 = X2Section
                y2 = Y2Section
                Me.Station1 = 0
                ' Station2 becomes the line length rounded up, so stations run from 0 to the end;
                ' beyond 100000 the default section is refused and nothing is searched.
                Me.Station2 = Math.Ceiling(DistanceBetweenPoints(X1Section, Y1Section, X2Section, Y2Section))

                If Me.Station2 > 100000 Then
                    MsgBox("Cannot create default section. Check point coordinates.")
                    Exit Sub
                End If
                ' The derived line, name and settings are written to the row before the searches
                ' run.
                Active = True
                UpdateRow()
            End If

            ' Two passes over data sources. Pass 1 uses the project's own dataset when DB1 is
            ' Nothing, or DB1 when it has a connection; pass 2 runs only when DB2 has a
            ' connection. The counter i is never reset, so sequence numbers keep rising across
            ' both passes.
            For nItem = 1 To 2
                Dim DBFormat As String = ""
                Dim ConnectData As String = ""
                If nItem = 1 Then
                    If IsNothing(DB1) Then
                        DBFormat = "CalraVan"
                        ConnectData = Project.PointDataSet.ConnectData
                    ElseIf Not IsNothing(DB1) AndAlso Not IsNothing(DB1.DBConnect) Then
                        DBFormat = DB1.DBFormat.DBFormat
                        ConnectData = DB1.Connect
                    Else
                        Continue For
                    End If
                Else
                    If Not IsNothing(DB2) AndAlso Not IsNothing(DB2.DBConnect) Then
                        DBFormat = DB2.DBFormat.DBFormat
                        ConnectData = DB2.Connect
                    Else
                        Continue For
                    End If
                End If

                ' Mode 3 searches a corridor around the straight line from (x1, y1) to (x2, y2).
                If SearchMode = 3 Then
                    If Me.Station1 < 0 Then Me.Station1 = 0
                    Length = Math.Ceiling(DistanceBetweenPoints(x1, y1, x2, y2))
                    ' Station bounds are held to the line: Station1 is at least 0, and Station2
                    ' lies between Station1 and Station1 plus the length rounded up. For example,
                    ' a length of 250.3 gives 251, so Station1 0 with Station2 300 becomes 0 to
                    ' 251.
                    If Me.Station2 > Me.Station1 + Length Or Me.Station2 < Me.Station1 Then Me.Station2 = Me.Station1 + Length

                    ' MinMax fills XP1/YP1 with the five-point corridor polygon that ChPolygon
                    ' reads and returns its bounding box. The box filters the SQL query roughly,
                    ' and the polygon test further down decides exactly.
                    If MinMax(x1, y1, x2, y2, Distance, XP1, YP1, MinX, MinY, MaxX, MaxY) Then

                        ' One angle, rounded to two decimals, is stored on every point found along
                        ' this line.
                        Angle = Math.Round(LAngle(x1, y1, x2, y2), 2)

                        If DBFormat = "CalraVan" Then
                            ' The project-database query can be limited to this project, always
                            ' filters on the bounding box in the chosen coordinate columns and,
                            ' for primary or secondary coordinates, matches the projection when
                            ' Projection is positive. Str always writes a period as decimal mark,
                            ' whatever the culture, so the numeric literals in the SQL keep their
                            ' form.
                            SQL = "SELECT * FROM Points WHERE"
                            If ProjectPointsOnly Then
                                SQL = SQL & " ProjectId = '{" & ProjectId.ToString & "}' AND"
                            End If
                            If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                                SQL = SQL & " x1 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND y1 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                If Projection > 0 Then SQL = SQL & " AND Projection1 = " & Str(Projection)
                            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                                SQL = SQL & " x2 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND y2 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                If Projection > 0 Then SQL = SQL & " AND Projection2 = " & Str(Projection)
                            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                                SQL = SQL & " XUTM32EUREF89 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND YUTM32EUREF89 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                            End If
                        ElseIf DBFormat = "JupiterXL" Then
                            ' The borehole-table query always uses the UTM columns, whatever
                            ' Coordinates says, and has no project or projection filter.
                            SQL = "SELECT * FROM [BOREHOLE] "
                            SQL = SQL & "WHERE XUTM32EUREF89 BETWEEN " & Str(MinX) & " AND " & Str(MaxX)
                            SQL = SQL & " AND  YUTM32EUREF89 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                        End If
                        DataTable = New DBUtilities.dbTable(ConnectData, SQL, "", True, False, Message, Nothing).DataTable
                        For DR = 0 To DataTable.Rows.Count - 1
                            DataRow = DataTable.Rows(DR)

                            ' Every borehole-table row passes; a project row passes when its
                            ' PointType is null or passes the same valid/all-borehole type test as
                            ' mode 10.
                            If DBFormat = "JupiterXL" OrElse IsDBNull(DataRow("PointType")) OrElse InStr(ValidBoreholePointTypes, "," + DataRow("PointType") + ",", CompareMethod.Text) > 0 OrElse
                                 InStr(AllBoreholePointTypes, "," + DataRow("PointType") + ",", CompareMethod.Text) = 0 Then
                                If DBFormat = "CalraVan" Then
                                    If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                                        X = nz(DataRow("X1"), -1)
                                        Y = nz(DataRow("Y1"), -1)
                                    ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                                        X = nz(DataRow("X2"), -1)
                                        Y = nz(DataRow("Y2"), -1)
                                    ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                                        X = nz(DataRow("XUTM32EUREF89"), -1)
                                        Y = nz(DataRow("YUTM32EUREF89"), -1)
                                    End If
                                    ' ZT is Z1 less Top and ZB is ZT less Bottom, with a missing
                                    ' part counted as 0; for example Z1 45.2, Top 0.5 and Bottom
                                    ' 12 give ZT 44.7 and ZB 32.7.
                                    ZT = (nz(DataRow("Z1"), 0) - nz(DataRow("Top"), 0))
                                    ZB = (ZT - nz(DataRow("Bottom"), 0))
                                ElseIf DBFormat = "JupiterXL" Then
                                    BoreholeNo = CStr(DataRow("BoreholeNo"))
                                    X = nz(DataRow("XUTM32EUREF89"), -1)
                                    Y = nz(DataRow("YUTM32EUREF89"), -1)
                                    ' A missing ZDVR90 gives ZT -999, and ZB subtracts DrillDepth
                                    ' from that, so a missing level with depth 30 gives ZB -1029.
                                    ZT = nz(DataRow("ZDVR90"), -999)
                                    ZB = (ZT - nz(DataRow("DrillDepth"), 0))
                                End If

                                ' Rows inside the bounding box but outside the five-point corridor
                                ' polygon are dropped here.
                                If ChPolygon(XP1, YP1, 5, X, Y, 2) Then
                                    LDist(x1, y1, x2, y2, X, Y, Offset, Station)
                                    ' The along-line distance is rounded to three decimals and
                                    ' shifted by Me.Station1, so with Station1 100 a point 25.4567
                                    ' along the line gets station 125.457.
                                    Station = Me.Station1 + Math.Round(Station, 3)
                                    ' A point is kept when its station lies within Station1 to
                                    ' Station2 and its absolute offset is at most Distance, the
                                    ' corridor half-width.
                                    If Station >= Me.Station1 And Station <= Me.Station2 And Math.Abs(Offset) <= Distance Then
                                        If Station < StationMin Then StationMin = Station
                                        If Station > StationMax Then StationMax = Station
                                        ' i is declared once for the whole search, so sequence
                                        ' numbers keep rising across segments, vertices and both
                                        ' source passes.
                                        i += 1
                                        SectionPoint = New SectionPoint
                                        NewSectionPoint = False
                                        If DBFormat = "CalraVan" Then
                                            Debug.WriteLine(DataRow("PointNo"))
                                            ' Existing points are matched by PointId for project
                                            ' rows or by BoreholeNo for borehole rows, so a
                                            ' repeated search updates the same SectionPoint
                                            ' instead of adding a second one.
                                            SectionPoint = SectionPoints.Find(SectionPoint.FindByPointId(DataRow("PointId")))
                                            If IsNothing(SectionPoint) Then
                                                NewSectionPoint = True
                                                SectionPoint = New SectionPoint(Me, CType(DataRow("PointId"), Guid))
                                            End If
                                        ElseIf DBFormat = "JupiterXL" Then
                                            SectionPoint = SectionPoints.Find(SectionPoint.FindByBoreholeNo(BoreholeNo))
                                            If IsNothing(SectionPoint) Then
                                                NewSectionPoint = True
                                                SectionPoint = New SectionPoint(Me, BoreholeNo)
                                            End If
                                        End If
                                        SectionPoint.Sequence = i
                                        SectionPoint.Station = Station
                                        SectionPoint.Offset = Offset
                                        SectionPoint.Angle = Angle
                                        SectionPoint.X = X
                                        SectionPoint.Y = Y
                                        ' Levels are stored only for borehole-table rows with both
                                        ' values above -990, rounded to two decimals; all other
                                        ' points get -999 here.
                                        If DBFormat = "JupiterXL" AndAlso ZT > -990 AndAlso ZB > -990 Then
                                            SectionPoint.ZT = Math.Round(ZT, 2)
                                            SectionPoint.ZB = Math.Round(ZB, 2)
                                        Else
                                            SectionPoint.ZT = -999
                                            SectionPoint.ZB = -999
                                        End If
                                        ' DBId records the source: DB1's id in pass 1 when DB1 is
                                        ' set, DB2's id in pass 2. Points from the project's own
                                        ' dataset keep whatever DBId the SectionPoint already had.
                                        If Not IsNothing(DB1) AndAlso nItem = 1 Then
                                            SectionPoint.DBId = DB1.DBId
                                        ElseIf Not IsNothing(DB2) AndAlso nItem = 2 Then
                                            SectionPoint.DBId = DB2.DBId
                                        End If
                                        If NewSectionPoint Then
                                            ' Only newly created points get Active and DrawingId,
                                            ' so these values on existing points survive a search
                                            ' without Overwrite. Active needs ZT above ZB, which
                                            ' for a project row means a positive Bottom. A project
                                            ' row without Z1 is inactive; otherwise its own Active
                                            ' column is used, defaulting to True.
                                            If ZT - ZB > 0 Then
                                                If DBFormat = "CalraVan" Then
                                                    If IsDBNull(DataRow("Z1")) Then
                                                        SectionPoint.Active = False
                                                    Else
                                                        SectionPoint.Active = CType(nz(DataRow("Active"), True), Boolean)
                                                    End If
                                                Else
                                                    SectionPoint.Active = True
                                                End If
                                            Else
                                                SectionPoint.Active = False
                                            End If

                                            ' Drawing for a new point: the section's own DrawingId
                                            ' wins; after that comes the drawing of the point's
                                            ' type, then the type-B default passed through nz.
                                            ' Borehole-table rows without a section drawing get a
                                            ' fixed drawing id.
                                            If Me.DrawingId = Guid.Empty Then
                                                If DBFormat = "CalraVan" Then
                                                    PointType = Project.PointTypes.Find(PointUtilities.PointType.FindByPointType(CType(nz(DataRow("PointType"), "B"), String)))
                                                ElseIf DBFormat = "JupiterXL" Then
                                                    PointType = Nothing
                                                End If
                                                If IsNothing(PointType) Then
                                                    If DBFormat = "JupiterXL" Then
                                                        SectionPoint.DrawingId = Guid.Parse("1F2A8A13-96C1-4C78-8D86-45A5DF3CC9B9")
                                                    Else
                                                        SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                                    End If
                                                Else
                                                    If PointType.DrawingId2 = Guid.Empty Then
                                                        SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                                    Else
                                                        SectionPoint.DrawingId = PointType.DrawingId2
                                                    End If
                                                End If
                                            Else
                                                SectionPoint.DrawingId = Me.DrawingId
                                            End If
                                        End If
                                        ' Every kept point's row is refreshed, but only new points
                                        ' are added to the list, since existing ones are already
                                        ' in it.
                                        SectionPoint.UpdateRow()
                                        If NewSectionPoint Then SectionPoints.Add(SectionPoint)
                                    End If
                                End If
                            End If
                        Next
                    End If
                ElseIf SearchMode = 4 Then
                    ' Mode 4 searches a corridor around each segment between consecutive usable
                    ' alignment vertices.
                    Dim AlignmentVertices As New List(Of AlignmentVertex)
                    Station1 = -99999
                    For Each V In Alignment.AlignmentVertices.OrderBy(Function(AlignmentVertex) AlignmentVertex.Station)
                        ' Vertices are taken in station order, skipping internal ones, ones with
                        ' -999 coordinates and ones no more than 2 past the last kept vertex. The
                        ' local Station1 starts at -99999, so the first usable vertex is always
                        ' kept; for example, stations 0, 1.5 and 5 keep 0 and 5.
                        If Not V.Internal AndAlso V.X <> -999 AndAlso V.Y <> -999 AndAlso V.Station > Station1 + 2 Then
                            AlignmentVertices.Add(V)
                            Station1 = V.Station
                        End If
                    Next
                    ' The progress range is the vertex count, while the loop makes one step per
                    ' segment, which is one fewer.
                    If Not IsNothing(ParentForm) Then ParentForm.ProgressBegin("Searching alignment", 0, AlignmentVertices.Count)
                    For NodeIndex = 1 To AlignmentVertices.Count - 1
                        LastStation = AlignmentVertices.Item(NodeIndex - 1)
                        NextStation = AlignmentVertices.Item(NodeIndex)

                        If Not IsNothing(ParentForm) Then ParentForm.ProgressIncrement("Searching: " & Format(LastStation.Station, "0.0") & " - " & Format(NextStation.Station, "0.0"))
                        If (MinMax(LastStation.X, LastStation.Y, NextStation.X, NextStation.Y, Distance, XP1, YP1, MinX, MinY, MaxX, MaxY)) Then
                            Angle = Math.Round(LAngle(LastStation.X, LastStation.Y, NextStation.X, NextStation.Y), 2)
                            ' Segment stations come from the vertices when the segment's first
                            ' vertex has a positive station. Otherwise the first segment starts at
                            ' 0 and ends at its measured length, and later segments continue from
                            ' the previous Station2 by Length.
                            If NodeIndex = 1 Then
                                If LastStation.Station > 0 Then
                                    Station1 = LastStation.Station
                                    Station2 = NextStation.Station
                                Else
                                    Station1 = 0
                                    Station2 = DistanceBetweenPoints(LastStation.X, LastStation.Y, NextStation.X, NextStation.Y)
                                End If
                            Else
                                If LastStation.Station > 0 Then
                                    Station1 = LastStation.Station
                                    Station2 = NextStation.Station
                                Else
                                    Station1 = Station2
                                    Station2 = Station1 + Length
                                End If
                            End If
                            ' A segment is searched only if its station span overlaps Me.Station1
                            ' to Me.Station2, and a negative bound counts as open. With bounds
                            ' -999 and 500, a segment from 480 to 520 is searched and one from 520
                            ' to 560 is not.
                            If (Station1 < Me.Station2 Or Me.Station2 < 0) And (Station2 > Me.Station1 Or Me.Station1 < 0) Then
                                If DBFormat = "CalraVan" Then
                                    SQL = "SELECT * FROM Points WHERE"
                                    If ProjectPointsOnly Then
                                        SQL = SQL & " ProjectId = '{" & ProjectId.ToString & "}' AND"
                                    End If
                                    If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                                        SQL = SQL & " x1 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND y1 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                        If Projection > 0 Then SQL = SQL & " AND Projection1 = " & Str(Projection)
                                    ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                                        SQL = SQL & " x2 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND y2 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                        If Projection > 0 Then SQL = SQL & " AND Projection2 = " & Str(Projection)
                                    ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                                        SQL = SQL & " XUTM32EUREF89 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND YUTM32EUREF89 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                    End If
                                ElseIf DBFormat = "JupiterXL" Then
                                    SQL = "SELECT * FROM [BOREHOLE] "
                                    SQL = SQL & "WHERE XUTM32EUREF89 BETWEEN " & Str(MinX) & " AND " & Str(MaxX)
                                    SQL = SQL & " AND  YUTM32EUREF89 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                End If

                                DataTable = New DBUtilities.dbTable(ConnectData, SQL, "", True, False, Message, Nothing).DataTable
                                For DR = 0 To DataTable.Rows.Count - 1
                                    DataRow = DataTable.Rows(DR)

                                    If DBFormat = "JupiterXL" OrElse IsDBNull(DataRow("PointType")) OrElse InStr(ValidBoreholePointTypes, "," + DataRow("PointType") + ",", CompareMethod.Text) > 0 OrElse
                                        InStr(AllBoreholePointTypes, "," + DataRow("PointType") + ",", CompareMethod.Text) = 0 Then
                                        If DBFormat = "CalraVan" Then
                                            If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                                                X = nz(DataRow("X1"), -1)
                                                Y = nz(DataRow("Y1"), -1)
                                            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                                                X = nz(DataRow("X2"), -1)
                                                Y = nz(DataRow("Y2"), -1)
                                            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                                                X = nz(DataRow("XUTM32EUREF89"), -1)
                                                Y = nz(DataRow("YUTM32EUREF89"), -1)
                                            End If
                                            ZT = (nz(DataRow("Z1"), 0) - nz(DataRow("Top"), 0))
                                            ZB = (ZT - nz(DataRow("Bottom"), 0))
                                        ElseIf DBFormat = "JupiterXL" Then
                                            BoreholeNo = CStr(DataRow("BoreholeNo"))
                                            X = nz(DataRow("XUTM32EUREF89"), -1)
                                            Y = nz(DataRow("YUTM32EUREF89"), -1)
                                            ZT = nz(DataRow("ZDVR90"), -999)
                                            ZB = (ZT - nz(DataRow("DrillDepth"), 0))
                                        End If

                                        If ChPolygon(XP1, YP1, 5, X, Y, 2) Then
                                            LDist(LastStation.X, LastStation.Y, NextStation.X, NextStation.Y, X, Y, Offset, Station)
                                            ' A point's station is the segment's start station
                                            ' plus its distance along the segment, rounded to
                                            ' three decimals. Acceptance uses the same open-bound
                                            ' rule and the Distance half-width.
                                            Station = Math.Round(Station1 + Station, 3)
                                            If (Station >= Me.Station1 Or Me.Station1 < 0) And (Station <= Me.Station2 Or Me.Station2 < 0) And Math.Abs(Offset) <= Distance Then
                                                If Station < StationMin Then StationMin = Station
                                                If Station > StationMax Then StationMax = Station
                                                i += 1
                                                SectionPoint = New SectionPoint
                                                NewSectionPoint = False
                                                If DBFormat = "CalraVan" Then
                                                    ' A point in the corridors of two neighbouring
                                                    ' segments is found again here by PointId or
                                                    ' BoreholeNo, so the later segment's station, offset
                                                    ' and angle overwrite the earlier ones on the same
                                                    ' SectionPoint.
                                                    SectionPoint = SectionPoints.Find(SectionPoint.FindByPointId(DataRow("PointId")))
                                                    If IsNothing(SectionPoint) Then
                                                        NewSectionPoint = True
                                                        SectionPoint = New SectionPoint(Me, CType(DataRow("PointId"), Guid))
                                                    End If
                                                ElseIf DBFormat = "JupiterXL" Then
                                                    SectionPoint = SectionPoints.Find(SectionPoint.FindByBoreholeNo(BoreholeNo))
                                                    If IsNothing(SectionPoint) Then
                                                        NewSectionPoint = True
                                                        SectionPoint = New SectionPoint(Me, BoreholeNo)
                                                    End If
                                                End If
                                                SectionPoint.Sequence = i
                                                SectionPoint.Station = Station
                                                SectionPoint.Offset = Offset
                                                SectionPoint.Angle = Angle
                                                SectionPoint.X = X
                                                SectionPoint.Y = Y
                                                If Not IsNothing(DB1) AndAlso nItem = 1 Then
                                                    SectionPoint.DBId = DB1.DBId
                                                ElseIf Not IsNothing(DB2) AndAlso nItem = 2 Then
                                                    SectionPoint.DBId = DB2.DBId
                                                End If
                                                If NewSectionPoint Then
                                                    ' For a new point, this mode sets Active from ZT
                                                    ' above ZB and the row's Active column. It stores
                                                    ' the unrounded levels only for borehole rows, and
                                                    ' it takes DrawingId from the point type or the
                                                    ' defaults without first looking at the section's
                                                    ' DrawingId.
                                                    If ZT - ZB > 0 Then
                                                        If DBFormat = "CalraVan" Then
                                                            SectionPoint.Active = CType(nz(DataRow("Active"), True), Boolean)
                                                        Else
                                                            SectionPoint.Active = True
                                                        End If
                                                    Else
                                                        SectionPoint.Active = False
                                                    End If
                                                    If DBFormat = "CalraVan" Then
                                                        PointType = Project.PointTypes.Find(PointUtilities.PointType.FindByPointType(CType(nz(DataRow("PointType"), "B"), String)))
                                                    ElseIf DBFormat = "JupiterXL" Then
                                                        PointType = Nothing
                                                        SectionPoint.ZT = ZT
                                                        SectionPoint.ZB = ZB
                                                    End If
                                                    If IsNothing(PointType) Then
                                                        If DBFormat = "JupiterXL" Then
                                                            SectionPoint.DrawingId = Guid.Parse("1F2A8A13-96C1-4C78-8D86-45A5DF3CC9B9")
                                                        Else
                                                            SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                                        End If
                                                    Else
                                                        If PointType.DrawingId2 = Guid.Empty Then
                                                            SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                                        Else
                                                            SectionPoint.DrawingId = PointType.DrawingId2
                                                        End If
                                                    End If
                                                End If
                                                SectionPoint.UpdateRow()
                                                If NewSectionPoint Then SectionPoints.Add(SectionPoint)
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                ElseIf SearchMode = 5 Then

                    ' Mode 5 uses no corridor: it searches a square window of plus or minus
                    ' Distance around each usable alignment vertex inside the section's station
                    ' range, with negative bounds open.
                    Dim AlignmentVertices As New List(Of AlignmentVertex)
                    For Each V In Alignment.AlignmentVertices.OrderBy(Function(AlignmentVertex) AlignmentVertex.Station).ThenBy(Function(AlignmentVertex) AlignmentVertex.Station)
                        If Not V.Internal AndAlso V.X <> -999 AndAlso V.Y <> -999 Then
                            If (V.Station >= Me.Station1 Or Me.Station1 < 0) AndAlso (V.Station <= Me.Station2 Or Me.Station2 < 0) Then
                                AlignmentVertices.Add(V)
                            End If
                        End If
                    Next

                    If Not IsNothing(ParentForm) Then ParentForm.ProgressBegin("Searching alignment", 0, AlignmentVertices.Count)
                    For NodeIndex = 0 To AlignmentVertices.Count - 1
                        NextStation = AlignmentVertices.Item(NodeIndex)
                        If Not IsNothing(ParentForm) Then ParentForm.ProgressIncrement("Searching: " & Format(NextStation.Station, "0.0"))

                        ' No polygon or offset test follows, so every row in the square is taken,
                        ' including corners up to about 1.414 × Distance from the vertex.
                        MinX = NextStation.X - Distance
                        MaxX = NextStation.X + Distance
                        MinY = NextStation.Y - Distance
                        MaxY = NextStation.Y + Distance

                        If DBFormat = "CalraVan" Then
                            SQL = "SELECT * FROM Points WHERE"
                            If ProjectPointsOnly Then
                                SQL = SQL & " ProjectId = '{" & ProjectId.ToString & "}' AND"
                            End If
                            If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                                SQL = SQL & " x1 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND y1 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                If Projection > 0 Then SQL = SQL & " AND Projection1 = " & Str(Projection)
                            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                                SQL = SQL & " x2 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND y2 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                                If Projection > 0 Then SQL = SQL & " AND Projection2 = " & Str(Projection)
                            ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                                SQL = SQL & " XUTM32EUREF89 BETWEEN " & Str(MinX) & " AND " & Str(MaxX) & " AND YUTM32EUREF89 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                            End If
                        ElseIf DBFormat = "JupiterXL" Then
                            SQL = "SELECT * FROM [BOREHOLE] "
                            SQL = SQL & "WHERE XUTM32EUREF89 BETWEEN " & Str(MinX) & " AND " & Str(MaxX)
                            SQL = SQL & " AND  YUTM32EUREF89 BETWEEN " & Str(MinY) & " AND " & Str(MaxY)
                        End If
                        DataTable = New DBUtilities.dbTable(ConnectData, SQL, "", True, False, Message, Nothing).DataTable
                        For DR = 0 To DataTable.Rows.Count - 1
                            DataRow = DataTable.Rows(DR)

                            If DBFormat = "JupiterXL" OrElse IsDBNull(DataRow("PointType")) OrElse InStr(ValidBoreholePointTypes, "," + DataRow("PointType") + ",", CompareMethod.Text) > 0 OrElse
                                InStr(AllBoreholePointTypes, "," + DataRow("PointType") + ",", CompareMethod.Text) = 0 Then
                                If DBFormat = "CalraVan" Then
                                    If Coordinates = PointUtilities.Project.CoordinatesType.Primary Then
                                        X = nz(DataRow("X1"), -1)
                                        Y = nz(DataRow("Y1"), -1)
                                    ElseIf Coordinates = PointUtilities.Project.CoordinatesType.Secondary Then
                                        X = nz(DataRow("X2"), -1)
                                        Y = nz(DataRow("Y2"), -1)
                                    ElseIf Coordinates = PointUtilities.Project.CoordinatesType.UTM Then
                                        X = nz(DataRow("XUTM32EUREF89"), -1)
                                        Y = nz(DataRow("YUTM32EUREF89"), -1)
                                    End If
                                    ZT = (nz(DataRow("Z1"), 0) - nz(DataRow("Top"), 0))
                                    ZB = (ZT - nz(DataRow("Bottom"), 0))
                                ElseIf DBFormat = "JupiterXL" Then
                                    BoreholeNo = CStr(DataRow("BoreholeNo"))
                                    X = nz(DataRow("XUTM32EUREF89"), -1)
                                    Y = nz(DataRow("YUTM32EUREF89"), -1)
                                    ZT = nz(DataRow("ZDVR90"), -999)
                                    ZB = (ZT - nz(DataRow("DrillDepth"), 0))
                                End If

                                If NextStation.Station < StationMin Then StationMin = NextStation.Station
                                If NextStation.Station > StationMax Then StationMax = NextStation.Station
                                i += 1
                                SectionPoint = New SectionPoint
                                If DBFormat = "CalraVan" Then
                                    ' This mode always creates a fresh SectionPoint without
                                    ' looking for an existing one, so a point near two vertices is
                                    ' added once for each vertex.
                                    SectionPoint = New SectionPoint(Me, CType(DataRow("PointId"), Guid))
                                ElseIf DBFormat = "JupiterXL" Then
                                    SectionPoint = New SectionPoint(Me, BoreholeNo)
                                End If
                                SectionPoint.Sequence = i
                                ' Offset is the straight distance to the vertex and Station is the
                                ' vertex's own station; a point 30 east and 40 north of the vertex
                                ' gets offset 50.
                                Offset = ((X - NextStation.X) ^ 2 + (Y - NextStation.Y) ^ 2)
                                If Offset > 0 Then Offset = Math.Sqrt(Offset)
                                SectionPoint.Station = NextStation.Station
                                SectionPoint.Offset = Offset
                                SectionPoint.Angle = 0
                                SectionPoint.X = X
                                SectionPoint.Y = Y
                                If Not IsNothing(DB1) AndAlso nItem = 1 Then
                                    SectionPoint.DBId = DB1.DBId
                                ElseIf Not IsNothing(DB2) AndAlso nItem = 2 Then
                                    SectionPoint.DBId = DB2.DBId
                                End If
                                If NewSectionPoint Then
                                    If ZT - ZB > 0 Then
                                        If DBFormat = "CalraVan" Then
                                            SectionPoint.Active = CType(nz(DataRow("Active"), True), Boolean)
                                        Else
                                            SectionPoint.Active = True
                                        End If
                                    Else
                                        SectionPoint.Active = False
                                    End If
                                    If DBFormat = "CalraVan" Then
                                        PointType = Project.PointTypes.Find(PointUtilities.PointType.FindByPointType(CType(nz(DataRow("PointType"), "B"), String)))
                                    ElseIf DBFormat = "JupiterXL" Then
                                        PointType = Nothing
                                        SectionPoint.ZT = ZT
                                        SectionPoint.ZB = ZB
                                    End If
                                    If IsNothing(PointType) Then
                                        If DBFormat = "JupiterXL" Then
                                            SectionPoint.DrawingId = Guid.Parse("1F2A8A13-96C1-4C78-8D86-45A5DF3CC9B9")
                                        Else
                                            SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                        End If
                                    Else
                                        If PointType.DrawingId2 = Guid.Empty Then
                                            SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                        Else
                                            SectionPoint.DrawingId = PointType.DrawingId2
                                        End If
                                    End If
                                End If
                                SectionPoint.UpdateRow()
                                SectionPoints.Add(SectionPoint)
                            End If
                        Next
                    Next
                ElseIf SearchMode = 6 Then

                    ' Mode 6 does no geometry: it uses the Station and Offset already stored on
                    ' each project point and keeps only types in the valid list. It also requires
                    ' Station within Me.Station1 to Me.Station2 and an absolute Offset, read
                    ' through nz with 0 and -999, no larger than Distance.
                    If Not IsNothing(ParentForm) Then ParentForm.ProgressBegin("Searching alignment", 0, Project.Points.Count)
                    For Each P In Project.Points.OrderBy(Function(Point) Point.Station)
                        If InStr(ValidBoreholePointTypes, "," & P.PointType & ",", CompareMethod.Text) > 0 Then
                            If P.Station >= Me.Station1 And P.Station <= Me.Station2 And Math.Abs(Utilities.nz(P.Offset, 0, -999)) <= Distance Then
                                If P.Station < StationMin Then StationMin = P.Station
                                If P.Station > StationMax Then StationMax = P.Station
                                i += 1
                                SectionPoint = SectionPoints.Find(SectionPoint.FindByPointId(P.PointId))
                                If IsNothing(SectionPoint) Then SectionPoint = New SectionPoint(Me, P.PointId)
                                SectionPoint.Sequence = i
                                SectionPoint.Station = P.Station
                                SectionPoint.Offset = P.Offset
                                SectionPoint.X = X
                                SectionPoint.Y = Y
                                ' Active when Bottom is positive; nz's fallback of 1 counts a
                                ' missing Bottom as active.
                                If nz(P.Bottom, 1) > 0 Then
                                    SectionPoint.Active = True
                                Else
                                    SectionPoint.Active = False
                                End If
                                PointType = Project.PointTypes.Find(PointUtilities.PointType.FindByPointType(P.PointType))
                                If IsNothing(PointType) Then
                                    SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                Else
                                    If PointType.DrawingId2 = Guid.Empty Then
                                        SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                                    Else
                                        SectionPoint.DrawingId = PointType.DrawingId2
                                    End If
                                End If
                                SectionPoint.UpdateRow()
                                SectionPoints.Add(SectionPoint)
                            End If
                        End If
                    Next
                End If
            Next

            ' Child sections are built from the points just collected, so they reflect this
            ' search.
            If SubSectionType = 1 Then
                AddSubSections()
            ElseIf SubSectionType = 2 Then
                If Not IsNothing(Alignment) Then
                    AddCrossSectionsAlignment()
                Else
                    AddCrossSectionsLine()
                End If
            End If
        Catch excep As Exception
            MsgBox(excep.ToString)
        Finally
            ' Runs on every exit, including the early returns in mode 10 and after an error, so
            ' the caller's progress display is always closed.
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Fills SectionPoints from all active project points in station order, with no geometry and no
    ''' database query. Types are filtered as in Search, and coordinates always come from the
    ''' primary X1/Y1.
    ''' </summary>
    Public Sub SearchSimple(Optional ParentForm As Object = Nothing)

        Dim StationMin As Double
        Dim StationMax As Double
        Dim Message As String
        Dim SQL As String
        Dim i As Integer
        Dim AllBoreholePointTypes As String
        Dim ValidBoreholePointTypes As String
        Dim P As Point
        Dim SectionPoint As SectionPoint
        Dim PointType As PointType
        Dim DrawingId As Guid

        Message = ""

        Try
            StationMin = 99999999
            StationMax = -99999999

            If Overwrite Then
                For Each SectionPoint In SectionPoints
                    SectionPoint.Delete()
                Next
                SectionPoints.Clear()
            End If

            AllBoreholePointTypes = Project.AllBoreholePointTypes
            ValidBoreholePointTypes = Project.ValidBoreholePointTypes
            PointType = Project.PointTypes.Find(PointUtilities.PointType.FindByPointType("B"))
            ' Point type B must exist; without it this line throws, and the catch shows the error
            ' before any point is added.
            DrawingId = PointType.DrawingId2

            For Each P In Project.Points.Where(Function(Point) Point.Active).OrderBy(Function(Point) Point.Station)

                If InStr(ValidBoreholePointTypes, "," & P.PointType & ",", CompareMethod.Text) > 0 OrElse InStr(AllBoreholePointTypes, "," & P.PointType & ",", CompareMethod.Text) = 0 Then
                    i = i + 1
                    SectionPoint = New SectionPoint
                    SectionPoint = SectionPoints.Find(SectionPoint.FindByPointId(P.PointId))
                    If IsNothing(SectionPoint) Then SectionPoint = New SectionPoint(Me, P.PointId)
                    SectionPoint.Sequence = i
                    ' A station below -998 or exactly 0 is replaced by ten times the running
                    ' count, so the third accepted point without a station gets 30.
                    If P.Station < -998 Or P.Station = 0 Then
                        SectionPoint.Station = i * 10
                    Else
                        SectionPoint.Station = P.Station
                    End If
                    SectionPoint.Offset = P.Offset
                    SectionPoint.Angle = 0
                    SectionPoint.X = P.X1
                    SectionPoint.Y = P.Y1
                    ' Active needs Top plus Bottom above 0 and the point itself active; a point
                    ' with Top 0 and Bottom 0 is inactive.
                    SectionPoint.Active = (P.Top + P.Bottom > 0) And P.Active
                    PointType = Project.PointTypes.Find(PointUtilities.PointType.FindByPointType(nz(P.PointType, "B")))
                    If IsNothing(PointType) Then
                        SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                    Else
                        If PointType.DrawingId2 = Guid.Empty Then
                            SectionPoint.DrawingId = nz(DrawingId, Me.DrawingId)
                        Else
                            SectionPoint.DrawingId = PointType.DrawingId2
                        End If
                    End If
                    SectionPoint.UpdateRow()
                    SectionPoints.Add(SectionPoint)
                End If
            Next
        Catch excep As Exception
            MsgBox(excep.ToString)
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' The comparison follows Option Compare Text and so ignores case; the new-section constructor
    ''' uses this predicate to find a free default name.
    ''' </summary>
    Public Shared Function FindBySection(Section As String) As Predicate(Of Section)
        Return Function(Section2 As Section) (Section = Section2.SectionName)
    End Function
    Public Shared Function FindBySectionId(SectionId As System.Guid) As Predicate(Of Section)
        Return Function(Section2 As Section) (SectionId = Section2.SectionId)
    End Function
    ''' <summary>
    ''' Matches child sections whose parent id, sSectionId, equals the given id.
    ''' </summary>
    Public Shared Function FindBySubSectionId(SectionId As System.Guid) As Predicate(Of Section)
        Return Function(Section2 As Section) (Section2.sSectionId = SectionId)
    End Function

    ''' <summary>
    ''' Splits this section into consecutive windows of length Distance2. Windows start at Station1
    ''' and advance by StationIncrement minus Overlap, and each becomes a child section holding the
    ''' parent points whose station falls inside it.
    ''' </summary>
    Public Sub AddSubSections()

        Dim Station1 As Double
        Dim Station2 As Double
        Dim SectionStation1 As Double
        Dim SectionStation2 As Double
        Dim MinX As Double
        Dim MaxX As Double
        Dim MinY As Double
        Dim MaxY As Double
        Dim XP1(10) As Double
        Dim YP1(10) As Double
        Dim i As Integer
        Dim j As Integer
        Dim SX1 As Double
        Dim SY1 As Double
        Dim SX2 As Double
        Dim SY2 As Double
        Dim MinX2 As Double
        Dim MinY2 As Double
        Dim MaxX2 As Double
        Dim MaxY2 As Double
        Dim Section As Section
        Dim SectionPoint As SectionPoint
        Dim Length As Double

        Try
            ' Distance2 is the window length; below 1, no windows are made.
            If Distance2 < 1 Then Exit Sub

            ' The alignment-based modes have no straight line to bound the windows, so only
            ' Station2 limits them; for a straight section the line length limits them too.
            If SearchMode = 4 Or SearchMode = 6 Then
                Length = 9000000000
            Else
                Length = DistanceBetweenPoints(x1, y1, x2, y2)
            End If
            Station1 = Me.Station1
            i = 0
            ' Example: Station1 0, Station2 500, Distance2 200, StationIncrement 150 and Overlap
            ' 50 step by 100. They create windows 0–200, 100–300, 200–400, 300–500 and 400–600,
            ' named with suffixes S01 to S05.
            Do While Station1 < Me.Station2 And Station1 < Me.Station1 + Length
                SectionStation1 = Station1
                SectionStation2 = Station1 + Distance2

                i = i + 1
                ' At most 99 windows are made, which also ends the loop when StationIncrement
                ' minus Overlap is 0 or negative and Station1 never moves forward.
                If i > 99 Then
                    Exit Do

                End If

                ' Each child comes from the new-section constructor, so its row is already in
                ' SectionsDataTab under a default name before it is renamed here.
                Section = New Section(Me.Project)
                Section.sSectionId = SectionId
                Section.SectionName = SectionName & "S" & Format(i, "00")
                Section.Station = Station1
                Section.Station1 = SectionStation1
                Section.Station2 = SectionStation2
                Section.Distance = Distance
                Section.Coordinates = Coordinates
                Section.Active = True
                If SearchMode = 4 Or SearchMode = 6 Then
                    Section.SearchMode = SearchMode
                    Section.AlignmentId = AlignmentId
                    Section.UpdateRow()
                Else
                    Section.SearchMode = 3
                    ' Window end points go on the parent line at offset 0, at the window stations
                    ' measured from (x1, y1).
                    LExtrapolate(x1, y1, x2, y2, 0, Section.Station1, SX1, SY1)
                    Section.x1 = SX1
                    Section.y1 = SY1
                    LExtrapolate(x1, y1, x2, y2, 0, Section.Station2, SX2, SY2)
                    Section.x2 = SX2
                    Section.y2 = SY2
                    Section.UpdateRow()
                    SubSections.Add(Section)
                    Project.Sections.Add(Section)

                    ' When MinMax fails for a window, the child is kept but gets no points, and
                    ' the loop moves to the next window.
                    If Not MinMax(SX1, SY1, SX2, SY2, Distance, XP1, YP1, MinX2, MinY2, MaxX2, MaxY2) Then
                        Station1 = Station1 + StationIncrement - Overlap
                        Continue Do
                    End If
                End If

                j = 0
                ' Parent points are copied by station only and keep the parent's station, offset
                ' and angle. Sequence numbers restart at 1 in each child, and a point inside an
                ' overlap lands in both children.
                For Each SectionPoint In SectionPoints
                    If SectionPoint.Station >= Section.Station1 And SectionPoint.Station <= Section.Station2 Then
                        j = j + 1
                        Dim SubSectionPoint As SectionPoint = Section.SectionPoints.Find(SectionPoint.FindByPointId(SectionPoint.PointId))
                        If IsNothing(SubSectionPoint) Then SubSectionPoint = New SectionPoint(Section, SectionPoint.PointId)
                        SubSectionPoint.Sequence = j
                        SubSectionPoint.Station = SectionPoint.Station
                        SubSectionPoint.Offset = SectionPoint.Offset
                        SubSectionPoint.Angle = SectionPoint.Angle
                        SubSectionPoint.Active = SectionPoint.Active
                        SubSectionPoint.DrawingId = SectionPoint.DrawingId
                        SubSectionPoint.UpdateRow()
                        Section.SectionPoints.Add(SubSectionPoint)
                    End If
                Next
                Station1 = Station1 + StationIncrement - Overlap
            Loop
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates cross sections perpendicular to the straight section every StationIncrement minus
    ''' Overlap, each reaching Distance1 to one side and Distance2 to the other. It copies in the
    ''' parent points that lie in each cross section's corridor.
    ''' </summary>
    Public Sub AddCrossSectionsLine()

        Dim Station1 As Double
        Dim Station2 As Double
        Dim SectionStation1 As Double
        Dim SectionStation2 As Double
        Dim DY As Double
        Dim MinX As Double
        Dim MaxX As Double
        Dim MinY As Double
        Dim MaxY As Double
        Dim XP1(10) As Double
        Dim YP1(10) As Double
        Dim i As Integer
        Dim j As Integer
        Dim SX1 As Double
        Dim SY1 As Double
        Dim SX2 As Double
        Dim SY2 As Double
        Dim MinX2 As Double
        Dim MinY2 As Double
        Dim MaxX2 As Double
        Dim MaxY2 As Double
        Dim Section As Section
        Dim SectionPoint As SectionPoint
        Dim Offset As Double
        Dim Station As Double
        Dim Angle As Double
        Dim Length As Double

        Try
            If Distance2 < 0 Then Exit Sub

            ' Earlier child sections are marked deleted and dropped from SubSections before new
            ' ones are made.
            For Each Section In SubSections
                Section.Delete()
            Next
            SubSections.Clear()

            Length = DistanceBetweenPoints(x1, y1, x2, y2)
            Station1 = Me.Station1
            i = 0
            ' Cross sections keep coming while the station is below Station2 and no more than 0.99
            ' past the end of the line, measured from Station1.
            Do While Station1 < Me.Station2 And Station1 <= Me.Station1 + Length + 0.99
                i = i + 1
                Section = New Section(Me.Project)
                Section.sSectionId = SectionId
                ' The name holds the two-digit count and the rounded station, for example "Cross
                ' Section: 03 at 250".
                Section.SectionName = "Cross Section: " & Format(i, "00") & " at " & CType(Math.Round(Station1), Int64).ToString
                Section.SearchMode = 3
                Section.Station = Station1
                ' A cross section's own stations run from -Distance1 to +Distance2, so the point
                ' where it crosses the parent line is its station 0.
                Section.Station1 = -1 * Distance1
                Section.Station2 = Distance2
                ' When Overlap is positive, it becomes the cross section's corridor half-width;
                ' otherwise nz chooses between Distance3 and Distance.
                If Overlap > 0 Then
                    Section.Distance = Overlap
                Else
                    Section.Distance = nz(Distance3, Distance, -999)
                End If
                ' The end points sit at offsets -Distance1 and +Distance2 from the parent line, at
                ' the current station measured from the line start. With Me.Station1 100 and a
                ' current station of 250, they are placed 150 along the line.
                LExtrapolate(x1, y1, x2, y2, -1 * Distance1, Station1 - Me.Station1, SX1, SY1)
                Section.x1 = SX1
                Section.y1 = SY1
                LExtrapolate(x1, y1, x2, y2, Distance2, Station1 - Me.Station1, SX2, SY2)
                Section.x2 = SX2
                Section.y2 = SY2
                Section.Coordinates = Coordinates
                Section.Active = True
                Section.UpdateRow()
                SubSections.Add(Section)
                Project.Sections.Add(Section)

                ' Points are tested against the cross section's own corridor and restationed along
                ' it: a point 5 along the cross line from its first end gets station -Distance1 +
                ' 5. It is kept when it lies within -Distance1 to Distance2 with an absolute
                ' offset of at most Distance2.
                If MinMax(SX1, SY1, SX2, SY2, Section.Distance, XP1, YP1, MinX2, MinY2, MaxX2, MaxY2) Then

                    j = 0
                    For Each SectionPoint In SectionPoints
                        If (ChPolygon(XP1, YP1, 5, SectionPoint.X, SectionPoint.Y, 2)) Then
                            LDist(SX1, SY1, SX2, SY2, SectionPoint.X, SectionPoint.Y, Offset, Station)
                            Angle = Math.Round(LAngle(SX1, SY1, SX2, SY2), 2)
                            Station = Math.Round(Section.Station1 + Station, 3)
                            If Station >= Section.Station1 And Station <= Section.Station2 And Math.Abs(Offset) <= Distance2 Then
                                j = j + 1
                                Dim SubSectionPoint As SectionPoint = Section.SectionPoints.Find(SectionPoint.FindByPointId(SectionPoint.PointId))
                                If IsNothing(SubSectionPoint) Then SubSectionPoint = New SectionPoint(Section, SectionPoint.PointId)
                                SubSectionPoint.Sequence = j
                                SubSectionPoint.Station = Station
                                SubSectionPoint.Offset = Offset
                                SubSectionPoint.Angle = Angle
                                SubSectionPoint.Active = SectionPoint.Active
                                SubSectionPoint.DrawingId = SectionPoint.DrawingId
                                SubSectionPoint.UpdateRow()
                                Section.SectionPoints.Add(SubSectionPoint)
                            End If
                        End If
                    Next
                End If
                Station1 = Station1 + StationIncrement - Overlap
            Loop
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' For each alignment vertex flagged CrossSection within Station1 to Station2, builds or reuses
    ''' a cross section perpendicular to the alignment segment that holds the vertex. It creates a
    ''' matching alignment for each new cross section and copies in the parent points lying in its
    ''' corridor; nothing is done when Distance1 and Distance2 are both negative.
    ''' </summary>
    Public Sub AddCrossSectionsAlignment()

        Dim Station1 As Double
        Dim Station2 As Double
        Dim SectionStation1 As Double
        Dim SectionStation2 As Double
        Dim DY As Double
        Dim MinX As Double
        Dim MaxX As Double
        Dim MinY As Double
        Dim MaxY As Double
        Dim XP1(10) As Double
        Dim YP1(10) As Double
        Dim i As Integer
        Dim j As Integer
        Dim SX1 As Double
        Dim SY1 As Double
        Dim SX2 As Double
        Dim SY2 As Double
        Dim MinX2 As Double
        Dim MinY2 As Double
        Dim MaxX2 As Double
        Dim MaxY2 As Double
        Dim Section As Section
        Dim SectionPoint As SectionPoint
        Dim Offset As Double
        Dim Station As Double
        Dim Angle As Double
        Dim Length As Double
        Dim CrossVertex1, CrossVertex2 As AlignmentVertex

        Try
            If Distance1 < 0 And Distance2 < 0 Then Exit Sub

            For Each SectionVertex As AlignmentVertex In Alignment.AlignmentVertices.Where(Function(AlignmentVertex) AlignmentVertex.CrossSection AndAlso AlignmentVertex.Station >= Me.Station1 AndAlso AlignmentVertex.Station <= Me.Station2).OrderBy(Function(AlignmentVertex) AlignmentVertex.Station)
                Dim FirstCrossVertex As Boolean = False
                CrossVertex1 = Nothing
                Dim SecondCrossVertex As Boolean = False
                CrossVertex2 = Nothing
                ' Two loops that stop at their first item find the enclosing segment. CrossVertex1
                ' is the usable vertex with the highest station not above the flagged vertex, and
                ' CrossVertex2 the usable vertex with the lowest station after it. Both must
                ' exist, so a flagged vertex at or past the last usable vertex gets no cross
                ' section.
                For Each CrossVertex1 In Alignment.AlignmentVertices.Where(Function(AlignmentVertex) Not AlignmentVertex.Internal AndAlso AlignmentVertex.X <> -999 AndAlso AlignmentVertex.Y <> -999 AndAlso AlignmentVertex.Station <= SectionVertex.Station).OrderByDescending(Function(AlignmentVertex) AlignmentVertex.Station)
                    FirstCrossVertex = True
                    Exit For
                Next
                For Each CrossVertex2 In Alignment.AlignmentVertices.Where(Function(AlignmentVertex) Not AlignmentVertex.Internal AndAlso AlignmentVertex.X <> -999 AndAlso AlignmentVertex.Y <> -999 AndAlso AlignmentVertex.Station > SectionVertex.Station).OrderBy(Function(AlignmentVertex) AlignmentVertex.Station)
                    SecondCrossVertex = True
                    Exit For
                Next

                If FirstCrossVertex AndAlso SecondCrossVertex Then
                    Station1 = SectionVertex.Station

                    ' A child at the same station, within 0.1, is reused from SubSections, so
                    ' running this method again adds points to it rather than creating a second
                    ' section and alignment.
                    Section = SubSections.Find(FindByStation(Station1))
                    If IsNothing(Section) Then
                        i += 1
                        ' A new cross section copies the parent's grid, scale, layout and report
                        ' settings. It is linked both ways: sSectionId points to the parent, and
                        ' the vertex's CrossSectionId points to the new section.
                        Section = New Section(Me.Project)
                        Section.Interval = Interval
                        Section.Level1 = Level1
                        Section.Level2 = Level2
                        Section.Coordinates = Coordinates
                        Section.Projection = Projection
                        Section.ProjectPointsOnly = ProjectPointsOnly
                        Section.Overwrite = Overwrite
                        Section.AddZDTM = AddZDTM
                        Section.DBId2 = DBId2
                        Section.DrawingId = DrawingId
                        Section.MultiPageView = MultiPageView
                        Section.HorzScale = HorzScale
                        Section.HorzMajorGridInterval = HorzMajorGridInterval
                        Section.HorzMinorGridInterval = HorzMinorGridInterval
                        Section.VertScale = VertScale
                        Section.VertMajorGridInterval = VertMajorGridInterval
                        Section.VertMinorGridInterval = VertMinorGridInterval
                        Section.AutoArrange = AutoArrange
                        Section.AutoArrangeDistance = AutoArrangeDistance
                        Section.Interpretation1 = Interpretation1
                        Section.Interpretation2 = Interpretation2
                        Section.Interpretation3 = Interpretation3
                        Section.Interpretation4 = Interpretation4
                        Section.Interpretation5 = Interpretation5
                        Section.Report = Report
                        Section.Enclosure = Enclosure
                        Section.ExecutedBy = ExecutedBy
                        Section.ExecutedDate = ExecutedDate
                        Section.CheckedBy = CheckedBy
                        Section.CheckedDate = CheckedDate
                        Section.ApprovedBy = ApprovedBy
                        Section.ApprovedDate = ApprovedDate
                        Section.Revision = Revision
                        Section.RevisionDate = RevisionDate
                        Section.sSectionId = SectionId
                        SectionVertex.CrossSectionId = Section.SectionId
                        ' StatFormat writes the station in thousands joined by a plus sign, so
                        ' 1250 becomes 1+250.
                        Section.SectionName = SectionName & " - Cross Section at " & StatFormat(Station1)
                        Section.SearchMode = 3
                        Section.Station = Station1
                        Section.Station1 = -1 * Distance1
                        Section.Station2 = Distance2
                        If Overlap > 0 Then
                            Section.Distance = Overlap
                        Else
                            Section.Distance = nz(Distance3, Distance, -999)
                        End If

                        ' The end points lie on the segment's line at the flagged vertex's
                        ' distance from CrossVertex1, at offsets +Distance1 and -Distance2, which
                        ' is the reverse sign order from AddCrossSectionsLine.
                        LExtrapolate(CrossVertex1.X, CrossVertex1.Y, CrossVertex2.X, CrossVertex2.Y, Distance1, SectionVertex.Station - CrossVertex1.Station, SX1, SY1)
                        Section.x1 = SX1
                        Section.y1 = SY1
                        LExtrapolate(CrossVertex1.X, CrossVertex1.Y, CrossVertex2.X, CrossVertex2.Y, -1 * Distance2, SectionVertex.Station - CrossVertex1.Station, SX2, SY2)
                        Section.x2 = SX2
                        Section.y2 = SY2
                        Section.Coordinates = Coordinates
                        Section.Active = True

                        Dim Name As String = "Cross Section: " & Format(i, "000") & " at " & StatFormat(Station1)
                        ' A straight alignment is built between the cross section's two end points
                        ' and carries the vertex's Z. Any of the vertex's Z1 to Z3 that is not
                        ' -999 is copied onto each of its vertices.
                        Dim NewAlignment As New Alignment(Me.Project, Name, 0, SectionVertex.X, SectionVertex.Y, SectionVertex.Z, Section.Station1, SX1, SY1, SectionVertex.Z, Section.Station2, SX2, SY2, SectionVertex.Z, True)
                        For Each AlignmentVertex2 In NewAlignment.AlignmentVertices
                            If SectionVertex.Z1 <> -999 Then AlignmentVertex2.Z1 = SectionVertex.Z1
                            If SectionVertex.Z2 <> -999 Then AlignmentVertex2.Z2 = SectionVertex.Z2
                            If SectionVertex.Z3 <> -999 Then AlignmentVertex2.Z3 = SectionVertex.Z3
                            AlignmentVertex2.UpdateRow()
                        Next
                        ' The new alignment is tied to the parent alignment, marked as a cross
                        ' section at Station1 and stored. The section row is written only after it
                        ' holds the new AlignmentId.
                        NewAlignment.Projection = Projection
                        NewAlignment.sAlignmentId = AlignmentId
                        NewAlignment.AlignmentType = PointUtilities.Project.SubSectionType.CrossSection
                        NewAlignment.CrossAt = Station1
                        NewAlignment.UpdateWKT()
                        NewAlignment.UpdateRow()
                        Section.AlignmentId = NewAlignment.AlignmentId
                        Section.UpdateRow()
                        SubSections.Add(Section)
                        Project.Sections.Add(Section)
                    End If

                    ' A section whose corridor MinMax cannot build gets no points but stays in
                    ' SubSections.
                    If Not MinMax(Section.x1, Section.y1, Section.x2, Section.y2, Section.Distance, XP1, YP1, MinX2, MinY2, MaxX2, MaxY2) Then Continue For

                    j = 0
                    For Each SectionPoint In SectionPoints
                        If (ChPolygon(XP1, YP1, 5, SectionPoint.X, SectionPoint.Y, 2)) Then
                            LDist(Section.x1, Section.y1, Section.x2, Section.y2, SectionPoint.X, SectionPoint.Y, Offset, Station)
                            Angle = Math.Round(LAngle(Section.x1, Section.y1, Section.x2, Section.y2), 2)
                            Station = Math.Round(Section.Station1 + Station, 3)
                            ' The offset limit here is the cross section's own Distance. New
                            ' points get all their values; points already in the child are
                            ' restationed only when Overwrite is set, and their Active and
                            ' DrawingId stay as they were.
                            If Station >= Section.Station1 And Station <= Section.Station2 And Math.Abs(Offset) <= Section.Distance Then
                                j = j + 1
                                Dim SubSectionPoint As SectionPoint = Section.SectionPoints.Find(SectionPoint.FindByPointId(SectionPoint.PointId))
                                If IsNothing(SubSectionPoint) Then
                                    SubSectionPoint = New SectionPoint(Section, SectionPoint.PointId)
                                    SubSectionPoint.Sequence = j
                                    SubSectionPoint.Station = Station
                                    SubSectionPoint.Offset = Offset
                                    SubSectionPoint.Angle = Angle
                                    SubSectionPoint.Active = SectionPoint.Active
                                    SubSectionPoint.DrawingId = SectionPoint.DrawingId
                                    SubSectionPoint.UpdateRow()
                                    Section.SectionPoints.Add(SubSectionPoint)
                                Else
                                    If Overwrite Then
                                        SubSectionPoint.Sequence = j
                                        SubSectionPoint.Station = Station
                                        SubSectionPoint.Offset = Offset
                                        SubSectionPoint.Angle = Angle
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a station as thousands and remainder joined by '+': 12500 becomes 12.500 and then
    ''' 12+500. Both separators are replaced because ToString uses the current culture's decimal
    ''' mark.
    ''' </summary>
    Private Function StatFormat(Stat As Double) As String
        StatFormat = ""
        Stat = Stat / 1000
        StatFormat = Stat.ToString("0.000").Replace(",", "+").Replace(".", "+")
    End Function

    ''' <summary>
    ''' Rebuilds the WKT footprint from x1, y1, x2, y2, Station1, Station2 and Distance. WKT is
    ''' cleared first and stays empty when any coordinate is -998 or below, Distance is not
    ''' positive, or the end points coincide. The result is a MULTIPOLYGON text with three parts:
    ''' the section line, the corridor polygon from MinMax and a small triangle at the midpoint.
    ''' </summary>
    Public Sub UpdateWKT()
        Dim XP(10) As Double
        Dim YP(10) As Double
        ' This local hides the WKT property, which is therefore always written as Me.WKT in this
        ' method.
        Dim WKT As String = ""
        Dim i As Integer
        Dim MinX As Double
        Dim MaxX As Double
        Dim MinY As Double
        Dim MaxY As Double
        Dim SX1, SY1, SX2, SY2, Lx, LY, Length, NewX, NewY, NewX1, NewY1, NewX2, NewY2, LPX, LPY As Double

        Try
            Dim Builder As New System.Text.StringBuilder
            Me.WKT = ""
            If (x1 > -998 AndAlso y1 > -998 AndAlso x2 > -998 AndAlso y2 > -998 AndAlso Distance > 0) Then
                LX = x2 - x1
                LY = y2 - y1
                Length = LX * LX + LY * LY
                If Length > 0 Then Length = Math.Sqrt(Length) Else Exit Sub
                LX = LX / Length
                LY = LY / Length
                ' The drawn line is trimmed by the stations along the unit direction: (0,0) to
                ' (100,0) with Station1 20 and Station2 80 is drawn from (20,0) to (80,0). A
                ' station of zero or less keeps the original end point.
                If Station1 < 0 Then
                    SX1 = x1 - LX * Station1
                    SY1 = y1 - LY * Station1
                Else
                    SX1 = x1
                    SY1 = y1
                End If
                If Station1 > 0 Then
                    NewX1 = SX1 + LX * Station1
                    NewY1 = SY1 + LY * Station1
                Else
                    NewX1 = x1
                    NewY1 = y1
                End If
                If Station2 > 0 Then
                    NewX2 = SX1 + LX * Station2
                    NewY2 = SY1 + LY * Station2
                Else
                    NewX2 = x2
                    NewY2 = y2
                End If
                LX = NewX2 - NewX1
                LY = NewY2 - NewY1
                Length = LX * LX + LY * LY
                If Length > 0 Then Length = Math.Sqrt(Length)
                LX = LX / Length
                LY = LY / Length

                ' MinMax writes the corridor polygon around the trimmed line into
                ' XP(0..4)/YP(0..4), and that polygon is the second part below.
                MinMax(NewX1, NewY1, NewX2, NewY2, Distance, XP, YP, MinX, MinY, MaxX, MaxY)

                ' Str gives a leading space for non-negative values and always a period as decimal
                ' mark, so the text does not depend on the culture.
                Builder.Append("MULTIPOLYGON (")
                Builder.Append("(")
                Builder.Append(Str(NewX1) & " " & Str(NewY1) & ", ")
                Builder.Append(Str(NewX2) & " " & Str(NewY2))
                Builder.Append(")")
                Builder.Append("(")

                For I = 0 To 4
                    WKT = Str(XP(I)) & " " & Str(YP(I))
                    If I > 0 Then WKT = ", " & WKT
                    Builder.Append(WKT)
                Next I

                Builder.Append(")")

                ' The midpoint triangle has two base points 0.125 × Distance before and after the
                ' midpoint along the line, and an apex 1/6 × Distance to the left. For the line
                ' (20,0) to (80,0) with Distance 60, it is (52.5,0), (60,10) and (67.5,0).
                XP(0) = NewX1 + (0.5 * Length - 0.125 * Distance) * LX
                YP(0) = NewY1 + (0.5 * Length - 0.125 * Distance) * LY
                XP(1) = NewX1 + 0.5 * LX * Length - (1 / 6) * Distance * LY
                YP(1) = NewY1 + 0.5 * LY * Length + (1 / 6) * Distance * LX
                XP(2) = NewX1 + (0.5 * Length + 0.125 * Distance) * LX
                YP(2) = NewY1 + (0.5 * Length + 0.125 * Distance) * LY

                Builder.Append("(")

                For I = 0 To 2
                    WKT = Str(XP(I)) & " " & Str(YP(I))
                    If I > 0 Then WKT = ", " & WKT
                    Builder.Append(WKT)
                Next I

                Builder.Append(")")
                Builder.Append(")")

                Me.WKT = Builder.ToString
            Else
                Me.WKT = ""
            End If
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reverses the section's direction: the start and end stations and end points trade places,
    ''' and the row and WKT are refreshed. Every section point is then restationed from its stored X
    ''' and Y against the reversed line.
    ''' </summary>
    Public Sub Reverse()

        Dim NewStation1 As Double
        Dim NewStation2 As Double

        Dim NewX1 As Double
        Dim NewY1 As Double
        Dim Station As Double
        Dim Offset As Double
        Dim SectionPoint As SectionPoint

        Try
            ' Only sections with all four end coordinates set can be reversed; a section with any
            ' -999 end coordinate gets the message instead.
            If Not x1 = -999 AndAlso Not y1 = -999 AndAlso Not x2 = -999 AndAlso Not y2 = -999 Then

                NewStation1 = Station1
                Station1 = Station2
                Station2 = NewStation1
                NewX1 = x1
                NewY1 = y1
                x1 = x2
                y1 = y2
                x2 = NewX1
                y2 = NewY1
                UpdateWKT()
                UpdateRow()
                ' Stations are measured from the new first end without adding Station1 and rounded
                ' to three decimals: after reversing (0,0)–(100,0), a point at (30,0) gets station
                ' 70.
                For Each SectionPoint In SectionPoints
                    LDist(x1, y1, x2, y2, SectionPoint.X, SectionPoint.Y, Offset, Station)
                    SectionPoint.Station = Math.Round(Station, 3)
                    SectionPoint.Offset = Math.Round(Offset, 3)
                    SectionPoint.UpdateRow()
                Next
            Else
                MsgBox("Only strait line sections may be reversed", MsgBoxStyle.Exclamation)
            End If
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure the section has an alignment. A non-empty AlignmentId is looked up first; if
    ''' nothing is found, a straight alignment is built from the section's end points and stations.
    ''' Its id is written to the row, it is added to the project, and stations are added at the
    ''' given Interval, which hides the property of the same name.
    ''' </summary>
    Public Sub AddAlignment(Interval As Single)
        Try
            If Not AlignmentId = Nothing Then Alignment = Project.Alignments.Find(PointUtilities.Alignment.FindByAlignmentId(AlignmentId))
            If IsNothing(Alignment) Then
                Alignment = New Alignment(Project, SectionName, Station1, x1, y1, Station2, x2, y2, True)
                AlignmentId = Alignment.AlignmentId
                UpdateRow()
                Project.Alignments.Add(Alignment)
                Alignment.AddStations(Interval)
            End If
        Catch excep As Exception
            MsgBox(excep.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Matches a section whose Station is within 0.1 of the value, so 250.05 matches 250 and 250.2
    ''' does not.
    ''' </summary>
    Public Shared Function FindByStation(Station As Double) As Predicate(Of Section)
        Return Function(Section2 As Section) (Math.Abs(Section2.Station - Station) < 0.1)
    End Function
End Class
