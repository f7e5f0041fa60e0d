' Wraps one row of the project's SectionPointsDataTab as an object whose fields mirror the row's
' columns, for a point placed on a section. Load copies the row into the fields, UpdateRow copies
' them back, and Save calls UpdateRow before handing off to the project's PointDataSet, so edits
' made through the properties reach the row only after UpdateRow or Save. The constructors either
' wrap an existing row or create, fill and add a new one. The two shared functions build
' predicates for searching lists of these objects. With Option Compare Text, string equality in
' this class ignores case, and Option Strict Off lets the Object results in Load convert
' implicitly to Guid, Integer, Single and Boolean.
Option Compare Text
Option Strict Off

Imports System.Data.SqlClient
Imports Utilities
Imports DBUtilities

Public Class SectionPoint
    Inherits PointObject

    ''' <summary>
    ''' Fields are public and back the properties below, so code that writes a field directly also
    ''' skips nothing, but the row changes only when UpdateRow runs.
    ''' </summary>
    Public _SectionId As Guid
    Public _SectionPointId As Guid
    Public _Sequence As Integer
    Public _PointId As Guid
    Public _BoreholeNo As String
    Public _Station As Double
    Public _Offset As Double
    Public _X As Double
    Public _Y As Double
    Public _ZT As Single
    Public _ZB As Single
    Public _DrawingId As Guid
    Public _dx As Single
    Public _dz As Single
    Public _Angle As Single
    Public _DBId As Guid
    Public _Active As Boolean
    '-----------------------
    'Points
    '-----------------------

    Public Property SectionId As Guid
        Get
            SectionId = _SectionId
        End Get
        Set(value As Guid)
            _SectionId = value
        End Set
    End Property

    Public Property SectionPointId As Guid
        Get
            SectionPointId = _SectionPointId
        End Get
        Set(value As Guid)
            _SectionPointId = value
        End Set
    End Property

    Public Property Sequence As Integer
        Get
            Sequence = _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property PointId As Guid
        Get
            PointId = _PointId
        End Get
        Set(value As Guid)
            _PointId = value
        End Set
    End Property

    Public Property BoreholeNo As String
        Get
            BoreholeNo = _BoreholeNo
        End Get
        Set(value As String)
            _BoreholeNo = value
        End Set
    End Property
    Public Property Station As Double
        Get
            Station = _Station
        End Get
        Set(value As Double)
            _Station = value
        End Set
    End Property
    Public Property Offset As Double
        Get
            Offset = _Offset
        End Get
        Set(value As Double)
            _Offset = value
        End Set
    End Property
    Public Property X As Double
        Get
            X = _X
        End Get
        Set(value As Double)
            _X = value
        End Set
    End Property
    Public Property Y As Double
        Get
            Y = _Y
        End Get
        Set(value As Double)
            _Y = value
        End Set
    End Property
    Public Property ZT As Single
        Get
            ZT = _ZT
        End Get
        Set(value As Single)
            _ZT = value
        End Set
    End Property
    Public Property ZB As Single
        Get
            ZB = _ZB
        End Get
        Set(value As Single)
            _ZB = value
        End Set
    End Property
    Public Property DrawingId As Guid
        Get
            DrawingId = _DrawingId
        End Get
        Set(value As Guid)
            _DrawingId = value
        End Set
    End Property
    Public Property dx As Single
        Get
            dx = _dx
        End Get
        Set(value As Single)
            _dx = value
        End Set
    End Property
    Public Property dz As Single
        Get
            dz = _dz
        End Get
        Set(value As Single)
            _dz = value
        End Set
    End Property
    Public Property Angle As Single
        Get
            Angle = _Angle
        End Get
        Set(value As Single)
            _Angle = value
        End Set
    End Property
    Public Property DBId As Guid
        Get
            DBId = _DBId
        End Get
        Set(value As Guid)
            _DBId = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Active = _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property
    Public Project As Project
    Public Section As Section

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row without adding it to any table. A null Section or a row missing a
    ''' column is caught and shown in a message box, and the object is left partly set up.
    ''' </summary>
    Public Sub New(Section As Section, DataRow As DataRow)
        Try
            Me.Section = Section
            Project = Me.Section.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new row and adds it to the table. Load runs on the fresh row, so every field takes
    ''' what that row holds. Load also overwrites SectionId and SectionPointId, which is why both
    ''' are assigned again after it. The first Guid is discarded in favour of the second.
    ''' </summary>
    Public Sub New(Section As Section)
        Try
            Me.Section = Section
            Project = Me.Section.Project
            SectionId = Me.Section.SectionId
            SectionPointId = Guid.NewGuid()
            DataRow = Project.PointDataSet.SectionPointsDataTab.NewRow
            Load(DataRow)
            SectionId = Me.Section.SectionId
            SectionPointId = Guid.NewGuid()
            UpdateRow()
            Project.PointDataSet.SectionPointsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates and adds a row tied to an existing point id, with an empty borehole number. X, Y, ZT
    ''' and ZB are never assigned, so they stay 0 and are written to the row as 0, not -999.
    ''' </summary>
    Public Sub New(Section As Section, PointId As Guid)
        Try
            Me.Section = Section
            Project = Me.Section.Project
            SectionId = Me.Section.SectionId
            SectionPointId = Guid.NewGuid()
            Me.PointId = PointId
            BoreholeNo = ""
            Sequence = 0
            Station = 0
            Offset = 0
            ' The drawing comes from the owning section, so the point starts on that section's
            ' drawing.
            DrawingId = Section.DrawingId
            dx = 0
            dz = 0
            Angle = 0
            DBId = Guid.Empty
            Active = True
            DataRow = Project.PointDataSet.SectionPointsDataTab.NewRow
            UpdateRow()
            Project.PointDataSet.SectionPointsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the PointId constructor, but keyed by borehole number, with PointId left as
    ''' Guid.Empty.
    ''' </summary>
    Public Sub New(Section As Section, BoreholeNo As String)
        Try
            Me.Section = Section
            Project = Me.Section.Project
            SectionId = Me.Section.SectionId
            SectionPointId = Guid.NewGuid()
            PointId = Guid.Empty
            Me.BoreholeNo = BoreholeNo
            Sequence = 0
            Station = 0
            Offset = 0
            DrawingId = Section.DrawingId
            dx = 0
            dz = 0
            Angle = 0
            DBId = Guid.Empty
            Active = True
            DataRow = Project.PointDataSet.SectionPointsDataTab.NewRow
            UpdateRow()
            Project.PointDataSet.SectionPointsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Every column read here must exist in the row. Otherwise DataRow throws ArgumentException,
    ''' the message box shows it, and any field after the failing column keeps its earlier value.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            SectionId = nz(DataRow("SectionId"), Guid.Empty)
            SectionPointId = nz(DataRow("SectionPointId"), Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            PointId = nz(DataRow("PointId"), Guid.Empty)
            BoreholeNo = nz(DataRow("BoreholeNo"), "")
            Station = nz(DataRow("Station"), -999)
            Offset = nz(DataRow("Offset"), -999)
            ' X and Y each draw on two columns: X and X1, or Y and Y1, with -999 nested innermost.
            ' UpdateRow writes back only X and Y, never X1 or Y1.
            X = nz(DataRow("X"), nz(DataRow("X1"), -999))
            Y = nz(DataRow("Y"), nz(DataRow("Y1"), -999))
            ZT = nz(DataRow("ZT"), -999)
            ZB = nz(DataRow("ZB"), -999)
            DrawingId = nz(DataRow("DrawingId"), Guid.Empty)
            dx = nz(DataRow("dx"), -999)
            dz = nz(DataRow("dz"), -999)
            Angle = nz(DataRow("Angle"), -999)
            DBId = nz(DataRow("DbId"), Guid.Empty)
            ' Active is the only field whose second argument is False rather than a -999 or
            ' Guid.Empty value.
            Active = nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the three id columns, leaving the rest of the row unchanged.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("SectionId") = nulv(SectionId, Guid.Empty)
            DataRow("SectionPointId") = nulv(SectionPointId, Guid.Empty)
            DataRow("PointId") = nulv(PointId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same -999, empty string and Guid.Empty second arguments that Load uses, column for
    ''' column, except Active, which is written as is.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("SectionId") = nulv(SectionId, Guid.Empty)
            DataRow("SectionPointId") = nulv(SectionPointId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("BoreholeNo") = nulv(BoreholeNo, "")
            DataRow("Station") = nulv(Station, -999)
            DataRow("Offset") = nulv(Offset, -999)
            DataRow("X") = nulv(X, -999)
            DataRow("Y") = nulv(Y, -999)
            DataRow("ZT") = nulv(ZT, -999)
            DataRow("ZB") = nulv(ZB, -999)
            DataRow("DrawingId") = nulv(DrawingId, Guid.Empty)
            DataRow("dx") = nulv(dx, -999)
            DataRow("dz") = nulv(dz, -999)
            DataRow("Angle") = nulv(Angle, -999)
            DataRow("DbId") = nulv(DBId, Guid.Empty)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try block, unlike the other methods, so a failure in the save reaches the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Copies the other object's row into this one, then reloads so the fields match the row again.
    ''' Fields changed on this object without an UpdateRow are lost.
    ''' </summary>
    Public Sub Copy(SectionPoint As SectionPoint, Optional OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(SectionPoint.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' DataRow.Delete marks the row for deletion, or removes it at once if it was added and never
    ''' accepted. The fields still hold their values, but reading the deleted row afterwards throws.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a closure for List(Of SectionPoint).Find or FindAll. Guid equality is exact.
    ''' </summary>
    Public Shared Function FindByPointId(PointId As Guid) As Predicate(Of SectionPoint)
        Return Function(SectionPoint2 As SectionPoint) PointId = SectionPoint2.PointId
    End Function
    ''' <summary>
    ''' Under Option Compare Text, this comparison ignores case, so "bh-1" matches a point whose
    ''' BoreholeNo is "BH-1".
    ''' </summary>
    Public Shared Function FindByBoreholeNo(BoreholeNo As String) As Predicate(Of SectionPoint)
        Return Function(SectionPoint2 As SectionPoint) BoreholeNo = SectionPoint2.BoreholeNo
    End Function

End Class
