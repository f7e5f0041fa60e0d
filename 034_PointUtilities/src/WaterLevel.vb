' Keeps one water level measurement on an intake in step with its row in the point's water level
' table, and converts it to and from the two Jupiter record types. Constructors and LoadNew link
' the object to its intake, point and project; Load reads the row into fields and UpdateRow writes
' them back, both using -999, empty string, Guid.Empty or 1900-01-01 as the value for an empty
' column. The SaveToJupiter and LoadFromJupiter methods map fields to Jupiter records, and the
' EqualJupiter overloads decide whether a Jupiter record already matches. Option Compare Text
' makes every string = and <> below case-insensitive, so an ExtremeId of "t" matches "T".
Option Compare Text

Imports Utilities.Strings
Imports DMPUtilities
Imports LogUtilities

Public Class WaterLevel
  Inherits PointObject

  'Database fields
  Public _IntakeId As Guid
  ''' <summary>
  ''' Each field backs the property of the same name; numeric fields hold -999 when their column was
  ''' empty at Load, and most code below tests against -999, -990 or -900 rather than null.
  ''' </summary>
  Public _ValueId As Guid
  Public _Time As Date
  Public _ExtremeId As String
  Public _Depth As Single
  Public _Reading As Single
  Public _Temperature As Single
  Public _TemperatureAir As Single
  Public _Conductivity As Single
  Public _Salinity As Single
  Public _Reference As String
  Public _ReferenceLevel As Single
  Public _Correction As Single
  Public _Correction2 As Single
  Public _WBottom As Single
  Public _VerticalRefId As String
  Public _Fall As Single
  Public _Flow As Single
  Public _FlowS As Single
  Public _ReadingFlow As Single
  Public _Pressure As Single
  Public _PhaseId As Guid
  Public _ProjectCode As String
  Public _RoundNo As Integer
  Public _MethodId As String
  Public _SituationId As String
  Public _CategoryId As String
  Public _QualityId As String
  Public _SouCompany As String
  Public _SouInitials As String
  Public _Description As String
  Public _JupiterId As Int64
  Public _JupiterGuid As Guid
  Public _DataOwner As String
  Public _DataSourceId As Guid

  'Relations instances
  Public Project As Project
  ''' <summary>
  ''' Set by the constructors and LoadNew from the intake passed in: Point comes from Intake.Point
  ''' and Project from Point.Project, so the Jupiter methods need one of those paths to have run
  ''' first.
  ''' </summary>
  Public Point As Point
  Public Intake As Intake

  'Database fields properties
  Public Property IntakeId As Guid
    Get
      Return _IntakeId
    End Get
    Set(ByVal value As Guid)
      _IntakeId = value
    End Set
  End Property
  ''' <summary>
  ''' Setting any of these properties changes only the object; the DataRow keeps its old value until
  ''' UpdateRow, UpdateRowKeys or SetDataSource writes it back.
  ''' </summary>
  Public Property ValueId As Guid
    Get
      Return _ValueId
    End Get
    Set(ByVal value As Guid)
      _ValueId = value
    End Set
  End Property
  Public Property Time As Date
    Get
      Return _Time
    End Get
    Set(ByVal value As Date)
      _Time = value
    End Set
  End Property
  Public Property ExtremeId As String
    Get
      Return _ExtremeId
    End Get
    Set(ByVal value As String)
      _ExtremeId = value
    End Set
  End Property
  Public Property Depth As Single
    Get
      Return _Depth
    End Get
    Set(ByVal value As Single)
      _Depth = value
    End Set
  End Property
  Public Property Reading As Single
    Get
      Return _Reading
    End Get
    Set(ByVal value As Single)
      _Reading = value
    End Set
  End Property
  Public Property Temperature As Single
    Get
      Return _Temperature
    End Get
    Set(ByVal value As Single)
      _Temperature = value
    End Set
  End Property
  Public Property TemperatureAir As Single
    Get
      Return _TemperatureAir
    End Get
    Set(ByVal value As Single)
      _TemperatureAir = value
    End Set
  End Property
  Public Property Conductivity As Single
    Get
      Return _Conductivity
    End Get
    Set(ByVal value As Single)
      _Conductivity = value
    End Set
  End Property
  Public Property Salinity As Single
    Get
      Return _Salinity
    End Get
    Set(ByVal value As Single)
      _Salinity = value
    End Set
  End Property
  Public Property Reference As String
    Get
      Return _Reference
    End Get
    Set(ByVal value As String)
      _Reference = value
    End Set
  End Property
  Public Property ReferenceLevel As Single
    Get
      Return _ReferenceLevel
    End Get
    Set(ByVal value As Single)
      _ReferenceLevel = value
    End Set
  End Property
  Public Property Correction As Single
    Get
      Return _Correction
    End Get
    Set(ByVal value As Single)
      _Correction = value
    End Set
  End Property
  Public Property Correction2 As Single
    Get
      Return _Correction2
    End Get
    Set(ByVal value As Single)
      _Correction2 = value
    End Set
  End Property
  Public Property WBottom As Single
    Get
      Return _WBottom
    End Get
    Set(ByVal value As Single)
      _WBottom = value
    End Set
  End Property
  Public Property VerticalRefId As String
    Get
      Return _VerticalRefId
    End Get
    Set(ByVal value As String)
      _VerticalRefId = value
    End Set
  End Property
  Public Property Fall As Single
    Get
      Return _Fall
    End Get
    Set(ByVal value As Single)
      _Fall = value
    End Set
  End Property
  Public Property Flow As Single
    Get
      Return _Flow
    End Get
    Set(ByVal value As Single)
      _Flow = value
    End Set
  End Property
  Public Property FlowS As Single
    Get
      Return _FlowS
    End Get
    Set(ByVal value As Single)
      _FlowS = value
    End Set
  End Property
  Public Property ReadingFlow As Single
    Get
      Return _ReadingFlow
    End Get
    Set(ByVal value As Single)
      _ReadingFlow = value
    End Set
  End Property
  Public Property Pressure As Single
    Get
      Return _Pressure
    End Get
    Set(ByVal value As Single)
      _Pressure = value
    End Set
  End Property
  Public Property PhaseId As Guid
    Get
      Return _PhaseId
    End Get
    Set(ByVal value As Guid)
      _PhaseId = value
    End Set
  End Property
  Public Property ProjectCode As String
    Get
      Return _ProjectCode
    End Get
    Set(ByVal value As String)
      _ProjectCode = value
    End Set
  End Property
  Public Property RoundNo As Integer
    Get
      Return _RoundNo
    End Get
    Set(ByVal value As Integer)
      _RoundNo = value
    End Set
  End Property
  Public Property MethodId As String
    Get
      Return _MethodId
    End Get
    Set(ByVal value As String)
      _MethodId = value
    End Set
  End Property
  Public Property SituationId As String
    Get
      Return _SituationId
    End Get
    Set(ByVal value As String)
      _SituationId = value
    End Set
  End Property
  Public Property CategoryId As String
    Get
      Return _CategoryId
    End Get
    Set(ByVal value As String)
      _CategoryId = value
    End Set
  End Property
  Public Property QualityId As String
    Get
      Return _QualityId
    End Get
    Set(ByVal value As String)
      _QualityId = value
    End Set
  End Property
  Public Property SouCompany As String
    Get
      Return _SouCompany
    End Get
    Set(ByVal value As String)
      _SouCompany = value
    End Set
  End Property
  Public Property SouInitials As String
    Get
      Return _SouInitials
    End Get
    Set(ByVal value As String)
      _SouInitials = value
    End Set
  End Property
  Public Property Description As String
    Get
      Return _Description
    End Get
    Set(ByVal value As String)
      _Description = value
    End Set
  End Property
  Public Property JupiterId As Int64
    Get
      Return _JupiterId
    End Get
    Set(ByVal value As Int64)
      _JupiterId = value
    End Set
  End Property
  Public Property JupiterGuid As Guid
    Get
      Return _JupiterGuid
    End Get
    Set(ByVal value As Guid)
      _JupiterGuid = value
    End Set
  End Property
  Public Property DataOwner As String
    Get
      Return _DataOwner
    End Get
    Set(ByVal value As String)
      _DataOwner = value
    End Set
  End Property
  Public Property DataSourceId As Guid
    Get
      Return _DataSourceId
    End Get
    Set(ByVal value As Guid)
      _DataSourceId = value
    End Set
  End Property

  'Constructors    
  Public Sub New()
  End Sub
  ''' <summary>
  ''' Wraps a row that already exists and fills the fields from it; nothing is written back to the
  ''' row. If any step throws, the error is shown in a message box and the object keeps whatever was
  ''' set before the failure.
  ''' </summary>
  Public Sub New(ByVal Intake As Intake, ByVal DataRow As DataRow)

    Try

      Me.Intake = Intake
      Point = Me.Intake.Point
      Project = Me.Point.Project
      Me.DataRow = DataRow
      Load(Me.DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Creates a new row in the point's WaterLevelsDataTab. The blank row is loaded first so every
  ''' field gets its default, then the keys are set, UpdateRow writes them, and only then is the row
  ''' added to the table. Reversing Load and the key assignments would wipe the keys back to
  ''' Guid.Empty.
  ''' </summary>
  Public Sub New(ByVal Intake As Intake, Optional ValueId As Guid = Nothing)

    Try

      Me.Intake = Intake
      Point = Me.Intake.Point
      Project = Point.Project
      DataRow = Point.PointDataSet.WaterLevelsDataTab.NewRow
      Load(DataRow)
      IntakeId = Me.Intake.IntakeId
      ' The ValueId argument is passed to nz along with Guid.NewGuid and Guid.Empty, so the caller
      ' may omit it and the constructor supplies the id.
      Me.ValueId = nz(ValueId, Guid.NewGuid, Guid.Empty)
      ' ReferenceLevel is still -999 from the blank row at this point, so UpdateRow replaces it
      ' with the intake's reference level before writing.
      UpdateRow()
      Point.PointDataSet.WaterLevelsDataTab.Rows.Add(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Same steps as the constructor above for an object that already exists, except that a new
  ''' ValueId is always generated and the intake's reference level is copied in before UpdateRow.
  ''' </summary>
  Public Sub LoadNew(ByVal Intake As Intake)

    Try

      Me.Intake = Intake
      Point = Me.Intake.Point
      Project = Me.Point.Project
      DataRow = Me.Point.PointDataSet.WaterLevelsDataTab.NewRow
      Load(DataRow)
      IntakeId = Me.Intake.IntakeId
      ValueId = Guid.NewGuid
      ReferenceLevel = Me.Intake.ReferenceLevel
      UpdateRow()
      Me.Point.PointDataSet.WaterLevelsDataTab.Rows.Add(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  'Methods
  Public Sub Copy(ByVal WaterLevel As WaterLevel, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

    Try

      ' The keys have to be captured before the copy, because Load replaces them with the source's
      ' values.
      Dim LocalIntakeId As Guid = IntakeId
      Dim LocalValueId As Guid = ValueId

      DBUtilities.dbMisc.CopyDataRow(WaterLevel.DataRow, DataRow, OverwriteIfNull)
      Load(DataRow)

      If KeepKey Then
        IntakeId = LocalIntakeId
        ValueId = LocalValueId
        ' JupiterId and JupiterGuid are not restored, so UpdateRowKeys writes the values just
        ' copied from the source alongside the restored IntakeId and ValueId.
        UpdateRowKeys()
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Writes the one DataSourceId column directly, so other unsaved property changes are not pushed
  ''' to the row by this call.
  ''' </summary>
  Public Sub SetDataSource(ByVal DataSourceId As Guid)

    Try

      Me.DataSourceId = DataSourceId
      DataRow.Item("DataSourceId") = DataSourceId

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  Public Sub Delete()

    Try
      ' Standard ADO.NET behaviour: a row that was only added disappears from the table, while a
      ' stored row is marked Deleted until changes are accepted. The object itself still refers to
      ' the row.
      DataRow.Delete()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Reads every column through nz with a default per type. The same defaults are used by
  ''' UpdateRow, so a row loaded and written back unchanged keeps the same values.
  ''' </summary>
  Public Sub Load(ByVal DataRow As DataRow)

    Try
      IntakeId = nz(DataRow.Item("IntakeId"), Guid.Empty)
      ValueId = nz(DataRow.Item("ValueId"), Guid.Empty)
      Time = nz(DataRow.Item("Time"), #1/1/1900#)
      ExtremeId = nz(DataRow.Item("ExtremeId"), "")
      Depth = nz(DataRow.Item("Depth"), -999)
      Reading = nz(DataRow.Item("Reading"), -999)
      Temperature = nz(DataRow.Item("Temperature"), -999)
      TemperatureAir = nz(DataRow.Item("TemperatureAir"), -999)
      Conductivity = nz(DataRow.Item("Conductivity"), -999)
      Salinity = nz(DataRow.Item("Salinity"), -999)
      Reference = nz(DataRow.Item("Reference"), "")
      ReferenceLevel = nz(DataRow.Item("ReferenceLevel"), -999)
      Correction = nz(DataRow.Item("Correction"), -999)
      Correction2 = nz(DataRow.Item("Correction2"), -999)
      WBottom = nz(DataRow.Item("WBottom"), -999)
      VerticalRefId = nz(DataRow.Item("VerticalRefId"), "")
      Fall = nz(DataRow.Item("Fall"), -999)
      Flow = nz(DataRow.Item("Flow"), -999)
      FlowS = nz(DataRow.Item("FlowS"), -999)
      ReadingFlow = nz(DataRow.Item("ReadingFlow"), -999)
      Pressure = nz(DataRow.Item("Pressure"), -999)
      PhaseId = nz(DataRow.Item("PhaseId"), Guid.Empty)
      ProjectCode = nz(DataRow.Item("ProjectCode"), "")
      ' RoundNo and JupiterId use -999 like the Single fields, and later code tests them with >
      ' -999 or > 0 to decide whether they are set.
      RoundNo = nz(DataRow.Item("RoundNo"), -999)
      MethodId = nz(DataRow.Item("MethodId"), "")
      SituationId = nz(DataRow.Item("SituationId"), "")
      CategoryId = nz(DataRow.Item("CategoryId"), "")
      QualityId = nz(DataRow.Item("QualityId"), "")
      SouCompany = nz(DataRow.Item("SouCompany"), "")
      SouInitials = nz(DataRow.Item("SouInitials"), "")
      Description = nz(DataRow.Item("Description"), "")
      JupiterId = nz(DataRow.Item("JupiterId"), -999)
      JupiterGuid = nz(DataRow.Item("JupiterGuid"), Guid.Empty)
      DataOwner = nz(DataRow.Item("DataOwner"), "")
      DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Writes only the two key columns and the two Jupiter id columns. Copy uses this so the restored
  ''' keys reach the row without overwriting the other columns just copied in.
  ''' </summary>
  Public Sub UpdateRowKeys()

    Try
      DataRow.Item("IntakeId") = nulv(IntakeId, Guid.Empty)
      DataRow.Item("ValueId") = nulv(ValueId, Guid.Empty)

      DataRow.Item("JupiterId") = nulv(JupiterId, -999)
      DataRow.Item("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Pushes every field into the DataRow through nulv with the same defaults Load uses; the
  ''' constructors and LoadFromJupiter call it to persist their changes.
  ''' </summary>
  Public Sub UpdateRow()

    Try

      ' Needs Intake to be set; when the level is still -999 the intake's reference level replaces
      ' it in both the field and the row, so a new record inherits the intake's level.
      If ReferenceLevel = -999 Then ReferenceLevel = Intake.ReferenceLevel

      DataRow.Item("IntakeId") = nulv(IntakeId, Guid.Empty)
      DataRow.Item("ValueId") = nulv(ValueId, Guid.Empty)
      DataRow.Item("Time") = nulv(Time, #1/1/1900#)
      DataRow.Item("ExtremeId") = nulv(ExtremeId, "")
      DataRow.Item("Depth") = nulv(Depth, -999)
      DataRow.Item("Reading") = nulv(Reading, -999)
      DataRow.Item("Temperature") = nulv(Temperature, -999)
      DataRow.Item("TemperatureAir") = nulv(TemperatureAir, -999)
      DataRow.Item("Conductivity") = nulv(Conductivity, -999)
      DataRow.Item("Salinity") = nulv(Salinity, -999)
      DataRow.Item("Reference") = nulv(Reference, "")
      DataRow.Item("ReferenceLevel") = nulv(ReferenceLevel, -999)
      DataRow.Item("Correction") = nulv(Correction, -999)
      DataRow.Item("Correction2") = nulv(Correction2, -999)
      DataRow.Item("WBottom") = nulv(WBottom, -999)
      DataRow.Item("VerticalRefId") = nulv(VerticalRefId, "")
      DataRow.Item("Fall") = nulv(Fall, -999)
      DataRow.Item("Flow") = nulv(Flow, -999)
      DataRow.Item("FlowS") = nulv(FlowS, -999)
      DataRow.Item("ReadingFlow") = nulv(ReadingFlow, -999)
      DataRow.Item("Pressure") = nulv(Pressure, -999)
      DataRow.Item("PhaseId") = nulv(PhaseId, Guid.Empty)
      DataRow.Item("ProjectCode") = nulv(ProjectCode, "")
      DataRow.Item("RoundNo") = nulv(RoundNo, -999)
      DataRow.Item("MethodId") = nulv(MethodId, "")
      DataRow.Item("SituationId") = nulv(SituationId, "")
      DataRow.Item("CategoryId") = nulv(CategoryId, "")
      DataRow.Item("QualityId") = nulv(QualityId, "")
      DataRow.Item("SouCompany") = nulv(SouCompany, "")
      DataRow.Item("SouInitials") = nulv(SouInitials, "")
      DataRow.Item("Description") = nulv(Description, "")
      DataRow.Item("JupiterId") = nulv(JupiterId, -999)
      DataRow.Item("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
      DataRow.Item("DataOwner") = nulv(DataOwner, "")
      DataRow.Item("DataSourceId") = nulv(DataSourceId, Guid.Empty)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  'Jupiter methods
  Public Sub SaveToJupiter(ByVal Watlevel As JupiterWrite12.watlevel, Optional ByVal JupiterId As Int32 = 0)

    Try

      Watlevel.boreholeno = Point.PublicNo
      ' Pressure is sent only when it holds a real value; a pressure of -999 leaves the Specified
      ' flag False.
      If Pressure > -999 Then
        Watlevel.atmospresshpa = Pressure
        Watlevel.atmospresshpaSpecified = True
      Else
        Watlevel.atmospresshpaSpecified = False
      End If
      Watlevel.category = CategoryId
      Watlevel.dataowner = nz(DataOwner, DataOwner)
      ' The four codes T, J, D and Y all map to the Jupiter extreme "T" and O maps to "O"; any
      ' other code, including N, is sent as an empty string.
      If ExtremeId = "T" Or ExtremeId = "J" Or ExtremeId = "D" Or ExtremeId = "Y" Then
        Watlevel.extremes = "T"
      ElseIf ExtremeId = "O" Then
        Watlevel.extremes = "O"
      Else
        Watlevel.extremes = ""
      End If
      Watlevel.hoursnopum = Nothing
      Watlevel.hoursnopumSpecified = False
      Watlevel.intakeno = Intake.IntakeNo
      Watlevel.intakenoSpecified = True
      Watlevel.method = MethodId
      Watlevel.project = nz(ProjectCode, "ANDET")
      Watlevel.quality = QualityId
      Watlevel.refpoint = "K"
      Watlevel.remark = Description
      If SituationId <> "" Then
        ' CInt throws on a non-numeric SituationId; the Catch shows the error and the fields after
        ' this point stay unset.
        Watlevel.situation = CInt(SituationId)
        Watlevel.situationSpecified = True
      Else
        Watlevel.situationSpecified = False
      End If
      Watlevel.timeofmeas = Time
      Watlevel.timeofmeasSpecified = True
      Watlevel.verticaref = VerticalRefId
      If Depth > -999 Then
        ' The absolute level is the reference level minus the depth. The reference is
        ' ReferenceLevel, then the intake's level, then Point.Z1. Example: reference 25.3 and
        ' depth 4.1 give 21.2.
        Watlevel.waterlevel = nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth
        Watlevel.waterlevelSpecified = True
      Else
        Watlevel.waterlevelSpecified = False
      End If

      ' Me.JupiterId is the record's own field, not the optional parameter of the same name.
      If Me.JupiterId > -999 Then
        Watlevel.watlevelno = Me.JupiterId
        Watlevel.watlevelnoSpecified = True
      Else
        Watlevel.watlevelnoSpecified = False
      End If
      If RoundNo > -999 Then
        Watlevel.watlevelroundno = RoundNo
        Watlevel.watlevelroundnoSpecified = True
      Else
        Watlevel.watlevelroundnoSpecified = False
      End If
      ' Depth below ground is depth minus the intake top; the value set here is replaced further
      ' down when both Depth and Point.Z1 are above -900.
      Watlevel.watlevgrsu = Depth - nz(Intake.Top, 0, -999)
      Watlevel.watlevgrsuSpecified = True
      Watlevel.watlevmpSpecified = False
      ' For any real depth the level and the mean sea level value get the same number. With Z1
      ' known, the depth below ground is Z1 minus that level. Example: Z1 26.0 and level 21.2 give
      ' 4.8.
      If Depth > -900 Then
        Watlevel.waterlevel = nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth
        Watlevel.waterlevelSpecified = True
        Watlevel.watlevmsl = nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth
        Watlevel.watlevmslSpecified = True
        If Point.Z1 > -900 Then
          Watlevel.watlevgrsu = Point.Z1 - Watlevel.watlevmsl
          Watlevel.watlevgrsuSpecified = True
        End If
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Returns the absolute level (reference minus depth, using the same fallback chain as above)
  ''' only when ExtremeId is N; every other extreme code returns -999. The return type is Object
  ''' because none is declared.
  ''' </summary>
  Public Function WLevel()

    If nz(ExtremeId, "N") = "N" Then
      Return nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth
    Else
      Return -999
    End If

  End Function

  ''' <summary>
  ''' Fills a JupiterUtilities3 record from this measurement. Category, extreme, method and
  ''' situation are each looked up in the project's lists and sent as the entry's JupiterId. When no
  ''' entry is found or its code is empty, the fallbacks are "U", "", "A" and -999.
  ''' </summary>
  Public Sub SaveToJupiter(ByVal Watlevel As JupiterUtilities3.WATLevel, ByVal DataOwner As String, Optional ByVal WATLEVELNO As Integer = -999)

    Try

      ' An existing record number is overwritten only when the caller passes a positive one; the
      ' default -999 leaves it alone.
      If WATLEVELNO > 0 Then Watlevel.WATLEVELNO = WATLEVELNO
      Watlevel.ATMOSPRESSHPA = Pressure
      Dim WaterLevelCategory As WaterLevelCategory = Project.ProjectList.WaterLevelCategories.Find(WaterLevelCategory.FindByCategoryId(CategoryId))
      If Not IsNothing(WaterLevelCategory) AndAlso WaterLevelCategory.JupiterId <> "" Then
        Watlevel.CATEGORY = WaterLevelCategory.JupiterId
      Else
        Watlevel.CATEGORY = "U"
      End If
      Watlevel.DATAOWNER = nz(Me.DataOwner, DataOwner)
      Dim WaterLevelExtreme As WaterLevelExtreme = Project.ProjectList.WaterLevelExtremes.Find(WaterLevelExtreme.FindByExtremeId(ExtremeId))
      If Not IsNothing(WaterLevelExtreme) AndAlso WaterLevelExtreme.JupiterId <> "" Then
        Watlevel.EXTREMES = WaterLevelExtreme.JupiterId
      Else
        Watlevel.EXTREMES = ""
      End If
      Watlevel.INTAKENO = Intake.IntakeNo
      Dim WaterLevelMethod As WaterLevelMethod = Project.ProjectList.WaterLevelMethods.Find(WaterLevelMethod.FindByMethodId(MethodId))
      If Not IsNothing(WaterLevelMethod) AndAlso WaterLevelMethod.JupiterId <> "" Then
        Watlevel.METHOD = WaterLevelMethod.JupiterId
      Else
        Watlevel.METHOD = "A"
      End If
      Watlevel.PROJECT = nz(ProjectCode, "ANDET")
      Watlevel.QUALITY = QualityId
      Watlevel.REFPOINT = "K"
      Watlevel.REMARK = FlatString(Description)
      Dim WaterLevelSituation As WaterLevelSituation = Project.ProjectList.WaterLevelSituations.Find(WaterLevelSituation.FindBySituationId(SituationId))
      If Not IsNothing(WaterLevelSituation) AndAlso WaterLevelSituation.JupiterId <> "" Then
        ' CLng throws on a non-numeric JupiterId; the Catch then shows the error and stops filling
        ' the record.
        Watlevel.SITUATION = CLng(WaterLevelSituation.JupiterId)
      Else
        Watlevel.SITUATION = -999
      End If
      Watlevel.TIMEOFMEAS = Time
      Watlevel.VERTICAREF = VerticalRefId
      Watlevel.WATLEVELROUNDNO = RoundNo

      'ATTENTION
      If (Depth < -990 OrElse ExtremeId = "T" OrElse ExtremeId = "Y") OrElse ExtremeId = "J" Then
        Watlevel.WATERLEVEL = -999
        Watlevel.WATLEVMP = -999
        Watlevel.WATLEVGRSU = -999
        Watlevel.WATLEVMSL = -999
      Else
        Watlevel.WATERLEVEL = WLevel()
        Watlevel.WATLEVMP = Depth
        Watlevel.WATLEVGRSU = Depth - nz(Intake.Top, 0, -999)
        Watlevel.WATLEVMSL = nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth
      End If

      ' This replaces the owner chosen at the DATAOWNER line above, so the caller's DataOwner is
      ' what the record ends up with.
      Watlevel.DATAOWNER = DataOwner

      ' Called last so that every value assigned above is included when the Jupiter record writes
      ' its own row.
      Watlevel.UpdateRow()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Copies a JupiterUtilities3 record into this measurement and then writes it to the row.
  ''' Jupiter's level values are turned back into a depth and a reference level chosen so that
  ''' ReferenceLevel minus Depth gives the same absolute level again.
  ''' </summary>
  Public Sub LoadFromJupiter(ByVal Watlevel As JupiterUtilities3.WATLevel)

    Try

      Pressure = Watlevel.ATMOSPRESSHPA
      CategoryId = Watlevel.CATEGORY
      DataOwner = Watlevel.DATAOWNER
      ExtremeId = Watlevel.EXTREMES
      ' This changes the shared Intake object, not a field of the measurement, so every
      ' measurement on that intake sees the new number.
      Intake.IntakeNo = Watlevel.INTAKENO
      MethodId = Watlevel.METHOD
      ProjectCode = Watlevel.PROJECT
      QualityId = Watlevel.QUALITY
      Description = Watlevel.REMARK
      SituationId = nz(Watlevel.SITUATION, 0, -999)
      Time = nz(Watlevel.TIMEOFMEAS, #1/1/1899#, #1/1/1900#)
      VerticalRefId = Watlevel.VERTICAREF

      ' The reference point decides how depth is rebuilt. Codes other than T, M or K, and records
      ' where both level values are -900 or lower, leave Depth and ReferenceLevel as they were.
      Reference = nz(Watlevel.REFPOINT, "T")
      If Reference = "T" Then
        If Point.Z1 > -999 Then
          ReferenceLevel = Point.Z1
          If Watlevel.WATLEVMSL > -900 Then
            ' Example: Z1 26.0 and a sea level value of 21.2 give a depth of 4.8 below the top,
            ' with ReferenceLevel 26.0.
            Depth = Point.Z1 - Watlevel.WATLEVMSL
          ElseIf Watlevel.WATERLEVEL > -900 Then
            Depth = Watlevel.WATERLEVEL
          End If
        Else
          ' Without a known Z1 the reference is 0 and the depth is the negated level, so 0 minus
          ' (-21.2) still yields 21.2 as the absolute level.
          ReferenceLevel = 0
          If Watlevel.WATLEVMSL > -900 Then
            Depth = -Watlevel.WATLEVMSL
          ElseIf Watlevel.WATERLEVEL > -900 Then
            Depth = -Watlevel.WATERLEVEL
          End If
        End If
      ElseIf Reference = "M" Then
        ' Example: a level of 4.8 below the reference point and a sea level value of 21.2 give
        ' ReferenceLevel 26.0 and Depth 4.8.
        ReferenceLevel = Watlevel.WATLEVMSL + Watlevel.WATERLEVEL
        Depth = Watlevel.WATERLEVEL
      ElseIf Reference = "K" Then
        ReferenceLevel = 0
        If Watlevel.WATLEVMSL > -900 Then
          Depth = -Watlevel.WATLEVMSL
        ElseIf Watlevel.WATERLEVEL > -900 Then
          Depth = -Watlevel.WATERLEVEL
        End If
      End If
      JupiterId = Watlevel.WATLEVELNO
      ' GUIDORG is preferred over GUID, so a record whose GUIDORG is filled keeps that id as the
      ' match key used by FindByJupiterGuid.
      JupiterGuid = nz(Watlevel.GUIDORG, Watlevel.GUID, Guid.Empty)
      RoundNo = Watlevel.WATLEVELROUNDNO

      ' ReferenceLevel is never -999 after the T, M and K branches, so UpdateRow's intake fallback
      ' only applies when the reference point is some other code.
      UpdateRow()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Returns True when the JupiterWrite12 record needs no change and False at the first field that
  ''' differs. A record with a different, non-empty owner counts as equal, and so does a measurement
  ''' with no extreme and a depth below -990.
  ''' </summary>
  Public Function EqualJupiter(ByVal Watlevel As JupiterWrite12.watlevel, ByVal DataOwner As String) As Boolean

    Try
      If Watlevel.dataowner <> "" AndAlso Watlevel.dataowner <> DataOwner Then
        Return True
      End If
      ' Pressure is compared only when the record specifies it and the local pressure is positive,
      ' with a tolerance of 0.01.
      If Watlevel.atmospresshpaSpecified AndAlso Pressure > 0 AndAlso Math.Abs(Watlevel.atmospresshpa - Pressure) > 0.01 Then Return False
      If CategoryId <> "" AndAlso Watlevel.category <> CategoryId Then Return False
      ' Uses the same extreme grouping as SaveToJupiter, so a local D or Y equals a remote "T".
      ' Non-grouped codes are not compared here.
      If (ExtremeId = "T" Or ExtremeId = "J" Or ExtremeId = "D" Or ExtremeId = "Y") And Watlevel.extremes <> "T" Then Return False
      If ExtremeId = "O" And Watlevel.extremes <> "O" Then Return False
      If (ExtremeId = "N" OrElse ExtremeId = "") And Depth < -990 Then Return True

      If Watlevel.intakeno <> Intake.IntakeNo Then Return False

      If MethodId <> "" AndAlso Watlevel.method <> MethodId Then Return False
      If Watlevel.project <> nz(ProjectCode, "ANDET") Then Return False
      If QualityId <> "" AndAlso Watlevel.quality <> QualityId Then Return False

      If Watlevel.remark <> Description Then Return False

      ' The record's integer situation is compared as text against SituationId, with nz applied to
      ' SituationId and "0" as the fallback.
      If Watlevel.situation.ToString <> nz(SituationId, "0") Then Return False

      If Watlevel.timeofmeas <> Time Then Return False
      If Watlevel.verticaref <> VerticalRefId Then Return False
      If Watlevel.watlevelroundnoSpecified AndAlso RoundNo > 0 Then
        If Watlevel.watlevelroundno <> RoundNo Then Return False
      End If

      ' Levels are compared only for reference point K and a non-T extreme, both within 0.01 of
      ' reference minus depth.
      If Watlevel.refpoint = "K" And Watlevel.extremes <> "T" Then
        If Depth > -900 AndAlso Math.Abs(Watlevel.waterlevel - (nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth)) > 0.01 Then Return False
        If Depth > -900 AndAlso Math.Abs(Watlevel.watlevmsl - (nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth)) > 0.01 Then Return False
      End If

      Return True

    Catch ex As Exception

      ' Any exception is shown and reported as not equal.
      MsgBox(ex.ToString)
      Return False

    End Try

  End Function
  ''' <summary>
  ''' Returns True when the JupiterUtilities3 record matches this measurement, stopping at the first
  ''' difference with False. An owner mismatch is logged and clears JupiterUpdateAllowed, and when
  ''' both owners are non-empty the method returns True right away. GeoGIS2Jupiter selects between
  ''' two ways of comparing extremes and missing levels.
  ''' </summary>
  Public Function EqualJupiter(ByVal Watlevel As JupiterUtilities3.WATLevel, ByVal DataOwner As String, ByVal GeoGIS2Jupiter As Boolean, ByVal LogFile As LogFile) As Boolean

    Try

      ' The record's owner is trimmed in place, so the caller's record is changed by this check.
      Watlevel.DATAOWNER = Trim(Watlevel.DATAOWNER)
      ' nz with "GE" is applied to both owners before comparing, so the log entry also depends on
      ' what nz returns for an empty owner.
      If nz(DataOwner, "GE") <> nz(Watlevel.DATAOWNER, "GE") Then
        LogFile.AddMessage("Check - WaterLevel", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & Intake.IntakeNo.ToString, "Date: " & Format(Time, "yyyy.MM.dd HH:mm"), "Different DATAOWNER", "", "", "", "", "", "", "", "", "", "")
        JupiterUpdateAllowed = False
      End If

      If Watlevel.DATAOWNER <> "" AndAlso DataOwner <> "" AndAlso Watlevel.DATAOWNER <> DataOwner Then Return True

      ' Pressure is compared only when both sides are positive; -999 on either side skips it.
      If Watlevel.ATMOSPRESSHPA > 0 AndAlso Pressure > 0 AndAlso Math.Abs(Watlevel.ATMOSPRESSHPA - Pressure) > 0.01 Then Return False

      Dim WaterLevelCategory As WaterLevelCategory = Project.ProjectList.WaterLevelCategories.Find(WaterLevelCategory.FindByCategoryId(CategoryId))
      If Not IsNothing(WaterLevelCategory) AndAlso WaterLevelCategory.JupiterId <> "" Then
        If Watlevel.CATEGORY <> WaterLevelCategory.JupiterId Then Return False
      Else
        ' With no mapped category the record must carry "U" (after nz), matching what
        ' SaveToJupiter writes in that case.
        If nz(Watlevel.CATEGORY, "U") <> "U" Then Return False
      End If

      Dim WaterLevelExtreme As WaterLevelExtreme = Project.ProjectList.WaterLevelExtremes.Find(WaterLevelExtreme.FindByExtremeId(ExtremeId))
      If GeoGIS2Jupiter Then
        If Not IsNothing(WaterLevelExtreme) AndAlso WaterLevelExtreme.JupiterId <> "" Then
          If Watlevel.EXTREMES <> WaterLevelExtreme.JupiterId Then Return False
        Else
          ' With no mapped extreme, a local record without an extreme and with no depth is
          ' accepted before intake, time or levels are checked.
          If (ExtremeId = "N" OrElse ExtremeId = "") And Depth < -990 Then Return True
          If nz(Watlevel.EXTREMES, "N") <> "N" Then Return False
        End If
      Else
        If Not IsNothing(WaterLevelExtreme) AndAlso WaterLevelExtreme.JupiterId <> "" Then
          If Watlevel.EXTREMES <> WaterLevelExtreme.JupiterId Then Return False
        End If
        ' In the other mode the extreme is checked only when it maps; a level on one side and a
        ' missing value on the other is a difference.
        If Watlevel.WATERLEVEL > -900 AndAlso Depth < -900 Then Return False
        If Watlevel.WATERLEVEL < -900 AndAlso Depth > -900 Then Return False
      End If

      If Watlevel.INTAKENO <> Intake.IntakeNo Then Return False

      If nz(Watlevel.PROJECT, "ANDET") <> nz(ProjectCode, "ANDET") Then Return False
      If QualityId <> "" AndAlso Watlevel.QUALITY <> QualityId Then Return False

      ' FlatString is applied to both remarks, and SaveToJupiter also writes the remark through
      ' FlatString, so the two sides are compared in the same form.
      If FlatString(Watlevel.REMARK) <> FlatString(Description) Then Return False

      Dim WaterLevelSituation As WaterLevelSituation = Project.ProjectList.WaterLevelSituations.Find(WaterLevelSituation.FindBySituationId(SituationId))
      If Not IsNothing(WaterLevelSituation) AndAlso WaterLevelSituation.JupiterId <> "" Then
        ' nz with 0 and -999 is applied to the record's situation before it is compared with the
        ' mapped JupiterId. With no mapping, the record must give 0 after nz.
        If nz(Watlevel.SITUATION, 0, -999) <> WaterLevelSituation.JupiterId Then Return False
      Else
        If nz(Watlevel.SITUATION, 0, -999) <> 0 Then Return False
      End If

      ' The record's time goes through nz with 1899-01-01 and 1900-01-01 before the compare;
      ' LoadFromJupiter reads TIMEOFMEAS the same way.
      If nz(Watlevel.TIMEOFMEAS, #1/1/1899#, #1/1/1900#) <> Time Then Return False
      If Watlevel.VERTICAREF <> VerticalRefId Then Return False

      ' Round numbers are compared only when both are positive, so a missing round on either side
      ' is ignored.
      If Watlevel.WATLEVELROUNDNO > 0 AndAlso RoundNo > 0 Then
        If Watlevel.WATLEVELROUNDNO <> RoundNo Then Return False
      End If

      ' For reference point K the sea level value is checked first, then the level, each within
      ' 0.01 of reference minus depth.
      If nz(Watlevel.REFPOINT, "T") = "K" And Watlevel.EXTREMES <> "T" Then
        If Watlevel.WATLEVMSL > -900 Then
          If Depth > -900 AndAlso Math.Abs(Watlevel.WATLEVMSL - (nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth)) > 0.01 Then Return False
        ElseIf Watlevel.WATERLEVEL > -900 Then
          If Depth > -900 AndAlso Math.Abs(Watlevel.WATERLEVEL - (nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth)) > 0.01 Then Return False
        End If
      ElseIf nz(Watlevel.REFPOINT, "T") = "T" And Watlevel.EXTREMES <> "T" Then
        ' For reference point T a record is accepted when its level is within 0.015 of the depth
        ' or its sea level value is within 0.015 of reference minus depth; otherwise the level is
        ' checked against the depth shifted by the gap between reference and Z1.
        If Math.Abs(Watlevel.WATERLEVEL - Depth) < 0.015 Then
          'Se bater bem os valores está OK!
        ElseIf Depth > -900 AndAlso Math.Abs(Watlevel.WATLEVMSL - (nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Depth)) < 0.015 Then
        Else
          If Depth > -900 AndAlso Point.Z1 > -900 Then
            ' Example: reference 26.5, Z1 26.0 and depth 4.8 give 4.8 - 0.5 = 4.3, which the
            ' record's level must match within 0.01.
            Dim WaterLevelGeoGIS As Single = Depth - (nz(ReferenceLevel, nz(Intake.ReferenceLevel, Point.Z1, -999), -999) - Point.Z1)
            If Math.Abs(Watlevel.WATERLEVEL - WaterLevelGeoGIS) > 0.01 Then Return False
          End If
        End If
      End If

      Return True

    Catch ex As Exception

      MsgBox(ex.ToString)
      Return False

    End Try

  End Function

  ''' <summary>
  ''' Predicate builders for List.Find and similar calls; each captures its arguments in a lambda.
  ''' </summary>
  Public Shared Function FindByValueId(ByVal ValueId As Guid) As Predicate(Of WaterLevel)

    Return Function(WaterLevel As WaterLevel) ValueId = WaterLevel.ValueId

  End Function
  Public Shared Function FindByJupiterGuid(ByVal JupiterGuid As Guid) As Predicate(Of WaterLevel)

    Return Function(WaterLevel As WaterLevel) JupiterGuid = WaterLevel.JupiterGuid

  End Function
  Public Shared Function FindByTime(ByVal Time As Date, ByVal SituationId As String) As Predicate(Of WaterLevel)

    ' Both time and SituationId must be equal, and SituationId is compared case-insensitively
    ' under Option Compare Text.
    Return Function(WaterLevel As WaterLevel) Time = WaterLevel.Time And SituationId = WaterLevel.SituationId

  End Function
  Public Shared Function FindByTime(ByVal Time As Date, ByVal Tolerance1 As Integer, ByVal Tolerance2 As Integer) As Predicate(Of WaterLevel)

    ' Matches when the whole-day difference from Time, as DateDiff counts it, lies strictly
    ' between the two tolerances. Example: -1 and 1 accept only a difference of 0.
    Return Function(WaterLevel As WaterLevel) DateDiff(DateInterval.Day, Time, WaterLevel.Time) > Tolerance1 AndAlso DateDiff(DateInterval.Day, Time, WaterLevel.Time) < Tolerance2

  End Function
  Public Shared Function FindByDateInterval(ByVal Date1 As Date, ByVal Date2 As Date) As Predicate(Of WaterLevel)

    ' The interval is half-open: a measurement exactly at Date1 matches, one exactly at Date2 does
    ' not.
    Return Function(WaterLevel As WaterLevel) WaterLevel.Time >= Date1 AndAlso WaterLevel.Time < Date2

  End Function

End Class
