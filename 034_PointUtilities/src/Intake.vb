' Wraps one intake row of a point's data set as an object. Load copies the row's columns into
' fields and builds the child measuring-point, water-level, pumping-test and grouting objects from
' related rows; UpdateRow writes the fields back. The SaveToJupiter and LoadFromJupiter overloads
' move values between those fields and JupiterUtilities3 intake, screen and casing objects.
' EqualJupiter compares the two sides and logs the first difference it finds, while three
' water-level methods create or split measuring points and push their levels onto recorded water
' levels. Point and Project must be set before Load, because Load reads the point's data set and
' the project's material list. Option Compare Text makes every string comparison in this file
' ignore case, including the "ja"/"Ja" checks and the Setup = "DK" tests.
Option Compare Text

Imports Utilities
Imports JupiterUtilities3
Imports LogUtilities
Imports DBUtilities

''' <summary>
''' Every Load, UpdateRow, SetDataSource and Delete call reads or writes DataRow, a member this
''' class does not declare, so an instance mirrors exactly the row it currently holds.
''' </summary>
Public Class Intake
    Inherits PointUtilities.PointObject

    ''' <summary>
    ''' Key of the owning point; the new-row constructor and LoadNew copy it from Point.PointId, and
    ''' UpdateRow and UpdateRowKeys write it to the PointId column.
    ''' </summary>
    Public _PointId As System.Guid
    ''' <summary>
    ''' Own key. A new row gets a fresh Guid, and Copy with KeepKey restores this value after the
    ''' source row's key has overwritten it.
    ''' </summary>
    Public _IntakeId As System.Guid
    ''' <summary>
    ''' Free-text label. UpdateRow parses it into IntakeNo while IntakeNo is still -999 and the
    ''' label is numeric, and FindByIntake matches on it.
    ''' </summary>
    Public _Intake As String
    ''' <summary>
    ''' Across the numeric fields, -999 marks a value as not set: Load passes it as the fallback for
    ''' each column, and the save, compare and measuring-point methods skip or replace values equal
    ''' to it.
    ''' </summary>
    Public _IntakeNo As Integer
    Public _ScreenNo As Integer
    Public _StringNo As Integer
    Public _Description As String
    Public _Diameter As String
    ''' <summary>
    ''' Casing diameter in millimetres. Only positive values are written to casings, and -999 turns
    ''' off the casing diameter checks in EqualJupiter.
    ''' </summary>
    Public _Diametermm As Single
    ''' <summary>
    ''' Added to Point.Z1 to derive ReferenceLevel. Negated, it is the starting value for the first
    ''' casing's top.
    ''' </summary>
    Public _Top As Single
    ''' <summary>
    ''' Other intakes' Bottom on the same string can become this intake's casing top. Bottom is also
    ''' where the second casing ends.
    ''' </summary>
    Public _Bottom As Single
    ''' <summary>
    ''' When positive, EqualJupiter requires a second casing whose top equals Bottom minus this
    ''' distance.
    ''' </summary>
    Public _IntakeDistance As Single
    Public _IntakeLength As Single
    Public _IntakeWidth As Single
    Public _Material As String
    ''' <summary>
    ''' Depth1 and Depth2 are the screen's top and bottom as exchanged with the Jupiter screen.
    ''' Depth1 is also where the first casing ends.
    ''' </summary>
    Public _Depth1 As Single
    Public _Depth2 As Single
    Public _ScreenDiameter As String
    Public _ScreenDiametermm As Single
    Public _ScreenMaterial As String
    Public _LayerId As System.Guid
    Public _LayerIdList As String
    Public _TValue As Double
    Public _SValue As Double
    Public _AquiferTypeId As Integer
    Public _AquiferId As System.Guid
    Public _SpecificCapacity As Single
    Public _Efficiency As Single
    Public _BarometicEfficiency As Single
    Public _Reference As String
    ''' <summary>
    ''' Stays -999 until it is set or derived in UpdateRow. UpdateWaterLevelMP refuses to run while
    ''' it is below -998.
    ''' </summary>
    Public _ReferenceLevel As Single
    Public _ElevationMethod As String
    Public _VerticalPrecision As Single
    ''' <summary>
    ''' Start date for a new or updated measuring point. Dates before 1901 are treated as missing by
    ''' UpdateWaterLevelMP.
    ''' </summary>
    Public _VerticalDate As Date
    Public _Correction As Single
    Public _Correction2 As Single
    Public _TriggerLevel As Single
    Public _AmberLevel As Single
    Public _VerticalRefId As String
    Public _StartDate As Date
    Public _EndDate As Date
    Public _Closed As Boolean
    Public _AbandonMaterialId As System.Guid
    ''' <summary>
    ''' Saved as SOUNDABILITY "ja" when true. On load it is true only for that value, in any letter
    ''' case.
    ''' </summary>
    Public _WaterSounding As Boolean
    Public _WaterSoundingRemark As String
    Public _InnerDiametermm As Single
    Public _UsableForSampling As String
    ''' <summary>
    ''' JupiterId and the Jupiter Guids link this intake to its JupiterUtilities3 intake, screen and
    ''' casing records. LoadFromJupiter fills JupiterId, JupiterGuid and JupiterScreenGuid.
    ''' </summary>
    Public _JupiterId As Long
    Public _JupiterGuid As System.Guid
    Public _JupiterScreenGuid As System.Guid
    Public _JupiterCasingGuid As System.Guid
    Public _JupiterCasingGuid2 As System.Guid
    Public _DataSourceId As System.Guid
    ''' <summary>
    ''' Set by the constructors and LoadNew before Load runs, because Load reads Project.ProjectList
    ''' and Point.PointDataSet.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    ''' <summary>
    ''' These lists start empty. Load appends one object per related child row, and the
    ''' measuring-point methods add new entries to WaterLevelMPs.
    ''' </summary>
    Public WaterLevelMPs As New List(Of WaterLevelMP)
    Public WaterLevelAmberValues As New List(Of WaterLevelAmberValue)
    Public WaterLevels As New List(Of WaterLevel)
    Public PumpingTests As New List(Of PumpingTest)
    ''' <summary>
    ''' CMaterial and SMaterial are the PointMaterial entries that Load matches to Material and
    ''' ScreenMaterial. While one is Nothing, that material is neither saved to nor compared with
    ''' Jupiter.
    ''' </summary>
    Public CMaterial As PointMaterial
    Public SMaterial As PointMaterial
    Public IntakeAbandonGrouting As New List(Of IntakeAbandonGrout)

    ''' <summary>
    ''' Each property below only reads or writes its public backing field. Nothing is validated, and
    ''' the row changes only when UpdateRow or UpdateRowKeys runs.
    ''' </summary>
    Public Property PointId() As System.Guid
        Get
            Return _PointId
        End Get
        Set(ByVal value As System.Guid)
            _PointId = value
        End Set
    End Property

    Public Property IntakeId() As System.Guid
        Get
            Return _IntakeId
        End Get
        Set(ByVal value As System.Guid)
            _IntakeId = value
        End Set
    End Property

    Public Property Intake() As String
        Get
            Return _Intake
        End Get
        Set(ByVal value As String)
            _Intake = value
        End Set
    End Property

    Public Property IntakeNo() As Integer
        Get
            Return _IntakeNo
        End Get
        Set(ByVal value As Integer)
            _IntakeNo = value
        End Set
    End Property

    Public Property ScreenNo() As Integer
        Get
            Return _ScreenNo
        End Get
        Set(ByVal value As Integer)
            _ScreenNo = value
        End Set
    End Property

    Public Property StringNo() As Integer
        Get
            Return _StringNo
        End Get
        Set(ByVal value As Integer)
            _StringNo = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property Diameter() As String
        Get
            Return _Diameter
        End Get
        Set(ByVal value As String)
            _Diameter = value
        End Set
    End Property

    Public Property Diametermm() As Single
        Get
            Return _Diametermm
        End Get
        Set(ByVal value As Single)
            _Diametermm = value
        End Set
    End Property

    Public Property Top() As Single
        Get
            Return _Top
        End Get
        Set(ByVal value As Single)
            _Top = value
        End Set
    End Property

    Public Property Bottom() As Single
        Get
            Return _Bottom
        End Get
        Set(ByVal value As Single)
            _Bottom = value
        End Set
    End Property

    Public Property IntakeDistance() As Single
        Get
            Return _IntakeDistance
        End Get
        Set(ByVal value As Single)
            _IntakeDistance = value
        End Set
    End Property

    Public Property IntakeLength() As Single
        Get
            Return _IntakeLength
        End Get
        Set(ByVal value As Single)
            _IntakeLength = value
        End Set
    End Property

    Public Property IntakeWidth() As Single
        Get
            Return _IntakeWidth
        End Get
        Set(ByVal value As Single)
            _IntakeWidth = value
        End Set
    End Property

    Public Property Material() As String
        Get
            Return _Material
        End Get
        Set(ByVal value As String)
            _Material = value
        End Set
    End Property

    Public Property Depth1() As Single
        Get
            Return _Depth1
        End Get
        Set(ByVal value As Single)
            _Depth1 = value
        End Set
    End Property

    Public Property Depth2() As Single
        Get
            Return _Depth2
        End Get
        Set(ByVal value As Single)
            _Depth2 = value
        End Set
    End Property

    Public Property ScreenDiameter() As String
        Get
            Return _ScreenDiameter
        End Get
        Set(ByVal value As String)
            _ScreenDiameter = value
        End Set
    End Property

    Public Property ScreenDiametermm() As Single
        Get
            Return _ScreenDiametermm
        End Get
        Set(ByVal value As Single)
            _ScreenDiametermm = value
        End Set
    End Property

    Public Property ScreenMaterial() As String
        Get
            Return _ScreenMaterial
        End Get
        Set(ByVal value As String)
            _ScreenMaterial = value
        End Set
    End Property

    Public Property LayerId() As System.Guid
        Get
            Return _LayerId
        End Get
        Set(ByVal value As System.Guid)
            _LayerId = value
        End Set
    End Property

    Public Property LayerIdList() As String
        Get
            Return _LayerIdList
        End Get
        Set(ByVal value As String)
            _LayerIdList = value
        End Set
    End Property

    Public Property TValue() As Double
        Get
            Return _TValue
        End Get
        Set(ByVal value As Double)
            _TValue = value
        End Set
    End Property

    Public Property SValue() As Double
        Get
            Return _SValue
        End Get
        Set(ByVal value As Double)
            _SValue = value
        End Set
    End Property

    Public Property AquiferTypeId() As Integer
        Get
            Return _AquiferTypeId
        End Get
        Set(ByVal value As Integer)
            _AquiferTypeId = value
        End Set
    End Property

    Public Property AquiferId() As System.Guid
        Get
            Return _AquiferId
        End Get
        Set(ByVal value As System.Guid)
            _AquiferId = value
        End Set
    End Property

    Public Property SpecificCapacity() As Single
        Get
            Return _SpecificCapacity
        End Get
        Set(ByVal value As Single)
            _SpecificCapacity = value
        End Set
    End Property

    Public Property Efficiency() As Single
        Get
            Return _Efficiency
        End Get
        Set(ByVal value As Single)
            _Efficiency = value
        End Set
    End Property

    Public Property BarometicEfficiency() As Single
        Get
            Return _BarometicEfficiency
        End Get
        Set(ByVal value As Single)
            _BarometicEfficiency = value
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return _Reference
        End Get
        Set(ByVal value As String)
            _Reference = value
        End Set
    End Property

    Public Property ReferenceLevel() As Single
        Get
            Return _ReferenceLevel
        End Get
        Set(ByVal value As Single)
            _ReferenceLevel = value
        End Set
    End Property

    Public Property ElevationMethod() As String
        Get
            Return _ElevationMethod
        End Get
        Set(ByVal value As String)
            _ElevationMethod = value
        End Set
    End Property

    Public Property VerticalPrecision() As Single
        Get
            Return _VerticalPrecision
        End Get
        Set(ByVal value As Single)
            _VerticalPrecision = value
        End Set
    End Property

    Public Property VerticalDate() As Date
        Get
            Return _VerticalDate
        End Get
        Set(ByVal value As Date)
            _VerticalDate = value
        End Set
    End Property

    Public Property Correction() As Single
        Get
            Return _Correction
        End Get
        Set(ByVal value As Single)
            _Correction = value
        End Set
    End Property

    Public Property Correction2() As Single
        Get
            Return _Correction2
        End Get
        Set(ByVal value As Single)
            _Correction2 = value
        End Set
    End Property

    Public Property TriggerLevel() As Single
        Get
            Return _TriggerLevel
        End Get
        Set(ByVal value As Single)
            _TriggerLevel = value
        End Set
    End Property

    Public Property AmberLevel() As Single
        Get
            Return _AmberLevel
        End Get
        Set(ByVal value As Single)
            _AmberLevel = value
        End Set
    End Property

    Public Property VerticalRefId() As String
        Get
            Return _VerticalRefId
        End Get
        Set(ByVal value As String)
            _VerticalRefId = value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return _StartDate
        End Get
        Set(ByVal value As Date)
            _StartDate = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return _EndDate
        End Get
        Set(ByVal value As Date)
            _EndDate = value
        End Set
    End Property

    Public Property Closed() As Boolean
        Get
            Return _Closed
        End Get
        Set(ByVal value As Boolean)
            _Closed = value
        End Set
    End Property

    Public Property AbandonMaterialId() As System.Guid
        Get
            Return _AbandonMaterialId
        End Get
        Set(ByVal value As System.Guid)
            _AbandonMaterialId = value
        End Set
    End Property

    Public Property WaterSounding() As Boolean
        Get
            Return _WaterSounding
        End Get
        Set(ByVal value As Boolean)
            _WaterSounding = value
        End Set
    End Property

    Public Property WaterSoundingRemark() As String
        Get
            Return _WaterSoundingRemark
        End Get
        Set(ByVal value As String)
            _WaterSoundingRemark = value
        End Set
    End Property

    Public Property InnerDiametermm() As Single
        Get
            Return _InnerDiametermm
        End Get
        Set(ByVal value As Single)
            _InnerDiametermm = value
        End Set
    End Property

    Public Property UsableForSampling() As String
        Get
            Return _UsableForSampling
        End Get
        Set(ByVal value As String)
            _UsableForSampling = value
        End Set
    End Property

    Public Property JupiterId() As Long
        Get
            Return _JupiterId
        End Get
        Set(ByVal value As Long)
            _JupiterId = value
        End Set
    End Property

    Public Property JupiterGuid() As System.Guid
        Get
            Return _JupiterGuid
        End Get
        Set(ByVal value As System.Guid)
            _JupiterGuid = value
        End Set
    End Property

    Public Property JupiterScreenGuid() As System.Guid
        Get
            Return _JupiterScreenGuid
        End Get
        Set(ByVal value As System.Guid)
            _JupiterScreenGuid = value
        End Set
    End Property

    Public Property JupiterCasingGuid() As System.Guid
        Get
            Return _JupiterCasingGuid
        End Get
        Set(ByVal value As System.Guid)
            _JupiterCasingGuid = value
        End Set
    End Property

    Public Property JupiterCasingGuid2() As System.Guid
        Get
            Return _JupiterCasingGuid2
        End Get
        Set(ByVal value As System.Guid)
            _JupiterCasingGuid2 = value
        End Set
    End Property

    Public Property DataSourceId() As System.Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As System.Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves Point, Project and the row unset. Call LoadNew before any method that touches the
    ''' row.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps a row that already exists. Point and Project are assigned first because Load reads
    ''' both.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)

        Try

            Me.Point = Point

            Project = Point.Project

            Me.DataRow = DataRow

            Load(Me.DataRow)

        Catch ex As Exception
            ' Like every method here, it catches all exceptions and shows them in a message box.
            ' The caller never sees the failure, and the object may be left partly filled.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new row and attaches it to the table. A Guid parameter left at its default of
    ''' Nothing holds Guid.Empty.
    ''' </summary>
    Public Sub New(ByVal Point As Point, Optional ByVal IntakeId As System.Guid = Nothing)

        Try

            Me.Point = Point

            Project = Point.Project

            ' NewRow returns a detached row with the table's schema and defaults, so the Load call
            ' that follows reads those defaults rather than stored data.
            DataRow = Me.Point.PointDataSet.IntakesDataTab.NewRow

            ' Load must run before the keys are assigned, because it overwrites every field from
            ' the row.
            Load(DataRow)

            Me.PointId = Me.Point.PointId

            Me.IntakeId = nz(IntakeId, Guid.NewGuid, Guid.Empty)

            ' UpdateRow runs before Rows.Add so that the row enters the table already carrying its
            ' PointId and IntakeId instead of the values NewRow gave it.
            UpdateRow()

            Me.Point.PointDataSet.IntakesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as the new-row constructor, for an instance made with New(), except that the key
    ''' is always a fresh Guid.
    ''' </summary>
    Public Sub LoadNew(ByVal Point As Point)

        Try

            Me.Point = Point

            Project = Point.Project

            DataRow = Me.Point.PointDataSet.IntakesDataTab.NewRow

            Load(DataRow)

            Me.PointId = Me.Point.PointId

            Me.IntakeId = Guid.NewGuid

            UpdateRow()

            Me.Point.PointDataSet.IntakesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies another intake's row into this one and reloads the fields. With KeepKey False, this
    ''' object also takes over the source's PointId and IntakeId.
    ''' </summary>
    Public Sub Copy(ByVal Intake As Intake, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            ' The own keys are saved before CopyDataRow replaces them, so that KeepKey can put
            ' them back.
            Dim TempPointId As System.Guid = Me.PointId
            Dim TempIntakeId As System.Guid = Me.IntakeId

            dbMisc.CopyDataRow(Intake.DataRow, Me.DataRow, OverwriteIfNull)

            ' Load runs again so that the fields match the copied row. It also appends child
            ' objects for the row's related rows.
            Load(Me.DataRow)

            If KeepKey = True Then

                Me.PointId = TempPointId
                Me.IntakeId = TempIntakeId

                ' Writes back only the identifying columns, so the other copied columns stay as
                ' copied. IntakeNo, ScreenNo, StringNo and the Jupiter ids are written with the
                ' values Load just read from the copy.
                UpdateRowKeys()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the data source in both the field and the row without a full UpdateRow, so no other
    ''' column changes.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As System.Guid)

        Try

            Me.DataSourceId = DataSourceId

            DataRow.Item("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' DataRow.Delete removes a row that was only added and marks any other row Deleted until
    ''' changes are accepted. This object and its child lists are left as they are.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads each column into its field, handing nz a fallback of -999, an empty string,
    ''' Guid.Empty, the fallback date or False. It then resolves the two materials and builds the
    ''' child objects. Project and Point must already be set.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            PointId = nz(DataRow.Item("PointId"), Guid.Empty)
            IntakeId = nz(DataRow.Item("IntakeId"), Guid.Empty)
            Intake = nz(DataRow.Item("Intake"), "")
            IntakeNo = nz(DataRow.Item("IntakeNo"), -999)
            ScreenNo = nz(DataRow.Item("ScreenNo"), -999)
            StringNo = nz(DataRow.Item("StringNo"), -999)
            Description = nz(DataRow.Item("Description"), "")
            Diameter = nz(DataRow.Item("Diameter"), "")
            Diametermm = nz(DataRow.Item("Diametermm"), -999)
            Top = nz(DataRow.Item("Top"), -999)
            Bottom = nz(DataRow.Item("Bottom"), -999)
            IntakeDistance = nz(DataRow.Item("IntakeDistance"), -999)
            IntakeLength = nz(DataRow.Item("IntakeLength"), -999)
            IntakeWidth = nz(DataRow.Item("IntakeWidth"), -999)
            Material = nz(DataRow.Item("Material"), "")
            Depth1 = nz(DataRow.Item("Depth1"), -999)
            Depth2 = nz(DataRow.Item("Depth2"), -999)
            ScreenDiameter = nz(DataRow.Item("ScreenDiameter"), "")
            ScreenDiametermm = nz(DataRow.Item("ScreenDiametermm"), -999)
            ScreenMaterial = nz(DataRow.Item("ScreenMaterial"), "")
            LayerId = nz(DataRow.Item("LayerId"), Guid.Empty)
            LayerIdList = nz(DataRow.Item("LayerIdList"), "")
            TValue = nz(DataRow.Item("TValue"), -999)
            SValue = nz(DataRow.Item("SValue"), -999)
            AquiferTypeId = nz(DataRow.Item("AquiferTypeId"), -999)
            AquiferId = nz(DataRow.Item("AquiferId"), Guid.Empty)
            SpecificCapacity = nz(DataRow.Item("SpecificCapacity"), -999)
            Efficiency = nz(DataRow.Item("Efficiency"), -999)
            BarometicEfficiency = nz(DataRow.Item("BarometicEfficiency"), -999)
            Reference = nz(DataRow.Item("Reference"), "")
            ReferenceLevel = nz(DataRow.Item("ReferenceLevel"), -999)
            ElevationMethod = nz(DataRow.Item("ElevationMethod"), "")
            VerticalPrecision = nz(DataRow.Item("VerticalPrecision"), -999)
            VerticalDate = nz(DataRow.Item("VerticalDate"), #1/1/1900#)
            Correction = nz(DataRow.Item("Correction"), -999)
            Correction2 = nz(DataRow.Item("Correction2"), -999)
            TriggerLevel = nz(DataRow.Item("TriggerLevel"), -999)
            AmberLevel = nz(DataRow.Item("AmberLevel"), -999)
            VerticalRefId = nz(DataRow.Item("VerticalRefId"), "")
            StartDate = nz(DataRow.Item("StartDate"), #1/1/1900#)
            ' The column is spelled Enddate here and in UpdateRow. DataRow lookup by name falls
            ' back to a case-insensitive match when only one column fits.
            EndDate = nz(DataRow.Item("Enddate"), #1/1/1900#)
            Closed = nz(DataRow.Item("Closed"), False)
            AbandonMaterialId = nz(DataRow.Item("AbandonMaterialId"), Guid.Empty)
            WaterSounding = nz(DataRow.Item("WaterSounding"), False)
            WaterSoundingRemark = nz(DataRow.Item("WaterSoundingRemark"), "")
            InnerDiametermm = nz(DataRow.Item("InnerDiametermm"), -999)
            UsableForSampling = nz(DataRow.Item("UsableForSampling"), "")
            JupiterId = nz(DataRow.Item("JupiterId"), -999)
            JupiterGuid = nz(DataRow.Item("JupiterGuid"), Guid.Empty)
            JupiterScreenGuid = nz(DataRow.Item("JupiterScreenGuid"), Guid.Empty)
            JupiterCasingGuid = nz(DataRow.Item("JupiterCasingGuid"), Guid.Empty)
            JupiterCasingGuid2 = nz(DataRow.Item("JupiterCasingGuid2"), Guid.Empty)
            DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)

            ' Both material lookups need the project's material list. List.Find returns Nothing
            ' when no entry matches, so either material can end up Nothing.
            If Not IsNothing(Project.ProjectList) AndAlso Not IsNothing(Project.ProjectList.PointMaterials) Then
                CMaterial = Project.ProjectList.PointMaterials.Find(PointMaterial.FindByMaterial(Project.Setup, Material))
            Else
                CMaterial = Nothing
            End If

            If Not IsNothing(Project.ProjectList) AndAlso Not IsNothing(Project.ProjectList.PointMaterials) Then
                SMaterial = Project.ProjectList.PointMaterials.Find(PointMaterial.FindByMaterial(Project.Setup, ScreenMaterial))
            Else
                SMaterial = Nothing
            End If

            ' Each child list is built only if its table exists in the point's data set.
            ' GetChildRows needs the named relation to exist; if it does not, it throws and every
            ' later loading step is skipped.
            If Not IsNothing(Point.PointDataSet.WaterLevelMPsDataTab) Then
                Dim ChildRows As DataRow() = DataRow.GetChildRows("IntakeWaterLevelMPs")
                Dim ChildRow As DataRow
                For Each ChildRow In ChildRows
                    WaterLevelMPs.Add(New PointUtilities.WaterLevelMP(Me, ChildRow))
                Next
            End If

            If Not IsNothing(Point.PointDataSet.WaterLevelAmberValuesDataTab) Then
                Dim ChildRows As DataRow() = DataRow.GetChildRows("IntakeWaterLevelAmberValues")
                Dim ChildRow As DataRow
                For Each ChildRow In ChildRows
                    WaterLevelAmberValues.Add(New PointUtilities.WaterLevelAmberValue(Me, ChildRow))
                Next
            End If

            If Not IsNothing(Point.PointDataSet.WaterLevelsDataTab) Then
                Dim ChildRows As DataRow() = DataRow.GetChildRows("IntakeWaterLevels")
                Dim ChildRow As DataRow
                For Each ChildRow In ChildRows
                    WaterLevels.Add(New PointUtilities.WaterLevel(Me, ChildRow))
                Next
            End If

            If Not IsNothing(Point.PointDataSet.PumpingTestsDataTab) Then
                Dim ChildRows As DataRow() = DataRow.GetChildRows("IntakePumpingTests")
                Dim ChildRow As DataRow
                For Each ChildRow In ChildRows
                    PumpingTests.Add(New PumpingTest(Me, ChildRow))
                Next
            End If

            If Not IsNothing(Point.PointDataSet.IntakeAbandonGroutingDataTab) Then
                Dim ChildRows As DataRow() = DataRow.GetChildRows("IntakeAbandonGrouting")
                Dim ChildRow As DataRow
                For Each ChildRow In ChildRows
                    IntakeAbandonGrouting.Add(New PointUtilities.IntakeAbandonGrout(Me, ChildRow))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes only the two keys, the intake, screen and string numbers, and the Jupiter links. Copy
    ''' relies on this to restore its own identity without disturbing the copied data.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try

            DataRow.Item("PointId") = nulv(PointId, Guid.Empty)
            DataRow.Item("IntakeId") = nulv(IntakeId, Guid.Empty)

            DataRow.Item("IntakeNo") = nulv(IntakeNo, -999)
            DataRow.Item("ScreenNo") = nulv(ScreenNo, -999)
            DataRow.Item("StringNo") = nulv(StringNo, -999)

            DataRow.Item("JupiterId") = nulv(JupiterId, -999)
            DataRow.Item("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
            DataRow.Item("JupiterScreenGuid") = nulv(JupiterScreenGuid, Guid.Empty)
            DataRow.Item("JupiterCasingGuid") = nulv(JupiterCasingGuid, Guid.Empty)
            DataRow.Item("JupiterCasingGuid2") = nulv(JupiterCasingGuid2, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every field back into the row after deriving two values. Closed and WaterSounding are
    ''' written as plain Booleans; every other field goes through nulv with the same -999, empty,
    ''' Guid.Empty or fallback-date value that Load uses.
    ''' </summary>
    Public Sub UpdateRow()
        Try

            ' Fills IntakeNo from a numeric label: "3" gives 3, and CInt rounds "2.7" to 3. A
            ' label too large for Integer throws, and this inner Try discards the error so the row
            ' is still written.
            Try
                If IntakeNo = -999 AndAlso IsNumeric(Intake) Then IntakeNo = CInt(Intake)
            Catch ex As Exception
            End Try

            ' Derives a missing ReferenceLevel when the point has a Z1, by adding the value nz
            ' gives for Top. For example, Z1 12.5 with an offset of 0.3 gives 12.8. The derived
            ' level stays in the field and is written below.
            If ReferenceLevel = -999 AndAlso Not Point.Z1 = -999 Then ReferenceLevel = Point.Z1 + nz(Top, 0, -999)

            DataRow.Item("PointId") = nulv(PointId, Guid.Empty)
            DataRow.Item("IntakeId") = nulv(IntakeId, Guid.Empty)
            DataRow.Item("Intake") = nulv(Intake, "")

            DataRow.Item("IntakeNo") = nulv(IntakeNo, -999)
            DataRow.Item("ScreenNo") = nulv(ScreenNo, -999)
            DataRow.Item("StringNo") = nulv(StringNo, -999)
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("Diameter") = nulv(Diameter, "")
            DataRow.Item("Diametermm") = nulv(Diametermm, -999)
            DataRow.Item("Top") = nulv(Top, -999)
            DataRow.Item("Bottom") = nulv(Bottom, -999)
            DataRow.Item("IntakeDistance") = nulv(IntakeDistance, -999)
            DataRow.Item("IntakeLength") = nulv(IntakeLength, -999)
            DataRow.Item("IntakeWidth") = nulv(IntakeWidth, -999)
            DataRow.Item("Material") = nulv(Material, "")
            DataRow.Item("Depth1") = nulv(Depth1, -999)
            DataRow.Item("Depth2") = nulv(Depth2, -999)
            DataRow.Item("ScreenDiameter") = nulv(ScreenDiameter, "")
            DataRow.Item("ScreenDiametermm") = nulv(ScreenDiametermm, -999)
            DataRow.Item("ScreenMaterial") = nulv(ScreenMaterial, "")
            DataRow.Item("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow.Item("LayerIdList") = nulv(LayerIdList, "")
            DataRow.Item("TValue") = nulv(TValue, -999)
            DataRow.Item("SValue") = nulv(SValue, -999)
            DataRow.Item("AquiferTypeId") = nulv(AquiferTypeId, -999)
            DataRow.Item("AquiferId") = nulv(AquiferId, Guid.Empty)
            DataRow.Item("SpecificCapacity") = nulv(SpecificCapacity, -999)
            DataRow.Item("Efficiency") = nulv(Efficiency, -999)
            DataRow.Item("BarometicEfficiency") = nulv(BarometicEfficiency, -999)
            DataRow.Item("Reference") = nulv(Reference, "")
            DataRow.Item("ReferenceLevel") = nulv(ReferenceLevel, -999)
            DataRow.Item("ElevationMethod") = nulv(ElevationMethod, "")
            DataRow.Item("VerticalPrecision") = nulv(VerticalPrecision, -999)
            DataRow.Item("VerticalDate") = nulv(VerticalDate, #1/1/1900#)
            DataRow.Item("Correction") = nulv(Correction, -999)
            DataRow.Item("Correction2") = nulv(Correction2, -999)
            DataRow.Item("TriggerLevel") = nulv(TriggerLevel, -999)
            DataRow.Item("AmberLevel") = nulv(AmberLevel, -999)

            DataRow.Item("VerticalRefId") = nulv(VerticalRefId, "")
            DataRow.Item("StartDate") = nulv(StartDate, #1/1/1900#)
            DataRow.Item("Enddate") = nulv(EndDate, #1/1/1900#)
            DataRow.Item("Closed") = Closed
            DataRow.Item("AbandonMaterialId") = nulv(AbandonMaterialId, Guid.Empty)
            DataRow.Item("WaterSounding") = WaterSounding
            DataRow.Item("WaterSoundingRemark") = nulv(WaterSoundingRemark, "")

            DataRow.Item("InnerDiametermm") = nulv(InnerDiametermm, -999)

            DataRow.Item("UsableForSampling") = nulv(UsableForSampling, "")

            DataRow.Item("JupiterId") = nulv(JupiterId, -999)
            DataRow.Item("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
            DataRow.Item("JupiterScreenGuid") = nulv(JupiterScreenGuid, Guid.Empty)
            DataRow.Item("JupiterCasingGuid") = nulv(JupiterCasingGuid, Guid.Empty)
            DataRow.Item("JupiterCasingGuid2") = nulv(JupiterCasingGuid2, Guid.Empty)

            DataRow.Item("DataSourceId") = nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies intake-level values onto a JupiterUtilities3 intake and commits them with that
    ''' object's UpdateRow.
    ''' </summary>
    Public Sub SaveToJupiter(ByRef Intake As JupiterUtilities3.Intake)

        Try

            Intake.INTAKENO = IntakeNo
            Intake.SPECIALUSABLE = UsableForSampling
            ' SOUNDABILITY becomes "ja" when the intake is soundable, and "nej" only when it is
            ' not soundable and a remark exists. In every other case the target keeps its current
            ' value.
            If WaterSounding = True Then Intake.SOUNDABILITY = "ja"
            If WaterSounding = False AndAlso WaterSoundingRemark <> "" Then Intake.SOUNDABILITY = "nej"
            ' Falls back to Description through nz and flattens the text with FlatString.
            ' EqualJupiter builds the same expression, so change both together.
            Intake.SOUNDABILITYREMARK = FlatString(nz(WaterSoundingRemark, Description))
            ' Only positive diameters are sent, so -999 never reaches the Jupiter intake.
            If InnerDiametermm > 0 Then Intake.SOUNDTUBEINSIDEDIAM = InnerDiametermm
            Intake.STRINGNO = nz(StringNo, Intake.INTAKENO, -999)

            Intake.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the screen's depths, diameter, slot width, dates and material onto a
    ''' JupiterUtilities3 screen and commits them.
    ''' </summary>
    Public Sub SaveToJupiter(ByRef Screen As JupiterUtilities3.Screen)

        Try

            Screen.INTAKENO = IntakeNo
            Screen.SCREENNO = nz(ScreenNo, IntakeNo, -999)
            ' EqualJupiter later compares these two depths against the screen with a 0.01
            ' tolerance.
            Screen.TOP = nz(Depth1, 0, -999)
            Screen.BOTTOM = nz(Depth2, 0.01, -999)

            ' Sent only when positive. DIAMETER and DIAMETERMM receive the same millimetre figure.
            If ScreenDiametermm > 0 Then
                Screen.DIAMETERMM = ScreenDiametermm
                Screen.DIAMETER = ScreenDiametermm
                Screen.UNIT = "MM"
            End If

            Screen.SLOTOPENIN = IntakeWidth

            Screen.UNIT = "MM"
            Screen.STARTDATE = StartDate
            Screen.ENDDATE = EndDate

            ' The screen's material is set to the matched material's JupiterId, and only when Load
            ' found a match.
            If Not IsNothing(SMaterial) Then Screen.MATERIAL = SMaterial.JupiterId

            Screen.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the first casing, which runs from the casing top found below down to the screen top,
    ''' Depth1.
    ''' </summary>
    Public Sub SaveToJupiter(ByRef Casing As JupiterUtilities3.Casing)

        Try

            ' The casing's current CASINGNO is passed to nz ahead of IntakeNo.
            Casing.CASINGNO = nz(Casing.CASINGNO, IntakeNo, -999)
            Casing.STRINGNO = nz(StringNo, IntakeNo, -999)
            ' CasingTop starts as the negated value nz gives for Top. The loop moves it to the
            ' Bottom of another intake on the same string whose Bottom lies between this intake's
            ' Top and Depth1. Example: intake A has Bottom 2; intake B has Top 0 and Depth1 3; B's
            ' casing top becomes 2. When several intakes qualify, the last one in Point.Intakes
            ' wins. EqualJupiter repeats this search, so change both together.
            Dim CasingTop As Double = -1 * nz(Top, 0, -999)

            For Each PointIntake As Intake In Point.Intakes
                If PointIntake.StringNo = StringNo AndAlso
                    Not PointIntake.IntakeId = IntakeId AndAlso
                    PointIntake.Bottom < Depth1 Then
                    If PointIntake.Bottom > Top Then CasingTop = PointIntake.Bottom
                End If
            Next

            Casing.TOP = CasingTop
            Casing.BOTTOM = nz(Depth1, 0.01, -999)

            ' A positive diameter is written. If the casing's unit is "C", that unit is kept and
            ' the value divided by 10 (110 mm gives 11); any other unit is replaced by MM.
            If Diametermm > 0 Then
                Casing.DIAMETERMM = Diametermm
                If Casing.UNIT = "C" Then
                    Casing.DIAMETER = Diametermm / 10
                Else
                    Casing.UNIT = "MM"
                    Casing.DIAMETER = Diametermm
                End If
            End If

            ' The casing material is written only when Load matched CMaterial.
            If Not IsNothing(CMaterial) Then Casing.MATERIAL = CMaterial.JupiterId

            Casing.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills a second casing below the screen, running from Depth2 down to Bottom, with the same
    ''' diameter and material rules as the first casing.
    ''' </summary>
    Public Sub SaveToJupiter2(ByRef Casing As JupiterUtilities3.Casing)

        Try

            ' The candidate number is IntakeNo + 10, so for intake 1 the two casings' candidate
            ' numbers are 1 and 11.
            Casing.CASINGNO = nz(Casing.CASINGNO, IntakeNo + 10, -999)
            Casing.STRINGNO = nz(StringNo, IntakeNo, -999)
            Casing.TOP = nz(Depth2, 0, -999)
            Casing.BOTTOM = nz(Bottom, 0.01, -999)

            If Diametermm > 0 Then
                Casing.DIAMETERMM = Diametermm
                If Casing.UNIT = "C" Then
                    Casing.DIAMETER = Diametermm / 10
                Else
                    Casing.UNIT = "MM"
                    Casing.DIAMETER = Diametermm
                End If
            End If

            If Not IsNothing(CMaterial) Then Casing.MATERIAL = CMaterial.JupiterId

            Casing.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Takes intake-level values from a JupiterUtilities3 intake and stores them in the row through
    ''' UpdateRow, which may also derive ReferenceLevel.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal Intake As JupiterUtilities3.Intake)

        Try

            JupiterId = Intake.INTAKEID
            ' GUIDORG is passed to nz ahead of GUID.
            JupiterGuid = nz(Intake.GUIDORG, Intake.GUID, Guid.Empty)
            ' The label becomes the intake number as text, which UpdateRow can parse back into
            ' IntakeNo.
            Me.Intake = Intake.INTAKENO
            IntakeNo = Intake.INTAKENO
            StringNo = Intake.STRINGNO
            UsableForSampling = Intake.SPECIALUSABLE
            ' Because of Option Compare Text, "ja" in any letter case counts as soundable.
            WaterSounding = (Intake.SOUNDABILITY = "ja")
            WaterSoundingRemark = Intake.SOUNDABILITYREMARK
            InnerDiametermm = Intake.SOUNDTUBEINSIDEDIAM

            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Takes screen values from a JupiterUtilities3 screen. Screen.Intake must be set; otherwise
    ''' reading STRINGNO throws and nothing after it is loaded.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal Screen As JupiterUtilities3.Screen, Optional ByVal Intake As String = "")

        Try

            JupiterGuid = Screen.GUID_INTAKE
            JupiterScreenGuid = Screen.GUID
            ScreenNo = Screen.SCREENNO
            IntakeNo = Screen.INTAKENO
            StringNo = Screen.Intake.STRINGNO

            ' The fallback label joins the intake and screen numbers with a dot, so intake 2,
            ' screen 1 gives "2.1".
            Me.Intake = nz(Intake, CStr(Screen.INTAKENO) & "." & CStr(Screen.SCREENNO))

            ' Top is reset to 0 for every screen loaded. Bottom and IntakeLength change only when
            ' the screen's values are above -999, while Depth1 and Depth2 are copied as they are.
            ' A screen with TOP 10 and BOTTOM 14 gives IntakeLength 4.
            Top = 0

            If Screen.BOTTOM > -999 Then Bottom = Screen.BOTTOM
            If Screen.TOP > -999 AndAlso Screen.BOTTOM > -999 Then IntakeLength = Screen.BOTTOM - Screen.TOP
            Depth1 = Screen.TOP
            Depth2 = Screen.BOTTOM
            ScreenDiametermm = Screen.DIAMETERMM

            ' GetDGUDate converts the screen's dates before they are stored.
            StartDate = GetDGUDate(Screen.STARTDATE)
            EndDate = GetDGUDate(Screen.ENDDATE)

            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Checks this intake against its Jupiter intake, screen and two casings, and returns False at
    ''' the first difference after logging a line with the point numbers and the reason. A missing
    ''' screen or first casing returns False without a log line. A missing second casing fails only
    ''' when IntakeDistance is positive. Local values left at -999 skip their checks, and any
    ''' exception shows a message and returns False.
    ''' </summary>
    Public Function EqualJupiter(ByVal Intake As JupiterUtilities3.Intake, ByVal Screen As JupiterUtilities3.Screen, ByVal Casing As JupiterUtilities3.Casing, ByVal Casing2 As JupiterUtilities3.Casing, ByVal LogFile As LogFile) As Boolean

        Try

            ' If no screen is given, the Jupiter intake's first screen is used.
            If IsNothing(Screen) AndAlso Not IsNothing(Intake) AndAlso Intake.Screens.Count > 0 Then Screen = Intake.Screens(0)

            If Not IsNothing(Intake) Then

                If Not IntakeNo = Intake.INTAKENO Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "Different IntakeNo")
                    Return False
                End If

                ' Uses the same nz expression that SaveToJupiter(Intake) writes as STRINGNO, so a
                ' freshly saved intake passes.
                If Not nz(StringNo, IntakeNo, -999) = Intake.STRINGNO Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "Different StringNo")
                    Return False
                End If

                If IsNothing(Screen) AndAlso
                    (Depth1 > 0 And Depth2) > 0 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "Screen missing")
                    Return False
                End If

                ' Must match the remark expression used in SaveToJupiter(Intake), or every saved
                ' intake would be reported as changed.
                If FlatString(nz(WaterSoundingRemark, Description)) <> FlatString(Intake.SOUNDABILITYREMARK) Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "Description updated")
                    Return False
                End If

                ' A blank usability never counts as a difference. Otherwise the trimmed value must
                ' equal SPECIALUSABLE, ignoring case.
                If Not Trim(UsableForSampling) = "" AndAlso
                    Not Trim(UsableForSampling) = Intake.SPECIALUSABLE Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "Usability updated")
                    Return False
                End If

                ' "Ja" matches the "ja" written on save because of Option Compare Text. A local
                ' False is not checked here.
                If WaterSounding = True AndAlso Not Intake.SOUNDABILITY = "Ja" Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "Soundability updated")
                    Return False
                End If

                ' A known inner diameter counts as different when Jupiter holds a negative value
                ' or a different positive one. A Jupiter value of 0 passes both checks.
                If InnerDiametermm > -999 And Intake.SOUNDTUBEINSIDEDIAM < 0 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Diameter")
                    Return False
                End If

                If InnerDiametermm > -999 And Intake.SOUNDTUBEINSIDEDIAM > 0 AndAlso
                    Not InnerDiametermm = Intake.SOUNDTUBEINSIDEDIAM Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Diameter")
                    Return False
                End If

            End If

            If Not IsNothing(Screen) Then

                ' Screen checks cover the number, the depths within 0.01, the diameter, the
                ' material, and the dates within one day.
                If ScreenNo > -999 AndAlso Not ScreenNo = Screen.SCREENNO Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different ScreenNo")
                    Return False
                End If

                ' Depth1 10.004 against TOP 10.0 passes; Depth1 10.02 fails.
                If Depth1 > -999 AndAlso Math.Abs(Depth1 - Screen.TOP) > 0.01 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Top")
                    Return False
                End If

                If Depth2 > -999 AndAlso Math.Abs(Depth2 - Screen.BOTTOM) > 0.01 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Bottom")
                    Return False
                End If

                ' Same diameter rule as for the inner diameter: a Jupiter value of 0 passes, while
                ' a negative or different positive value fails.
                If ScreenDiametermm > -999 And Screen.DIAMETERMM < 0 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Screen Diameter")
                    Return False
                End If

                If ScreenDiametermm > -999 And Screen.DIAMETERMM > 0 AndAlso
                    Not ScreenDiametermm = Screen.DIAMETERMM Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Screen Diameter")
                    Return False
                End If

                If Not IsNothing(SMaterial) AndAlso Not SMaterial.JupiterId = Screen.MATERIAL Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Material")
                    Return False
                End If

                ' Dates one day apart pass and a two-day gap fails. A start date still at the
                ' fallback date skips the check.
                If StartDate > #1/1/1900# AndAlso Math.Abs(DateDiff(DateInterval.Day, StartDate, nz(Screen.STARTDATE, #1/1/1900#))) > 1 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different Start Date")
                    Return False
                End If

                If EndDate > #1/1/1900# AndAlso Math.Abs(DateDiff(DateInterval.Day, EndDate, nz(Screen.ENDDATE, #1/1/1900#))) > 1 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "ScreenNo: " & ScreenNo.ToString, "Different End Date")
                    Return False
                End If

            Else
                Return False
            End If

            If Not IsNothing(Casing) Then

                ' Repeats the casing-top search from SaveToJupiter(Casing) as one condition, so
                ' the top computed here is the one that method would write.
                Dim CasingTop As Double = -1 * nz(Top, 0, -999)

                For Each PointIntake As Intake In Point.Intakes
                    If PointIntake.StringNo = StringNo AndAlso Not PointIntake.IntakeId = IntakeId AndAlso PointIntake.Bottom < Depth1 AndAlso PointIntake.Bottom > Top Then CasingTop = PointIntake.Bottom
                Next

                If StringNo > -999 AndAlso Not StringNo = Casing.STRINGNO Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing StringNo")
                    Return False
                End If

                If Top > -999 AndAlso Math.Abs(CasingTop - Casing.TOP) > 0.01 Then      'Top and StringNo are connected. If string #1 has length 0-2 m and string #2 has length 3-6 m and is placed in a common casing. Then where is the casing top? I suggest 2 m.
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Top")
                    Return False
                End If

                ' The first casing should end at Depth1, which is where SaveToJupiter(Casing) puts
                ' its bottom.
                If Bottom > -999 AndAlso Math.Abs(Depth1 - Casing.BOTTOM) > 0.01 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Bottom")
                    Return False
                End If

                If Diametermm > -999 And Casing.DIAMETERMM < 0 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Diameter")
                    Return False
                End If

                If Diametermm > -999 And Casing.DIAMETERMM > 0 AndAlso
                    Not Diametermm = Casing.DIAMETERMM Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Diameter")
                    Return False
                End If

                ' The material is compared only when Load matched CMaterial.
                If Not IsNothing(CMaterial) AndAlso Not CMaterial.JupiterId = Casing.MATERIAL Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Material")
                    Return False
                End If

            Else
                Return False
            End If

            ' The second casing is checked for string number, top, bottom, diameter and material,
            ' in the same style as the first.
            If Not IsNothing(Casing2) Then

                If StringNo > -999 AndAlso Not StringNo = Casing2.STRINGNO Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing StringNo")
                    Return False
                End If

                ' The expected top is Bottom minus IntakeDistance, within 0.01. For example,
                ' Bottom 20 and IntakeDistance 2 require a TOP of 18.
                If Bottom > -999 AndAlso IntakeDistance > -999 AndAlso Math.Abs(Casing2.TOP - Bottom + IntakeDistance) > 0.01 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Top")
                    Return False
                End If

                If Bottom > -999 AndAlso Math.Abs(Casing2.BOTTOM - Bottom) > 0.01 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Bottom")
                    Return False
                End If

                If Diametermm > -999 And Casing2.DIAMETERMM < 0 Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Diameter")
                    Return False
                End If

                If Diametermm > -999 And Casing2.DIAMETERMM > 0 AndAlso
                    Not Diametermm = Casing2.DIAMETERMM Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Diameter")
                    Return False
                End If

                If Not IsNothing(CMaterial) AndAlso Not CMaterial.JupiterId = Casing2.MATERIAL Then
                    LogFile.AddMessage("Check", "PointNo: " & Point.PointNo, "PublicNo: " & Point.PublicNo, "IntakeNo: " & IntakeNo.ToString, "StringNo: " & StringNo.ToString, "Different Casing Material")
                    Return False
                End If

            Else
                ' Without a second casing, only a positive IntakeDistance counts as a difference,
                ' and no log line is written.
                If IntakeDistance > 0 Then
                    Return False
                End If
            End If

            ' Reached only when every part that was present matched.
            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates measuring points from reference levels after a Yes/No prompt, in Danish when Setup
    ''' is DK (any letter case) and in English otherwise. Answering No changes nothing.
    ''' </summary>
    Public Sub AddWaterLevelMPs(Optional ByVal Setup As String = "DK")

        Try

            If Setup = "DK" Then
                If MsgBox("Du opretter nu nye målepunkter udfra pejlingernes referencekoter - Ønsker du at fortsætte?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Else
                If MsgBox("New measuring points are added based on reference levels at existing water levels - Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If

            ' SeqNo becomes the highest MPNo across all intakes of the point, so numbering runs
            ' once per point. With points 1 and 2 on one intake and 3 on another, the next point
            ' is 4.
            Dim SeqNo As Integer = 0

            For Each PointIntake As Intake In Point.Intakes
                For Each IntakeMP As PointUtilities.WaterLevelMP In PointIntake.WaterLevelMPs
                    If IntakeMP.MPNo > SeqNo Then SeqNo = IntakeMP.MPNo
                Next
            Next

            ' With no water levels, a single open-ended point at this intake's ReferenceLevel is
            ' added, unless FindByLevel already finds one.
            If WaterLevels.Count = 0 Then

                Dim WaterLevelMP As PointUtilities.WaterLevelMP = WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByLevel(ReferenceLevel))

                If IsNothing(WaterLevelMP) Then
                    SeqNo = SeqNo + 1
                    WaterLevelMP = New PointUtilities.WaterLevelMP(Me)
                    WaterLevelMP.MPNo = SeqNo
                    WaterLevelMP.DateStart = nz(VerticalDate, #1/1/1901#, #1/1/1900#)
                    WaterLevelMP.DateEnd = #1/1/2100#
                    WaterLevelMP.VerticalRefId = VerticalRefId
                    WaterLevelMP.ReferenceLevel = ReferenceLevel
                    WaterLevelMP.Precision = VerticalPrecision
                    WaterLevelMP.Description = Reference
                    WaterLevelMP.UpdateRow()
                    WaterLevelMPs.Add(WaterLevelMP)
                End If

            Else

                ' Holds the point found or created for the previous water level, so that each new
                ' point closes the one before it.
                Dim WaterLevelMP0 As PointUtilities.WaterLevelMP = Nothing

                ' Walks the water levels in time order. A level that FindByTimeAndLevel does not
                ' match starts a new point at its time, and the previous point's DateEnd is moved
                ' to that start. Example: with no points, levels at T1 (ref 10.0) and T2 (ref
                ' 10.2) produce point n+1 from T1 to T2 and point n+2 from T2 onward, provided the
                ' second lookup finds no match.
                For Each WaterLevel As PointUtilities.WaterLevel In (From wl In WaterLevels Order By wl.Time)

                    Dim WaterLevelMP As PointUtilities.WaterLevelMP = WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByTimeAndLevel(WaterLevel.Time, WaterLevel.ReferenceLevel))

                    If IsNothing(WaterLevelMP) Then
                        SeqNo = SeqNo + 1
                        WaterLevelMP = New PointUtilities.WaterLevelMP(Me)
                        WaterLevelMP.MPNo = SeqNo
                        WaterLevelMP.DateStart = nz(WaterLevel.Time, #1/1/1901#, #1/1/1900#)
                        WaterLevelMP.DateEnd = #1/1/2100#
                        WaterLevelMP.VerticalRefId = nz(VerticalRefId, Point.VerticalRefId1)
                        WaterLevelMP.ReferenceLevel = WaterLevel.ReferenceLevel
                        WaterLevelMP.Precision = VerticalPrecision
                        WaterLevelMP.Description = Reference
                        WaterLevelMP.UpdateRow()
                        WaterLevelMPs.Add(WaterLevelMP)
                        If Not IsNothing(WaterLevelMP0) Then
                            WaterLevelMP0.DateEnd = WaterLevelMP.DateStart
                            WaterLevelMP0.UpdateRow()
                        End If
                    End If

                    ' Set even when an existing point matched, so a later new point closes
                    ' whichever point was current.
                    WaterLevelMP0 = WaterLevelMP

                Next

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Brings the measuring points in line with this intake's ReferenceLevel and VerticalDate. It
    ''' creates the first point, splits the point whose period covers VerticalDate, or updates the
    ''' point FindByTime matches. No confirmation is asked.
    ''' </summary>
    Public Sub UpdateWaterLevelMP(Optional ByVal Setup As String = "DK")

        Try

            Dim SeqNo As Integer = 0

            ' The unset value -999 is below -998, so an unset level stops the method here with a
            ' message.
            If ReferenceLevel < -998 Then
                If Setup = "DK" Then
                    MsgBox("Angiv referencekote", vbCritical)
                Else
                    MsgBox("Enter reference level", vbCritical)
                End If
                Exit Sub
            End If

            ' A VerticalDate before 1901, such as the Load fallback, may be replaced by
            ' Point.DateEnd. Accepting writes the change to the row at once; declining stops the
            ' method.
            If VerticalDate < #1/1/1901# Then
                Dim Button As MsgBoxResult
                If Setup = "DK" Then
                    Button = MsgBox("Dato for referencekote ikke angivet - Benyt dato for boring?", MsgBoxStyle.YesNo)
                Else
                    Button = MsgBox("Date for reference level missing - Use borehole date?", MsgBoxStyle.YesNo)
                End If
                If Button = MsgBoxResult.Yes Then
                    VerticalDate = Point.DateEnd
                    UpdateRow()
                Else
                    Exit Sub
                End If
            End If

            For Each PointIntake As Intake In Point.Intakes
                For Each IntakeMP As PointUtilities.WaterLevelMP In PointIntake.WaterLevelMPs
                    If IntakeMP.MPNo > SeqNo Then SeqNo = IntakeMP.MPNo
                Next
            Next

            ' If there are no points yet, a single open-ended point is created from this intake's
            ' values.
            If WaterLevelMPs.Count = 0 Then

                SeqNo = SeqNo + 1
                Dim WaterLevelMP01 As New PointUtilities.WaterLevelMP(Me)
                WaterLevelMP01.MPNo = SeqNo
                WaterLevelMP01.DateStart = nz(VerticalDate, #1/1/1901#)
                WaterLevelMP01.DateEnd = #1/1/2100#
                WaterLevelMP01.VerticalRefId = VerticalRefId
                WaterLevelMP01.ReferenceLevel = ReferenceLevel
                WaterLevelMP01.ElevationMethod = ElevationMethod
                WaterLevelMP01.Precision = VerticalPrecision
                WaterLevelMP01.Description = Reference
                WaterLevelMP01.UpdateRow()
                WaterLevelMPs.Add(WaterLevelMP01)

            Else

                Dim WaterLevelMP0 As PointUtilities.WaterLevelMP = Nothing
                ' FindByTime looks for an existing point for VerticalDate. A split is attempted
                ' only when none matches.
                Dim WaterLevelMP As PointUtilities.WaterLevelMP = WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByTime(VerticalDate))

                If IsNothing(WaterLevelMP) Then
                    ' Points are scanned in DateStart order, and the first whose period
                    ' [DateStart, DateEnd) contains VerticalDate is split. That point now ends at
                    ' VerticalDate, and a new open-ended point starts there with this intake's
                    ' values. If no period contains VerticalDate, nothing is added.
                    For Each ExistingMP As PointUtilities.WaterLevelMP In (From wl In WaterLevelMPs Order By wl.DateStart)
                        If VerticalDate >= ExistingMP.DateStart AndAlso VerticalDate < ExistingMP.DateEnd Then
                            SeqNo = SeqNo + 1
                            WaterLevelMP = New PointUtilities.WaterLevelMP(Me)
                            WaterLevelMP.MPNo = SeqNo
                            WaterLevelMP.DateStart = VerticalDate
                            WaterLevelMP.DateEnd = #1/1/2100#
                            WaterLevelMP.VerticalRefId = nz(VerticalRefId, Point.VerticalRefId1)
                            WaterLevelMP.ReferenceLevel = ReferenceLevel
                            WaterLevelMP.ElevationMethod = ElevationMethod
                            WaterLevelMP.Precision = VerticalPrecision
                            WaterLevelMP.Description = Reference
                            WaterLevelMP.UpdateRow()
                            WaterLevelMPs.Add(WaterLevelMP)
                            ExistingMP.DateEnd = WaterLevelMP.DateStart
                            ExistingMP.UpdateRow()
                            Exit For
                        End If
                    Next
                Else
                    ' A matched point receives only values that are set: non-empty strings and
                    ' numbers above -999. Blank or unset fields never erase what the point already
                    ' holds.
                    If Not VerticalRefId = "" Then
                        WaterLevelMP.VerticalRefId = VerticalRefId
                    End If
                    If ReferenceLevel > -999 Then
                        WaterLevelMP.ReferenceLevel = ReferenceLevel
                    End If
                    If Not ElevationMethod = "" Then
                        WaterLevelMP.ElevationMethod = ElevationMethod
                    End If
                    If VerticalPrecision > -999 Then
                        WaterLevelMP.Precision = VerticalPrecision
                    End If
                    If Not Reference = "" Then
                        WaterLevelMP.Description = Reference
                    End If
                    WaterLevelMP.UpdateRow()
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' After confirmation, copies reference data onto each water level from the point that
    ''' FindByTime matches for its time. Levels with no match keep their values, and each changed
    ''' level is written with its own UpdateRow.
    ''' </summary>
    Public Sub UpdateWaterLevelRefLevels(Optional ByVal Setup As String = "DK")

        Try

            If Setup = "DK" Then
                If MsgBox("Eksisterende pejlinger opdateres med nye referencekoter fra målepunkter - Ønsker du at fortsætte?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Else
                If MsgBox("New reference levels are added to existing water levels - Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If

            For Each WaterLevel As PointUtilities.WaterLevel In (From wl In WaterLevels Order By wl.Time)
                Dim WaterLevelMP As PointUtilities.WaterLevelMP = WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByTime(WaterLevel.Time))
                If Not IsNothing(WaterLevelMP) Then
                    WaterLevel.ReferenceLevel = WaterLevelMP.ReferenceLevel
                    ' The point's Description becomes the water level's Reference, mirroring how
                    ' new points take their Description from this intake's Reference.
                    WaterLevel.Reference = WaterLevelMP.Description
                    WaterLevel.VerticalRefId = WaterLevelMP.VerticalRefId
                    WaterLevel.UpdateRow()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Predicate factories for List(Of Intake).Find and similar calls. Each one captures its
    ''' arguments in a closure.
    ''' </summary>
    Public Shared Function FindByIntakeId(ByVal IntakeId As System.Guid) As Predicate(Of Intake)
        Return Function(Intake2 As Intake) IntakeId = Intake2.IntakeId
    End Function

    Public Shared Function FindByJupiterGuid(ByVal JupiterGuid As System.Guid) As Predicate(Of Intake)
        Return Function(Intake2 As Intake) JupiterGuid = Intake2.JupiterGuid
    End Function

    ''' <summary>
    ''' The label match ignores case because of Option Compare Text.
    ''' </summary>
    Public Shared Function FindByIntake(ByVal Intake As String) As Predicate(Of Intake)
        Return Function(Intake2 As Intake) Intake = Intake2.Intake
    End Function

    Public Shared Function FindByIntakeNo(ByVal IntakeNo As Integer) As Predicate(Of Intake)
        Return Function(Intake2 As Intake) IntakeNo = Intake2.IntakeNo
    End Function

    ''' <summary>
    ''' All three numbers must match, -999 included, so an unset ScreenNo matches only another unset
    ''' one.
    ''' </summary>
    Public Shared Function FindByStringIntakeScreenNo(ByVal StringNo As Integer, ByVal IntakeNo As Integer, ByVal ScreenNo As Integer) As Predicate(Of Intake)
        Return Function(Intake2 As Intake) StringNo = Intake2.StringNo AndAlso IntakeNo = Intake2.IntakeNo AndAlso ScreenNo = Intake2.ScreenNo
    End Function

    Public Shared Function FindByStringIntakeNo(ByVal StringNo As Integer, ByVal IntakeNo As Integer) As Predicate(Of Intake)
        Return Function(Intake2 As Intake) StringNo = Intake2.StringNo AndAlso IntakeNo = Intake2.IntakeNo
    End Function

    ''' <summary>
    ''' The intake and its screen (Depth1 to Depth2, a missing top as 0 and bottom as 0.01) for a
    ''' BBoring web-service borehole construction.
    ''' </summary>
    Public Sub SaveToJupiter(ByRef Intake As JupiterUtilities2.BBoringProd20.intake, ByRef Screen As JupiterUtilities2.BBoringProd20.screen)
        ' Fills the two BBoring objects in memory only. Unlike the JupiterUtilities3 overloads,
        ' nothing is committed with UpdateRow.
        Try
            ' The borehole number comes from the point's PublicNo, not from a field of this
            ' intake.
            Intake.boreholeNo = Point.PublicNo
            Intake.intakeNo = IntakeNo
            Screen.intakeNo = IntakeNo
            Screen.screenNo = nz(ScreenNo, IntakeNo, -999)
            Screen.top = nz(Depth1, 0, -999)
            Screen.bottom = nz(Depth2, 0.01, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
