' Represents one water-level measuring point of an intake, with its reference level, vertical
' reference and validity window, and keeps it mirrored in a DataRow of the point's data set. Load
' copies the row into the fields, falling back to -999, empty strings, Guid.Empty or the 1900/2100
' dates when a value is missing, and UpdateRow writes the fields back with the same fallbacks.
' Setting a property never touches the row, so callers must run UpdateRow (or UpdateRowKeys)
' before the data set sees a change. The Jupiter methods copy values to and from a WATLevMP record
' and compare the two. The shared Find functions build predicates for list searches. Option
' Compare Text makes every string = and <> in this file ignore case.
Option Compare Text

Imports DBUtilities
Imports Utilities.Strings

Public Class WaterLevelMP
    Inherits PointObject

    ''' <summary>
    ''' These public fields are the same storage the properties below wrap, so writing either one
    ''' leaves DataRow unchanged until UpdateRow runs.
    ''' </summary>
    Public _IntakeId As Guid
    Public _MPId As Guid
    Public _MPNo As Integer
    Public _DateStart As Date
    Public _DateEnd As Date
    Public _Description As String
    Public _VerticalRefId As String
    Public _ReferenceLevel As Single
    Public _ElevationMethod As String
    Public _Precision As Single
    Public _JupiterId As Long
    Public _JupiterGuid As Guid
    Public _DataSourceId As Guid

    ''' <summary>
    ''' The constructors that take an intake set these from that intake. The parameterless
    ''' constructor leaves them Nothing, and the Jupiter methods, which read Me.Intake, would then
    ''' fail.
    ''' </summary>
    Public Project As PointUtilities.Project
    Public Point As PointUtilities.Point
    Public Intake As PointUtilities.Intake

    Public Property IntakeId As Guid
        Get
            Return _IntakeId
        End Get
        Set(value As Guid)
            _IntakeId = value
        End Set
    End Property

    Public Property MPId As Guid
        Get
            Return _MPId
        End Get
        Set(value As Guid)
            _MPId = value
        End Set
    End Property

    Public Property MPNo As Integer
        Get
            Return _MPNo
        End Get
        Set(value As Integer)
            _MPNo = value
        End Set
    End Property

    Public Property DateStart As Date
        Get
            Return _DateStart
        End Get
        Set(value As Date)
            _DateStart = value
        End Set
    End Property

    Public Property DateEnd As Date
        Get
            Return _DateEnd
        End Get
        Set(value As Date)
            _DateEnd = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public Property VerticalRefId As String
        Get
            Return _VerticalRefId
        End Get
        Set(value As String)
            _VerticalRefId = value
        End Set
    End Property

    Public Property ReferenceLevel As Single
        Get
            Return _ReferenceLevel
        End Get
        Set(value As Single)
            _ReferenceLevel = value
        End Set
    End Property

    Public Property ElevationMethod As String
        Get
            Return _ElevationMethod
        End Get
        Set(value As String)
            _ElevationMethod = value
        End Set
    End Property

    Public Property Precision As Single
        Get
            Return _Precision
        End Get
        Set(value As Single)
            _Precision = value
        End Set
    End Property

    Public Property JupiterId As Long
        Get
            Return _JupiterId
        End Get
        Set(value As Long)
            _JupiterId = value
        End Set
    End Property

    Public Property JupiterGuid As Guid
        Get
            Return _JupiterGuid
        End Get
        Set(value As Guid)
            _JupiterGuid = value
        End Set
    End Property

    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row and walks from the intake to its point and project before loading the
    ''' values. Exceptions are shown in a message box and not rethrown, so the caller may get a
    ''' partly built object.
    ''' </summary>
    Public Sub New(ByVal Intake As PointUtilities.Intake, ByVal DataRow As DataRow)
        Try
            Me.Intake = Intake
            Me.Point = Me.Intake.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a brand-new measuring point: creates a row from the point's table, loads it to get
    ''' the fallback values, then sets its keys and number. The row is added to the table only after
    ''' UpdateRow, so it enters the table with its keys already filled.
    ''' </summary>
    Public Sub New(ByVal Intake As PointUtilities.Intake, Optional ByVal MPId As Guid = Nothing)
        Try
            Me.Intake = Intake
            Me.Point = Me.Intake.Point
            Me.Project = Me.Point.Project

            Me.DataRow = Me.Point.PointDataSet.WaterLevelMPsDataTab.NewRow
            Load(Me.DataRow)

            Me.IntakeId = Me.Intake.IntakeId
            ' An omitted MPId arrives as Guid.Empty, because a Guid parameter whose default is
            ' Nothing defaults to that value.
            Me.MPId = nz(MPId, Guid.NewGuid, Guid.Empty)

            ' MPNo is numbered across all intakes of the point, not per intake. For example, if
            ' one intake holds points 1 and 2 and another holds 3, the new point gets 4. With no
            ' existing points it gets 1.
            Dim MaxMPNo = 0
            For Each tIntake In Me.Point.Intakes
                For Each CheckMP In tIntake.WaterLevelMPs
                    If CheckMP.MPNo > MaxMPNo Then MaxMPNo = CheckMP.MPNo
                Next
            Next
            Me.MPNo = MaxMPNo + 1
            UpdateRow()

            Me.Point.PointDataSet.WaterLevelMPsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#Region "Copy"

    ''' <summary>
    ''' Takes the row values of another measuring point and reloads the fields from them. Without
    ''' KeepKey this object also takes the other point's IntakeId and MPId. With KeepKey the keys
    ''' saved beforehand are restored and written back through UpdateRowKeys. That call also writes
    ''' JupiterId and JupiterGuid, which at that point hold the copied values.
    ''' </summary>
    Public Sub Copy(ByVal WaterLevelMp As WaterLevelMP, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim IntakeId = Me.IntakeId
            Dim MPId = Me.MPId
            dbMisc.CopyDataRow(WaterLevelMp.DataRow, Me.DataRow, OverwriteIfNull)
            Me.Load(Me.DataRow)
            If KeepKey Then
                Me.IntakeId = IntakeId
                Me.MPId = MPId
                Me.UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Datasource"

    ''' <summary>
    ''' Writes both the field and the row column, so no UpdateRow call is needed afterwards.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' The 1900 start and 2100 end fallbacks give a point with missing dates an open-ended validity
    ''' window for the time checks below.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.IntakeId = nz(DataRow("IntakeId"), Guid.Empty)
            Me.MPId = nz(DataRow("MPId"), Guid.Empty)
            Me.MPNo = nz(DataRow("MPNo"), -999)
            Me.DateStart = nz(DataRow("DateStart"), #1/1/1900#)
            Me.DateEnd = nz(DataRow("DateEnd"), #1/1/2100#)
            Me.Description = nz(DataRow("Description"), "")
            Me.VerticalRefId = nz(DataRow("VerticalRefId"), "")
            Me.ReferenceLevel = nz(DataRow("ReferenceLevel"), -999)
            Me.ElevationMethod = nz(DataRow("ElevationMethod"), "")
            Me.Precision = nz(DataRow("Precision"), -999)
            Me.JupiterId = nz(DataRow("JupiterId"), -999)
            Me.JupiterGuid = nz(DataRow("JupiterGuid"), Guid.Empty)
            Me.DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the identifying columns, leaving MPNo, dates, level and the other values in the
    ''' row as they are.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("IntakeId") = nulv(Me.IntakeId, Guid.Empty)
            DataRow.Item("MPId") = nulv(Me.MPId, Guid.Empty)
            DataRow.Item("JupiterId") = nulv(Me.JupiterId, -999)
            DataRow.Item("JupiterGuid") = nulv(Me.JupiterGuid, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of Load, using the same fallback values, so a Load followed by UpdateRow writes
    ''' the same values back to the row.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("IntakeId") = nulv(Me.IntakeId, Guid.Empty)
            DataRow.Item("MPId") = nulv(Me.MPId, Guid.Empty)
            DataRow.Item("MPNo") = nulv(Me.MPNo, -999)
            DataRow.Item("DateStart") = nulv(Me.DateStart, #1/1/1900#)
            DataRow.Item("DateEnd") = nulv(Me.DateEnd, #1/1/2100#)
            DataRow.Item("Description") = nulv(Me.Description, "")
            DataRow.Item("VerticalRefId") = nulv(Me.VerticalRefId, "")
            DataRow.Item("ReferenceLevel") = nulv(Me.ReferenceLevel, -999)
            DataRow.Item("ElevationMethod") = nulv(Me.ElevationMethod, "")
            DataRow.Item("Precision") = nulv(Me.Precision, -999)
            DataRow.Item("JupiterId") = nulv(Me.JupiterId, -999)
            DataRow.Item("JupiterGuid") = nulv(Me.JupiterGuid, Guid.Empty)
            DataRow.Item("DataSourceId") = nulv(Me.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Jupiter"

    ''' <summary>
    ''' Maps the fields onto the Jupiter record and then commits them through the record's own
    ''' UpdateRow. The vertical reference falls back first to the intake's value and then to
    ''' "DVR90", and the description passes through FlatString with a fixed fallback text.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal WatlevMP As JupiterUtilities3.WATLevMP)
        Try
            WatlevMP.WATLEVMPNO = Me.MPNo
            WatlevMP.DESCRIPTIO = Utilities.Strings.FlatString(nz(Me.Description, "Indsat fra GeoGIS"))
            WatlevMP.ELEVATION = Me.ReferenceLevel
            WatlevMP.STARTDATE = CDate(Me.DateStart)
            WatlevMP.ENDDATE = CDate(Me.DateEnd)
            WatlevMP.INTAKENO = nz(Me.Intake.IntakeNo, -999)
            WatlevMP.ELEVAMETHO = Me.ElevationMethod
            WatlevMP.VERTICAREF = nz(nz(Me.VerticalRefId, Me.Intake.VerticalRefId), "DVR90")
            WatlevMP.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites this object's values from the Jupiter record, converting its date values with
    ''' GetDGUDate. It then pushes the vertical reference and level to the intake only if the
    ''' current time lies strictly inside the window. Finally it syncs the row.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal WatlevMP As JupiterUtilities3.WATLevMP)
        Try
            Me.MPNo = WatlevMP.WATLEVMPNO
            Me.Description = WatlevMP.DESCRIPTIO
            Me.DateStart = Utilities.Strings.GetDGUDate(WatlevMP.STARTDATE)
            Me.DateEnd = Utilities.Strings.GetDGUDate(WatlevMP.ENDDATE)
            Me.ReferenceLevel = WatlevMP.ELEVATION
            Me.ElevationMethod = WatlevMP.ELEVAMETHO
            Me.VerticalRefId = WatlevMP.VERTICAREF

            'Save Vertical Reference and ReferenceLevel from WaterLevelMP (MasterPoint) to Intake if the date range is valid (e.g "now").
            If nz(Me.DateStart, #1/1/1900#) < Now AndAlso nz(Me.DateEnd, #1/1/2100#) > Now Then
                Me.Intake.VerticalRefId = Me.VerticalRefId
                Me.Intake.ReferenceLevel = Me.ReferenceLevel
            End If

            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Compares the fields in a fixed order and stops at the first difference. It logs that
    ''' difference with point, intake and MP numbers, then returns False. An exception also yields
    ''' False, after the message box.
    ''' </summary>
    Public Function EqualJupiter(ByVal WatlevMP As JupiterUtilities3.WATLevMP, ByVal LogFile As LogUtilities.LogFile) As Boolean
        Try
            If Not (Me.MPNo = WatlevMP.WATLEVMPNO) Then
                LogFile.AddMessage("Check", "PointNo: " & Me.Intake.Point.PointNo, "PublicNo: " & Me.Intake.Point.PublicNo, "IntakeNo: " & Me.Intake.IntakeNo.ToString, "WatLevMPNo: " & Me.MPNo.ToString, "Different WatLevMPNo")
                Return False
            End If
            ' Both sides get the same fallback text and FlatString, the treatment SaveToJupiter
            ' applies, so a description written there compares equal here.
            If Not (Utilities.Strings.FlatString(nz(Me.Description, "Indsat fra GeoGIS")) = Utilities.Strings.FlatString(nz(WatlevMP.DESCRIPTIO, "Indsat fra GeoGIS"))) Then
                LogFile.AddMessage("Check", "PointNo: " & Me.Intake.Point.PointNo, "PublicNo: " & Me.Intake.Point.PublicNo, "IntakeNo: " & Me.Intake.IntakeNo.ToString, "WatLevMPNo: " & Me.MPNo.ToString, "Different Description")
                Return False
            End If
            If Not (Me.DateStart = Utilities.Strings.GetDGUDate(WatlevMP.STARTDATE)) Then
                LogFile.AddMessage("Check", "PointNo: " & Me.Intake.Point.PointNo, "PublicNo: " & Me.Intake.Point.PublicNo, "IntakeNo: " & Me.Intake.IntakeNo.ToString, "WatLevMPNo: " & Me.MPNo.ToString, "Different Start Date")
                Return False
            End If
            If Not (Me.DateEnd = Utilities.Strings.GetDGUDate(WatlevMP.ENDDATE)) Then
                LogFile.AddMessage("Check", "PointNo: " & Me.Intake.Point.PointNo, "PublicNo: " & Me.Intake.Point.PublicNo, "IntakeNo: " & Me.Intake.IntakeNo.ToString, "WatLevMPNo: " & Me.MPNo.ToString, "Different End Date")
                Return False
            End If
            ' Elevations within 0.0075 count as equal. For example, 10.000 against 10.007 passes,
            ' while 10.000 against 10.008 is reported.
            If Math.Abs(Me.ReferenceLevel - WatlevMP.ELEVATION) > 0.0075 Then
                LogFile.AddMessage("Check", "PointNo: " & Me.Intake.Point.PointNo, "PublicNo: " & Me.Intake.Point.PublicNo, "IntakeNo: " & Me.Intake.IntakeNo.ToString, "WatLevMPNo: " & Me.MPNo.ToString, "Different Elevation")
                Return False
            End If
            ' Uses the same intake-then-"DVR90" fallback chain as SaveToJupiter, so a point saved
            ' with the intake's reference is not flagged. Because of Option Compare Text, "dvr90"
            ' and "DVR90" are also treated as equal.
            If nz(nz(Me.VerticalRefId, Me.Intake.VerticalRefId), "DVR90") <> nz(WatlevMP.VERTICAREF, "DVR90") Then
                LogFile.AddMessage("Check", "PointNo: " & Me.Intake.Point.PointNo, "PublicNo: " & Me.Intake.Point.PublicNo, "IntakeNo: " & Me.Intake.IntakeNo.ToString, "WatLevMPNo: " & Me.MPNo.ToString, "Different Vertical Reference")
                Return False
            End If
            If Not (Me.ElevationMethod = WatlevMP.ELEVAMETHO) Then
                LogFile.AddMessage("Check", "PointNo: " & Me.Intake.Point.PointNo, "PublicNo: " & Me.Intake.Point.PublicNo, "IntakeNo: " & Me.Intake.IntakeNo.ToString, "WatLevMPNo: " & Me.MPNo.ToString, "Different Elevation Measurement Method")
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' These return predicates for List(Of WaterLevelMP).Find, FindAll and similar searches,
    ''' capturing the argument in the lambda.
    ''' </summary>
    Public Shared Function FindByMPId(ByVal MPId As Guid) As Predicate(Of WaterLevelMP)
        Return Function(ByVal WaterLevelMP2 As WaterLevelMP) WaterLevelMP2.MPId = MPId
    End Function

    Public Shared Function FindByJupiterGuid(ByVal JupiterGuid As Guid) As Predicate(Of WaterLevelMP)
        Return Function(ByVal WaterLevelMP2 As WaterLevelMP) WaterLevelMP2.JupiterGuid = JupiterGuid
    End Function

    Public Shared Function FindByMPNo(ByVal MPNo As Integer) As Predicate(Of WaterLevelMP)
        Return Function(ByVal WaterLevelMP2 As WaterLevelMP) WaterLevelMP2.MPNo = MPNo
    End Function

    ''' <summary>
    ''' Matches when the levels differ by less than 0.01. For example, 5.00 matches 5.009 but not
    ''' 5.01.
    ''' </summary>
    Public Shared Function FindByLevel(ByVal ReferenceLevel As Single) As Predicate(Of WaterLevelMP)
        Return Function(ByVal WaterLevelMP2 As WaterLevelMP) Math.Abs(WaterLevelMP2.ReferenceLevel - ReferenceLevel) < 0.01
    End Function

    ''' <summary>
    ''' The start date is inclusive and the end date exclusive, so a time equal to DateEnd does not
    ''' match. The two windows that meet at that instant therefore never both match it.
    ''' </summary>
    Public Shared Function FindByTime(ByVal Time As Date) As Predicate(Of WaterLevelMP)
        Return Function(ByVal WaterLevelMP2 As WaterLevelMP) WaterLevelMP2.DateStart <= Time AndAlso nz(WaterLevelMP2.DateEnd, #1/1/2100#, #1/1/1900#) > Time
    End Function

    ''' <summary>
    ''' Uses the same window rules as FindByTime combined with the 0.01 level tolerance of
    ''' FindByLevel. It compares DateEnd directly without the nz fallback.
    ''' </summary>
    Public Shared Function FindByTimeAndLevel(ByVal Time As Date, ByVal ReferenceLevel As Single) As Predicate(Of WaterLevelMP)
        Return Function(ByVal WaterLevelMP2 As WaterLevelMP) WaterLevelMP2.DateStart <= Time AndAlso WaterLevelMP2.DateEnd > Time AndAlso Math.Abs(WaterLevelMP2.ReferenceLevel - ReferenceLevel) < 0.01
    End Function


End Class
