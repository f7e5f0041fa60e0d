' Wraps one row of the project's alignment-vertices table, keeping every column as a typed field
' on the object. A vertex is either bound to an existing row and read from it with Load, or it
' builds a new row from the table, fills its fields, writes them back with UpdateRow and then adds
' the row to the table. Field and property changes stay on the object until UpdateRow copies them
' into the row, and Save then persists the whole PointDataSet. Most methods catch exceptions and
' show them in a message box instead of passing them on. Shared predicate factories let callers
' search vertex lists by station within a tolerance.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DBUtilities.dbMisc
Imports ProjectionUtilities.Proj4.ProjNet.CoordinateSystems
Imports ProjectionUtilities.Proj4.ProjNet.CoordinateSystems.Projections
Imports Utilities.Strings
Imports JupiterUtilities3.Declarations
Imports JupiterUtilities3.ProgressDialog

''' <summary>
''' A vertex of an alignment, holding its station, plan position, several elevations and display
''' flags, together with a reference to the owning alignment and project.
''' </summary>
Public Class AlignmentVertex
	Inherits PointObject
	''' <summary>
	''' These public fields back the properties below and can be written directly; neither route
	''' touches DataRow until UpdateRow runs.
	''' </summary>
	Public _AlignmentId As Guid
	Public _VertexId As Guid
	Public _Sequence As Integer
	Public _Station As Double
	Public _StationNo As String
	Public _X As Double
	Public _Y As Double
	''' <summary>
	''' The elevations Z, Z1, Z2 and Z3 and V are stored as Single, while X and Y are Double. The
	''' constructors take Double elevations and narrow them on assignment.
	''' </summary>
	Public _Z As Single
	Public _Z1 As Single
	Public _Z2 As Single
	Public _Z3 As Single
	Public _V As Single
	Public _R As Double
	Public _Offset As Double
	Public _Length As Single
    Public _LengthXY As Single
    Public _Horizontal As Boolean
	Public _Vertical As Boolean
    Public _Internal As Boolean
	Public _HLabel As Boolean
	Public _VLabel As Boolean
    Public _CrossSection As Boolean
    Public _CrossSectionId As Guid
    Public _StringId As Guid
    Public _VGroup As String
    Public _Description As String
    ''' <summary>
    ''' Taken from Alignment.Project in every constructor, so an alignment without a project makes
    ''' construction fail inside the Try.
    ''' </summary>
    Public Project As Project
	Public Alignment As Alignment

	'Properties

	Public Property AlignmentId() As Guid
        Get
            Return _AlignmentId
        End Get
        Set
            _AlignmentId = Value
        End Set
    End Property

    Public Property VertexId() As Guid
        Get
            Return _VertexId
        End Get
        Set
            _VertexId = Value
        End Set
    End Property

    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set
            _Sequence = Value
        End Set
    End Property
	Public Property Station() As Double
		Get
			Return _Station
		End Get
		Set
			_Station = Value
		End Set
	End Property
	Public Property StationNo() As String
		Get
			StationNo = _StationNo
		End Get
		Set
			_StationNo = Value
		End Set
	End Property
    Public Property X() As Double
        Get
            Return _X
        End Get
        Set
            _X = Value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return _Y
        End Get
        Set
            _Y = Value
        End Set
    End Property

    Public Property Z() As Single
        Get
            Return _Z
        End Get
        Set
            _Z = Value
        End Set
    End Property
    Public Property Z1() As Single
        Get
            Return _Z1
        End Get
        Set
            _Z1 = Value
        End Set
    End Property
    Public Property Z2() As Single
        Get
            Return _Z2
        End Get
        Set
            _Z2 = Value
        End Set
    End Property
    Public Property Z3() As Single
        Get
            Return _Z3
        End Get
        Set
            _Z3 = Value
        End Set
    End Property

    Public Property V() As Single
        Get
            Return _V
        End Get
        Set
            _V = Value
        End Set
    End Property
    Public Property R() As Double
        Get
            Return _R
        End Get
        Set
            _R = Value
        End Set
    End Property
    Public Property Offset() As Double
        Get
            Return _Offset
        End Get
        Set
            _Offset = Value
        End Set
    End Property
    Public Property Length() As Single
        Get
            Return _Length
        End Get
        Set
            _Length = Value
        End Set
    End Property
    Public Property LengthXY() As Single
        Get
            Return _LengthXY
        End Get
        Set
            _LengthXY = Value
        End Set
    End Property
    Public Property Horizontal() As Boolean
        Get
            Return _Horizontal
        End Get
        Set
            _Horizontal = Value
        End Set
    End Property

    Public Property Vertical() As Boolean
        Get
            Return _Vertical
        End Get
        Set
            _Vertical = Value
        End Set
    End Property

    Public Property Internal() As Boolean
        Get
            Return _Internal
        End Get
        Set
            _Internal = Value
        End Set
    End Property

    Public Property HLabel() As Boolean
        Get
            Return _HLabel
        End Get
        Set
            _HLabel = Value
        End Set
    End Property

    Public Property VLabel() As Boolean
        Get
            Return _VLabel
        End Get
        Set
            _VLabel = Value
        End Set
    End Property
    Public Property CrossSection() As Boolean
        Get
            Return _CrossSection
        End Get
        Set
            _CrossSection = Value
        End Set
    End Property

    Public Property CrossSectionId() As Guid
        Get
            Return _CrossSectionId
        End Get
        Set
            _CrossSectionId = Value
        End Set
    End Property

    Public Property StringId() As Guid
        Get
            Return _StringId
        End Get
        Set
            _StringId = Value
        End Set
    End Property

    Public Property VGroup() As String
        Get
            Return _VGroup
        End Get
        Set
            _VGroup = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set
            _Description = Value
        End Set
    End Property
    ''' <summary>
    ''' Binds to a row that is already in the table and reads its columns. No row is added here. If
    ''' Alignment is Nothing the exception is shown and the object is left partly set.
    ''' </summary>
    Public Sub New(ByVal Alignment As Alignment, ByVal DataRow As DataRow)
		Try
			Me.Alignment = Alignment
			Project = Me.Alignment.Project
			Me.DataRow = DataRow
			Load(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
    ''' <summary>
    ''' Creates an empty vertex with a new row. Load runs first so the fields take the values
    ''' derived from the fresh row. The ids are assigned after Load, since Load would overwrite them
    ''' with the row's values.
    ''' </summary>
    Public Sub New(ByVal Alignment As Alignment)
        Try
            Me.Alignment = Alignment
            Project = Me.Alignment.Project
            DataRow = Project.PointDataSet.AlignmentVerticesDataTab.NewRow
            Load(DataRow)
            AlignmentId = Me.Alignment.AlignmentId
            VertexId = System.Guid.NewGuid
            ' Write the fields into the row before Rows.Add, so the row enters the table with its
            ' keys already filled.
            UpdateRow()
            Project.PointDataSet.AlignmentVerticesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sequence is not set here and keeps whatever Load derived from the new row. Offset, Length,
    ''' LengthXY and the label flags are also left as loaded.
    ''' </summary>
    Public Sub New(ByVal Alignment As Alignment, ByVal Station As Double, ByVal x As Double, ByVal y As Double, Optional ByVal Internal As Boolean = False)
        Try
            Me.Alignment = Alignment
            Project = Me.Alignment.Project
            DataRow = Project.PointDataSet.AlignmentVerticesDataTab.NewRow
            Load(DataRow)
            AlignmentId = Me.Alignment.AlignmentId
            VertexId = System.Guid.NewGuid
            Me.Station = Station
            Me.X = x
            Me.Y = y
            ' Elevation, V and R start at zero rather than at the sentinel -999 that Load uses for
            ' missing values.
            Me.Z = 0.0#
            Me.V = 0.0#
            Me.R = 0.0#
            Me.Description = ""
            Me.Internal = Internal
            Me.Horizontal = False
            Me.Vertical = False
            UpdateRow()
            Project.PointDataSet.AlignmentVerticesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the station constructor, but it also sets Sequence and an elevation. Here z is a
    ''' Double and is narrowed to Single when assigned to Z.
    ''' </summary>
    Public Sub New(ByVal Alignment As Alignment, ByVal Sequence As Integer, ByVal Station As Double, ByVal x As Double, ByVal y As Double, ByVal z As Double, Optional ByVal Internal As Boolean = False)
        Try
            Me.Alignment = Alignment
            Project = Me.Alignment.Project
            DataRow = Project.PointDataSet.AlignmentVerticesDataTab.NewRow
            Load(DataRow)
            AlignmentId = Me.Alignment.AlignmentId
            VertexId = System.Guid.NewGuid
            Me.Sequence = Sequence
            Me.Station = Station
            Me.X = x
            Me.Y = y
            Me.Z = z
            Me.V = 0.0#
            Me.R = 0.0#
            Me.Description = ""
            Me.Internal = Internal
            Me.Horizontal = False
            Me.Vertical = False
            UpdateRow()
            Project.PointDataSet.AlignmentVerticesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the three extra elevations Z1 to Z3, which are narrowed to Single in the same way as Z.
    ''' </summary>
    Public Sub New(ByVal Alignment As Alignment, ByVal Sequence As Integer, ByVal Station As Double, ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal z1 As Double, ByVal z2 As Double, ByVal z3 As Double, Optional ByVal Internal As Boolean = False)
        Try
            Me.Alignment = Alignment
            Project = Me.Alignment.Project
            DataRow = Project.PointDataSet.AlignmentVerticesDataTab.NewRow
            Load(DataRow)
            AlignmentId = Me.Alignment.AlignmentId
            VertexId = System.Guid.NewGuid
            Me.Sequence = Sequence
            Me.Station = Station
            Me.X = x
            Me.Y = y
            Me.Z = z
            Me.Z1 = z1
            Me.Z2 = z2
            Me.Z3 = z3
            Me.V = 0.0#
            Me.R = 0.0#
            Me.Description = ""
            Me.Internal = Internal
            Me.Horizontal = False
            Me.Vertical = False
            UpdateRow()
            Project.PointDataSet.AlignmentVerticesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

	'Methods

	Public Sub Copy(ByVal AlignmentVertex As AlignmentVertex, Optional ByVal OverwriteIfNull As Boolean = False)
		Try
			' The copy works from the source's DataRow, not its fields. Edits made on the source
			' that have not yet been written with UpdateRow are therefore not carried over. Load
			' then refreshes this object's fields from the updated row.
			CopyDataRow(AlignmentVertex.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub Load(ByVal DataRow As DataRow)
		Try
            ' Each column goes through nz with a fallback. The numeric columns use the sentinel
            ' -999, the ids use Guid.Empty, the strings use an empty string and the flags use
            ' False. If a column is missing, the fields assigned before it keep their new values
            ' and the rest keep their old ones.
            AlignmentId = nz(DataRow("AlignmentId"), System.Guid.Empty)
            VertexId = nz(DataRow("VertexId"), System.Guid.Empty)
            ' For example, a row whose Sequence cell is empty yields a Sequence of -999 here, and
            ' UpdateRow later writes -999 back through nulv.
            Sequence = nz(DataRow("Sequence"), -999)
            Station = nz(DataRow("Station"), -999)
            StationNo = nz(DataRow("StationNo"), "")
            X = nz(DataRow("X"), -999)
            Y = nz(DataRow("Y"), -999)
            Z = nz(DataRow("Z"), -999)
            Z1 = nz(DataRow("Z1"), -999)
            Z2 = nz(DataRow("Z2"), -999)
            Z3 = nz(DataRow("Z3"), -999)
            V = nz(DataRow("V"), -999)
            R = nz(DataRow("R"), -999)
            Offset = nz(DataRow("Offset"), -999)
            Length = nz(DataRow("Length"), -999)
            LengthXY = nz(DataRow("LengthXY"), -999)
            Horizontal = nz(DataRow("Horizontal"), False)
            Vertical = nz(DataRow("Vertical"), False)
            Internal = nz(DataRow("Internal"), False)
            HLabel = nz(DataRow("HLabel"), False)
            VLabel = nz(DataRow("VLabel"), False)
            CrossSection = nz(DataRow("CrossSection"), False)
            CrossSectionId = nz(DataRow("CrossSectionId"), System.Guid.Empty)
            StringId = nz(DataRow("StringId"), System.Guid.Empty)
            VGroup = nz(DataRow("VGroup"), "")
            Description = nz(DataRow("Description"), "")
        Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
    ''' <summary>
    ''' Writes only the two key columns and leaves every other column of the row as it was.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("AlignmentId") = nulv(AlignmentId, System.Guid.Empty)
            DataRow("VertexId") = nulv(VertexId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The mirror of Load, writing columns in the same order with the same fallbacks. It must run
    ''' before Save, or before anything that reads the row, for field changes to be visible there.
    ''' </summary>
    Public Sub UpdateRow()
		Try
            DataRow("AlignmentId") = nulv(AlignmentId, System.Guid.Empty)
            DataRow("VertexId") = nulv(VertexId, System.Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Station") = nulv(Station, -999)
            DataRow("StationNo") = nulv(StationNo, "")
            DataRow("X") = nulv(X, -999)
            DataRow("Y") = nulv(Y, -999)
            DataRow("Z") = nulv(Z, -999)
            DataRow("Z1") = nulv(Z1, -999)
            DataRow("Z2") = nulv(Z2, -999)
            DataRow("Z3") = nulv(Z3, -999)
            DataRow("V") = nulv(V, -999)
            DataRow("R") = nulv(R, -999)
            DataRow("Offset") = nulv(Offset, -999)
            DataRow("Length") = nulv(Length, -999)
            DataRow("LengthXY") = nulv(LengthXY, -999)
            ' The Boolean flags are written directly, without nulv, so the row always receives
            ' True or False.
            DataRow("Horizontal") = Horizontal
            DataRow("Vertical") = Vertical
            DataRow("Internal") = Internal
            DataRow("HLabel") = HLabel
            DataRow("VLabel") = VLabel
            DataRow("CrossSection") = CrossSection
            DataRow("CrossSectionId") = nulv(CrossSectionId, System.Guid.Empty)
            DataRow("StringId") = nulv(StringId, System.Guid.Empty)
            DataRow("VGroup") = nulv(VGroup, "")
            DataRow("Description") = nulv(Description, "")
        Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

    ''' <summary>
    ''' Unlike the other methods there is no Try here, so failures from UpdateRow's row access aside
    ''' or from the dataset save reach the caller. The call saves the whole PointDataSet, including
    ''' pending changes to other vertices and tables.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Delete()
		Try
			' A row still in the Added state is detached from the table at once. Otherwise the row
			' is marked deleted until changes are accepted or saved. This object's fields keep
			' their values either way.
			DataRow.Delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls. It matches a vertex whose station lies
    ''' strictly within 0.005 of the given value. For example, a search for 100.0 matches a vertex
    ''' at 100.003 but not one at 100.01.
    ''' </summary>
    Public Shared Function FindByStation(ByVal Station As Double) As Predicate(Of AlignmentVertex)
        Return Function(AlignmentVertex2 As AlignmentVertex) Math.Abs(AlignmentVertex2.Station - Station) < 0.005
    End Function
    ''' <summary>
    ''' Matches only vertices with Internal set, using the caller's tolerance. AndAlso skips the
    ''' station test for vertices that are not internal. For example, with Accuracy 0.1 and Station
    ''' 50, an internal vertex at 50.05 matches, while a non-internal vertex at the same station
    ''' does not.
    ''' </summary>
    Public Shared Function FindByStationInternal(ByVal Station As Double, ByVal Accuracy As Double) As Predicate(Of AlignmentVertex)
        Return Function(AlignmentVertex2 As AlignmentVertex) AlignmentVertex2.Internal AndAlso
                                                      (Math.Abs(AlignmentVertex2.Station - Station) < Accuracy)
    End Function
End Class
