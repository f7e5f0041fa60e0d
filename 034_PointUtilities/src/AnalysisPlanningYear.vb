' Holds one row of the analysis planning years table as a typed object. Each row has a project, a
' point, an optional intake number, a planning year, a planned sample count, twelve numbered slots
' of planning data and a general remark. The object wraps the inherited DataRow: Load copies each
' column into the public properties, passing nz a fallback (-999, Guid.Empty, an empty string, a
' fixed date or False), and UpdateRow writes the properties back through nulv with the same
' fallbacks. Callers change properties and then call UpdateRow or Save, which runs UpdateRow
' before saving the project's point data set. The constructors either wrap an existing row or
' create, fill and add a new one, and Delete removes the row along with the point's analysis
' plannings whose ids sit in the slots. The shared Find functions build predicates that search
' lists of these objects by planning year id, point, intake and year.
Imports Utilities

''' <summary>
''' Inherits PointObject and uses its DataRow member as the single backing row: Load reads from it,
''' UpdateRow and UpdateRowKeys write to it, Copy overwrites it and Delete deletes it. The Project
''' field must be assigned before Load runs, because Load reaches Project.Points to set Point.
''' </summary>
Public Class AnalysisPlanningYear
    Inherits PointObject
    ''' <summary>
    ''' All backing fields are public, and every property below only reads or writes its field, so
    ''' setting a field directly has the same effect as setting its property. Neither touches
    ''' DataRow until UpdateRow or UpdateRowKeys runs.
    ''' </summary>
    Public _ProjectId As Guid
    Public _PointId As Guid
    ''' <summary>
    ''' PlanningYearId is the identity that FindByPlanningYearId matches. The two constructors that
    ''' create a row give it a fresh Guid. Copy replaces it with the source's id unless KeepKey is
    ''' set.
    ''' </summary>
    Public _PlanningYearId As Guid
    ''' <summary>
    ''' PlanningYear is compared exactly by both FindByPointIdYear overloads; Load sets it from the
    ''' column with -999 as the nz fallback.
    ''' </summary>
    Public _PlanningYear As Integer
    ''' <summary>
    ''' IntakeNo decides which finders match. FindByPointId(PointId) and FindByPointIdYear(PointId,
    ''' Year) look for a negative value, including the -999 that Load falls back to, while the
    ''' overloads that take an intake number need an exact match. Example: a point has entries with
    ''' IntakeNo -999, 0 and 2. The one-argument FindByPointId matches only the first, and
    ''' FindByPointId(PointId, 2) matches only the last.
    ''' </summary>
    Public _IntakeNo As Integer

    ''' <summary>
    ''' PlannedSamples is stored as read, with -999 as the Load fallback; no code in this class
    ''' compares it with the Planned flags of the slots.
    ''' </summary>
    Public _PlannedSamples As Integer

    ''' <summary>
    ''' Slot 01 of twelve numbered slots that share one layout of eleven fields. They are a Planned
    ''' flag, a PlannedId that Delete uses to find the point's matching AnalysisPlanning, the
    ''' planned groups text and a sample date. Then come two integer counters, two water-sounding
    ''' flags, an error text, a remark and an action code.
    ''' </summary>
    Public _Planned01 As Boolean
    ''' <summary>
    ''' PlannedId01 is the id Delete hands to DeletePlanning, which removes the AnalysisPlanning of
    ''' Point whose id matches; PlannedId02 to PlannedId12 are handled the same way.
    ''' </summary>
    Public _PlannedId01 As Guid
    ''' <summary>
    ''' PlannedGroups01 is free text; neither Load nor UpdateRow parses it or limits its length.
    ''' </summary>
    Public _PlannedGroups01 As String
    ''' <summary>
    ''' SampleDate01 uses a fixed date literal as fallback in both Load and UpdateRow. After a
    ''' reload, an empty column and that exact date therefore look the same; compare with that
    ''' literal to detect an empty column.
    ''' </summary>
    Public _SampleDate01 As Date
    ''' <summary>
    ''' ExceedsLimits01 and ExceedsAmberValues01 use -999 as the empty-column fallback in both
    ''' directions, so -999 read back means the column was empty or held -999.
    ''' </summary>
    Public _ExceedsLimits01 As Integer
    Public _ExceedsAmberValues01 As Integer
    ''' <summary>
    ''' WaterSoundingPlanned01 and WaterSounding01 fall back to False in Load, and UpdateRow writes
    ''' them straight into the row without nulv.
    ''' </summary>
    Public _WaterSoundingPlanned01 As Boolean
    Public _WaterSounding01 As Boolean
    ''' <summary>
    ''' ErrorText01 may hold any length in memory, but UpdateRow stores only its first 255
    ''' characters.
    ''' </summary>
    Public _ErrorText01 As String
    Public _Remark01 As String
    ''' <summary>
    ''' Action01 is an integer code with -999 as the fallback; no code in this class interprets its
    ''' values.
    ''' </summary>
    Public _Action01 As Integer

    ''' <summary>
    ''' Slot 02 has the same eleven fields as slot 01 and maps to the columns whose names end in 02.
    ''' </summary>
    Public _Planned02 As Boolean
    Public _PlannedId02 As Guid
    Public _PlannedGroups02 As String
    Public _SampleDate02 As Date
    Public _ExceedsLimits02 As Integer
    Public _ExceedsAmberValues02 As Integer
    Public _WaterSoundingPlanned02 As Boolean
    Public _WaterSounding02 As Boolean
    Public _ErrorText02 As String
    Public _Remark02 As String
    Public _Action02 As Integer

    ''' <summary>
    ''' Slot 03 fields; Load and UpdateRow map them to the columns ending in 03, with the slot 01
    ''' fallbacks.
    ''' </summary>
    Public _Planned03 As Boolean
    Public _PlannedId03 As Guid
    Public _PlannedGroups03 As String
    Public _SampleDate03 As Date
    Public _ExceedsLimits03 As Integer
    Public _ExceedsAmberValues03 As Integer
    Public _WaterSoundingPlanned03 As Boolean
    Public _WaterSounding03 As Boolean
    Public _ErrorText03 As String
    Public _Remark03 As String
    Public _Action03 As Integer

    ''' <summary>
    ''' Slot 04 fields, laid out like slot 01; PlannedId04 is the fourth id Delete passes to
    ''' DeletePlanning.
    ''' </summary>
    Public _Planned04 As Boolean
    Public _PlannedId04 As Guid
    Public _PlannedGroups04 As String
    Public _SampleDate04 As Date
    Public _ExceedsLimits04 As Integer
    Public _ExceedsAmberValues04 As Integer
    Public _WaterSoundingPlanned04 As Boolean
    Public _WaterSounding04 As Boolean
    Public _ErrorText04 As String
    Public _Remark04 As String
    Public _Action04 As Integer

    ''' <summary>
    ''' Slot 05 fields; as in every slot, ErrorText05 is cut to 255 characters only when UpdateRow
    ''' writes it.
    ''' </summary>
    Public _Planned05 As Boolean
    Public _PlannedId05 As Guid
    Public _PlannedGroups05 As String
    Public _SampleDate05 As Date
    Public _ExceedsLimits05 As Integer
    Public _ExceedsAmberValues05 As Integer
    Public _WaterSoundingPlanned05 As Boolean
    Public _WaterSounding05 As Boolean
    Public _ErrorText05 As String
    Public _Remark05 As String
    Public _Action05 As Integer

    ''' <summary>
    ''' Slot 06 fields, with -999 as the integer fallback for ExceedsLimits06, ExceedsAmberValues06
    ''' and Action06.
    ''' </summary>
    Public _Planned06 As Boolean
    Public _PlannedId06 As Guid
    Public _PlannedGroups06 As String
    Public _SampleDate06 As Date
    Public _ExceedsLimits06 As Integer
    Public _ExceedsAmberValues06 As Integer
    Public _WaterSoundingPlanned06 As Boolean
    Public _WaterSounding06 As Boolean
    Public _ErrorText06 As String
    Public _Remark06 As String
    Public _Action06 As Integer

    ''' <summary>
    ''' Slot 07 fields; WaterSoundingPlanned07 and WaterSounding07 are written to the row without
    ''' nulv.
    ''' </summary>
    Public _Planned07 As Boolean
    Public _PlannedId07 As Guid
    Public _PlannedGroups07 As String
    Public _SampleDate07 As Date
    Public _ExceedsLimits07 As Integer
    Public _ExceedsAmberValues07 As Integer
    Public _WaterSoundingPlanned07 As Boolean
    Public _WaterSounding07 As Boolean
    Public _ErrorText07 As String
    Public _Remark07 As String
    Public _Action07 As Integer

    ''' <summary>
    ''' Slot 08 fields, with the same eleven members and fallbacks as slot 01.
    ''' </summary>
    Public _Planned08 As Boolean
    Public _PlannedId08 As Guid
    Public _PlannedGroups08 As String
    Public _SampleDate08 As Date
    Public _ExceedsLimits08 As Integer
    Public _ExceedsAmberValues08 As Integer
    Public _WaterSoundingPlanned08 As Boolean
    Public _WaterSounding08 As Boolean
    Public _ErrorText08 As String
    Public _Remark08 As String
    Public _Action08 As Integer

    ''' <summary>
    ''' Slot 09 fields; SampleDate09 uses the same fixed fallback date as the other slots.
    ''' </summary>
    Public _Planned09 As Boolean
    Public _PlannedId09 As Guid
    Public _PlannedGroups09 As String
    Public _SampleDate09 As Date
    Public _ExceedsLimits09 As Integer
    Public _ExceedsAmberValues09 As Integer
    Public _WaterSoundingPlanned09 As Boolean
    Public _WaterSounding09 As Boolean
    Public _ErrorText09 As String
    Public _Remark09 As String
    Public _Action09 As Integer

    ''' <summary>
    ''' Slot 10 fields, mapped to the columns ending in 10.
    ''' </summary>
    Public _Planned10 As Boolean
    Public _PlannedId10 As Guid
    Public _PlannedGroups10 As String
    Public _SampleDate10 As Date
    Public _ExceedsLimits10 As Integer
    Public _ExceedsAmberValues10 As Integer
    Public _WaterSoundingPlanned10 As Boolean
    Public _WaterSounding10 As Boolean
    Public _ErrorText10 As String
    Public _Remark10 As String
    Public _Action10 As Integer

    ''' <summary>
    ''' Slot 11 fields, mapped to the columns ending in 11.
    ''' </summary>
    Public _Planned11 As Boolean
    Public _PlannedId11 As Guid
    Public _PlannedGroups11 As String
    Public _SampleDate11 As Date
    Public _ExceedsLimits11 As Integer
    Public _ExceedsAmberValues11 As Integer
    Public _WaterSoundingPlanned11 As Boolean
    Public _WaterSounding11 As Boolean
    Public _ErrorText11 As String
    Public _Remark11 As String
    Public _Action11 As Integer

    ''' <summary>
    ''' Slot 12 is the last slot; Delete handles PlannedId01 through PlannedId12 and no more.
    ''' </summary>
    Public _Planned12 As Boolean
    Public _PlannedId12 As Guid
    Public _PlannedGroups12 As String
    Public _SampleDate12 As Date
    Public _ExceedsLimits12 As Integer
    Public _ExceedsAmberValues12 As Integer
    Public _WaterSoundingPlanned12 As Boolean
    Public _WaterSounding12 As Boolean
    Public _ErrorText12 As String
    Public _Remark12 As String
    Public _Action12 As Integer

    ''' <summary>
    ''' _Remark is the entry-level remark, separate from Remark01 to Remark12. Like the slot
    ''' remarks, and unlike ErrorText, it is written to the row without truncation.
    ''' </summary>
    Public _Remark As String

    ''' <summary>
    ''' Project supplies ProjectId for new rows and the PointDataSet whose
    ''' AnalysisPlanningYearsDataTab holds the row and whose Save persists it. It also supplies the
    ''' Points list that Load searches; every constructor assigns it first.
    ''' </summary>
    Public Project As Project
    ''' <summary>
    ''' Point is assigned only at the end of Load, by looking up PointId in Project.Points. Changing
    ''' PointId later leaves Point as it was until the next Load, and DeletePlanning does nothing
    ''' while Point is Nothing.
    ''' </summary>
    Public Point As Point

    ''' <summary>
    ''' Plain pass-through property: like every property below, it validates nothing and does not
    ''' update DataRow.
    ''' </summary>
    Public Property ProjectId As Guid
        Get
            Return _ProjectId
        End Get
        Set(ByVal Value As Guid)
            _ProjectId = Value
        End Set
    End Property

    Public Property PointId As Guid
        Get
            Return _PointId
        End Get
        Set(ByVal Value As Guid)
            _PointId = Value
        End Set
    End Property

    Public Property PlanningYearId As Guid
        Get
            Return _PlanningYearId
        End Get
        Set(ByVal Value As Guid)
            _PlanningYearId = Value
        End Set
    End Property

    Public Property PlanningYear As Integer
        Get
            Return _PlanningYear
        End Get
        Set(ByVal Value As Integer)
            _PlanningYear = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any value; a negative number makes the entry visible to the finders that
    ''' take no intake number.
    ''' </summary>
    Public Property IntakeNo As Integer
        Get
            Return _IntakeNo
        End Get
        Set(ByVal Value As Integer)
            _IntakeNo = Value
        End Set
    End Property

    Public Property PlannedSamples As Integer
        Get
            Return _PlannedSamples
        End Get
        Set(ByVal Value As Integer)
            _PlannedSamples = Value
        End Set
    End Property

    ''' <summary>
    ''' Planned01 is a Boolean, so UpdateRow assigns it to the column as is, with no fallback.
    ''' </summary>
    Public Property Planned01 As Boolean
        Get
            Return _Planned01
        End Get
        Set(ByVal Value As Boolean)
            _Planned01 = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds Guid.Empty when the column had no value, because Load uses Guid.Empty as the nz
    ''' fallback for every PlannedId.
    ''' </summary>
    Public Property PlannedId01 As Guid
        Get
            Return _PlannedId01
        End Get
        Set(ByVal Value As Guid)
            _PlannedId01 = Value
        End Set
    End Property

    Public Property PlannedGroups01 As String
        Get
            Return _PlannedGroups01
        End Get
        Set(ByVal Value As String)
            _PlannedGroups01 = Value
        End Set
    End Property

    Public Property SampleDate01 As Date
        Get
            Return _SampleDate01
        End Get
        Set(ByVal Value As Date)
            _SampleDate01 = Value
        End Set
    End Property

    Public Property ExceedsLimits01 As Integer
        Get
            Return _ExceedsLimits01
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits01 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues01 As Integer
        Get
            Return _ExceedsAmberValues01
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues01 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned01 As Boolean
        Get
            Return _WaterSoundingPlanned01
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned01 = Value
        End Set
    End Property

    Public Property WaterSounding01 As Boolean
        Get
            Return _WaterSounding01
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding01 = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the full text; truncation to 255 characters happens only in UpdateRow.
    ''' </summary>
    Public Property ErrorText01 As String
        Get
            Return _ErrorText01
        End Get
        Set(ByVal Value As String)
            _ErrorText01 = Value
        End Set
    End Property

    Public Property Remark01 As String
        Get
            Return _Remark01
        End Get
        Set(ByVal Value As String)
            _Remark01 = Value
        End Set
    End Property

    Public Property Action01 As Integer
        Get
            Return _Action01
        End Get
        Set(ByVal Value As Integer)
            _Action01 = Value
        End Set
    End Property

    ''' <summary>
    ''' Properties for slot 02 onward repeat the slot 01 pattern; each property shares its name with
    ''' a public field that differs only by the leading underscore.
    ''' </summary>
    Public Property Planned02 As Boolean
        Get
            Return _Planned02
        End Get
        Set(ByVal Value As Boolean)
            _Planned02 = Value
        End Set
    End Property

    Public Property PlannedId02 As Guid
        Get
            Return _PlannedId02
        End Get
        Set(ByVal Value As Guid)
            _PlannedId02 = Value
        End Set
    End Property

    Public Property PlannedGroups02 As String
        Get
            Return _PlannedGroups02
        End Get
        Set(ByVal Value As String)
            _PlannedGroups02 = Value
        End Set
    End Property

    Public Property SampleDate02 As Date
        Get
            Return _SampleDate02
        End Get
        Set(ByVal Value As Date)
            _SampleDate02 = Value
        End Set
    End Property

    Public Property ExceedsLimits02 As Integer
        Get
            Return _ExceedsLimits02
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits02 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues02 As Integer
        Get
            Return _ExceedsAmberValues02
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues02 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned02 As Boolean
        Get
            Return _WaterSoundingPlanned02
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned02 = Value
        End Set
    End Property

    Public Property WaterSounding02 As Boolean
        Get
            Return _WaterSounding02
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding02 = Value
        End Set
    End Property

    Public Property ErrorText02 As String
        Get
            Return _ErrorText02
        End Get
        Set(ByVal Value As String)
            _ErrorText02 = Value
        End Set
    End Property

    Public Property Remark02 As String
        Get
            Return _Remark02
        End Get
        Set(ByVal Value As String)
            _Remark02 = Value
        End Set
    End Property

    Public Property Action02 As Integer
        Get
            Return _Action02
        End Get
        Set(ByVal Value As Integer)
            _Action02 = Value
        End Set
    End Property

    Public Property Planned03 As Boolean
        Get
            Return _Planned03
        End Get
        Set(ByVal Value As Boolean)
            _Planned03 = Value
        End Set
    End Property

    Public Property PlannedId03 As Guid
        Get
            Return _PlannedId03
        End Get
        Set(ByVal Value As Guid)
            _PlannedId03 = Value
        End Set
    End Property

    Public Property PlannedGroups03 As String
        Get
            Return _PlannedGroups03
        End Get
        Set(ByVal Value As String)
            _PlannedGroups03 = Value
        End Set
    End Property

    Public Property SampleDate03 As Date
        Get
            Return _SampleDate03
        End Get
        Set(ByVal Value As Date)
            _SampleDate03 = Value
        End Set
    End Property

    Public Property ExceedsLimits03 As Integer
        Get
            Return _ExceedsLimits03
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits03 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues03 As Integer
        Get
            Return _ExceedsAmberValues03
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues03 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned03 As Boolean
        Get
            Return _WaterSoundingPlanned03
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned03 = Value
        End Set
    End Property

    Public Property WaterSounding03 As Boolean
        Get
            Return _WaterSounding03
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding03 = Value
        End Set
    End Property

    Public Property ErrorText03 As String
        Get
            Return _ErrorText03
        End Get
        Set(ByVal Value As String)
            _ErrorText03 = Value
        End Set
    End Property

    Public Property Remark03 As String
        Get
            Return _Remark03
        End Get
        Set(ByVal Value As String)
            _Remark03 = Value
        End Set
    End Property

    Public Property Action03 As Integer
        Get
            Return _Action03
        End Get
        Set(ByVal Value As Integer)
            _Action03 = Value
        End Set
    End Property


    Public Property Planned04 As Boolean
        Get
            Return _Planned04
        End Get
        Set(ByVal Value As Boolean)
            _Planned04 = Value
        End Set
    End Property

    Public Property PlannedId04 As Guid
        Get
            Return _PlannedId04
        End Get
        Set(ByVal Value As Guid)
            _PlannedId04 = Value
        End Set
    End Property

    Public Property PlannedGroups04 As String
        Get
            Return _PlannedGroups04
        End Get
        Set(ByVal Value As String)
            _PlannedGroups04 = Value
        End Set
    End Property

    Public Property SampleDate04 As Date
        Get
            Return _SampleDate04
        End Get
        Set(ByVal Value As Date)
            _SampleDate04 = Value
        End Set
    End Property

    Public Property ExceedsLimits04 As Integer
        Get
            Return _ExceedsLimits04
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits04 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues04 As Integer
        Get
            Return _ExceedsAmberValues04
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues04 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned04 As Boolean
        Get
            Return _WaterSoundingPlanned04
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned04 = Value
        End Set
    End Property

    Public Property WaterSounding04 As Boolean
        Get
            Return _WaterSounding04
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding04 = Value
        End Set
    End Property

    Public Property ErrorText04 As String
        Get
            Return _ErrorText04
        End Get
        Set(ByVal Value As String)
            _ErrorText04 = Value
        End Set
    End Property

    Public Property Remark04 As String
        Get
            Return _Remark04
        End Get
        Set(ByVal Value As String)
            _Remark04 = Value
        End Set
    End Property

    Public Property Action04 As Integer
        Get
            Return _Action04
        End Get
        Set(ByVal Value As Integer)
            _Action04 = Value
        End Set
    End Property


    Public Property Planned05 As Boolean
        Get
            Return _Planned05
        End Get
        Set(ByVal Value As Boolean)
            _Planned05 = Value
        End Set
    End Property

    Public Property PlannedId05 As Guid
        Get
            Return _PlannedId05
        End Get
        Set(ByVal Value As Guid)
            _PlannedId05 = Value
        End Set
    End Property

    Public Property PlannedGroups05 As String
        Get
            Return _PlannedGroups05
        End Get
        Set(ByVal Value As String)
            _PlannedGroups05 = Value
        End Set
    End Property

    Public Property SampleDate05 As Date
        Get
            Return _SampleDate05
        End Get
        Set(ByVal Value As Date)
            _SampleDate05 = Value
        End Set
    End Property

    Public Property ExceedsLimits05 As Integer
        Get
            Return _ExceedsLimits05
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits05 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues05 As Integer
        Get
            Return _ExceedsAmberValues05
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues05 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned05 As Boolean
        Get
            Return _WaterSoundingPlanned05
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned05 = Value
        End Set
    End Property

    Public Property WaterSounding05 As Boolean
        Get
            Return _WaterSounding05
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding05 = Value
        End Set
    End Property

    Public Property ErrorText05 As String
        Get
            Return _ErrorText05
        End Get
        Set(ByVal Value As String)
            _ErrorText05 = Value
        End Set
    End Property

    Public Property Remark05 As String
        Get
            Return _Remark05
        End Get
        Set(ByVal Value As String)
            _Remark05 = Value
        End Set
    End Property

    Public Property Action05 As Integer
        Get
            Return _Action05
        End Get
        Set(ByVal Value As Integer)
            _Action05 = Value
        End Set
    End Property


    Public Property Planned06 As Boolean
        Get
            Return _Planned06
        End Get
        Set(ByVal Value As Boolean)
            _Planned06 = Value
        End Set
    End Property

    Public Property PlannedId06 As Guid
        Get
            Return _PlannedId06
        End Get
        Set(ByVal Value As Guid)
            _PlannedId06 = Value
        End Set
    End Property

    Public Property PlannedGroups06 As String
        Get
            Return _PlannedGroups06
        End Get
        Set(ByVal Value As String)
            _PlannedGroups06 = Value
        End Set
    End Property

    Public Property SampleDate06 As Date
        Get
            Return _SampleDate06
        End Get
        Set(ByVal Value As Date)
            _SampleDate06 = Value
        End Set
    End Property

    Public Property ExceedsLimits06 As Integer
        Get
            Return _ExceedsLimits06
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits06 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues06 As Integer
        Get
            Return _ExceedsAmberValues06
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues06 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned06 As Boolean
        Get
            Return _WaterSoundingPlanned06
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned06 = Value
        End Set
    End Property

    Public Property WaterSounding06 As Boolean
        Get
            Return _WaterSounding06
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding06 = Value
        End Set
    End Property

    Public Property ErrorText06 As String
        Get
            Return _ErrorText06
        End Get
        Set(ByVal Value As String)
            _ErrorText06 = Value
        End Set
    End Property

    Public Property Remark06 As String
        Get
            Return _Remark06
        End Get
        Set(ByVal Value As String)
            _Remark06 = Value
        End Set
    End Property

    Public Property Action06 As Integer
        Get
            Return _Action06
        End Get
        Set(ByVal Value As Integer)
            _Action06 = Value
        End Set
    End Property


    Public Property Planned07 As Boolean
        Get
            Return _Planned07
        End Get
        Set(ByVal Value As Boolean)
            _Planned07 = Value
        End Set
    End Property

    Public Property PlannedId07 As Guid
        Get
            Return _PlannedId07
        End Get
        Set(ByVal Value As Guid)
            _PlannedId07 = Value
        End Set
    End Property

    Public Property PlannedGroups07 As String
        Get
            Return _PlannedGroups07
        End Get
        Set(ByVal Value As String)
            _PlannedGroups07 = Value
        End Set
    End Property

    Public Property SampleDate07 As Date
        Get
            Return _SampleDate07
        End Get
        Set(ByVal Value As Date)
            _SampleDate07 = Value
        End Set
    End Property

    Public Property ExceedsLimits07 As Integer
        Get
            Return _ExceedsLimits07
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits07 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues07 As Integer
        Get
            Return _ExceedsAmberValues07
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues07 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned07 As Boolean
        Get
            Return _WaterSoundingPlanned07
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned07 = Value
        End Set
    End Property

    Public Property WaterSounding07 As Boolean
        Get
            Return _WaterSounding07
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding07 = Value
        End Set
    End Property

    Public Property ErrorText07 As String
        Get
            Return _ErrorText07
        End Get
        Set(ByVal Value As String)
            _ErrorText07 = Value
        End Set
    End Property

    Public Property Remark07 As String
        Get
            Return _Remark07
        End Get
        Set(ByVal Value As String)
            _Remark07 = Value
        End Set
    End Property

    Public Property Action07 As Integer
        Get
            Return _Action07
        End Get
        Set(ByVal Value As Integer)
            _Action07 = Value
        End Set
    End Property


    Public Property Planned08 As Boolean
        Get
            Return _Planned08
        End Get
        Set(ByVal Value As Boolean)
            _Planned08 = Value
        End Set
    End Property

    Public Property PlannedId08 As Guid
        Get
            Return _PlannedId08
        End Get
        Set(ByVal Value As Guid)
            _PlannedId08 = Value
        End Set
    End Property

    Public Property PlannedGroups08 As String
        Get
            Return _PlannedGroups08
        End Get
        Set(ByVal Value As String)
            _PlannedGroups08 = Value
        End Set
    End Property

    Public Property SampleDate08 As Date
        Get
            Return _SampleDate08
        End Get
        Set(ByVal Value As Date)
            _SampleDate08 = Value
        End Set
    End Property

    Public Property ExceedsLimits08 As Integer
        Get
            Return _ExceedsLimits08
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits08 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues08 As Integer
        Get
            Return _ExceedsAmberValues08
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues08 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned08 As Boolean
        Get
            Return _WaterSoundingPlanned08
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned08 = Value
        End Set
    End Property

    Public Property WaterSounding08 As Boolean
        Get
            Return _WaterSounding08
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding08 = Value
        End Set
    End Property

    Public Property ErrorText08 As String
        Get
            Return _ErrorText08
        End Get
        Set(ByVal Value As String)
            _ErrorText08 = Value
        End Set
    End Property

    Public Property Remark08 As String
        Get
            Return _Remark08
        End Get
        Set(ByVal Value As String)
            _Remark08 = Value
        End Set
    End Property

    Public Property Action08 As Integer
        Get
            Return _Action08
        End Get
        Set(ByVal Value As Integer)
            _Action08 = Value
        End Set
    End Property


    Public Property Planned09 As Boolean
        Get
            Return _Planned09
        End Get
        Set(ByVal Value As Boolean)
            _Planned09 = Value
        End Set
    End Property

    Public Property PlannedId09 As Guid
        Get
            Return _PlannedId09
        End Get
        Set(ByVal Value As Guid)
            _PlannedId09 = Value
        End Set
    End Property

    Public Property PlannedGroups09 As String
        Get
            Return _PlannedGroups09
        End Get
        Set(ByVal Value As String)
            _PlannedGroups09 = Value
        End Set
    End Property

    Public Property SampleDate09 As Date
        Get
            Return _SampleDate09
        End Get
        Set(ByVal Value As Date)
            _SampleDate09 = Value
        End Set
    End Property

    Public Property ExceedsLimits09 As Integer
        Get
            Return _ExceedsLimits09
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits09 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues09 As Integer
        Get
            Return _ExceedsAmberValues09
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues09 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned09 As Boolean
        Get
            Return _WaterSoundingPlanned09
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned09 = Value
        End Set
    End Property

    Public Property WaterSounding09 As Boolean
        Get
            Return _WaterSounding09
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding09 = Value
        End Set
    End Property

    Public Property ErrorText09 As String
        Get
            Return _ErrorText09
        End Get
        Set(ByVal Value As String)
            _ErrorText09 = Value
        End Set
    End Property

    Public Property Remark09 As String
        Get
            Return _Remark09
        End Get
        Set(ByVal Value As String)
            _Remark09 = Value
        End Set
    End Property

    Public Property Action09 As Integer
        Get
            Return _Action09
        End Get
        Set(ByVal Value As Integer)
            _Action09 = Value
        End Set
    End Property


    Public Property Planned10 As Boolean
        Get
            Return _Planned10
        End Get
        Set(ByVal Value As Boolean)
            _Planned10 = Value
        End Set
    End Property

    Public Property PlannedId10 As Guid
        Get
            Return _PlannedId10
        End Get
        Set(ByVal Value As Guid)
            _PlannedId10 = Value
        End Set
    End Property

    Public Property PlannedGroups10 As String
        Get
            Return _PlannedGroups10
        End Get
        Set(ByVal Value As String)
            _PlannedGroups10 = Value
        End Set
    End Property

    Public Property SampleDate10 As Date
        Get
            Return _SampleDate10
        End Get
        Set(ByVal Value As Date)
            _SampleDate10 = Value
        End Set
    End Property

    Public Property ExceedsLimits10 As Integer
        Get
            Return _ExceedsLimits10
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits10 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues10 As Integer
        Get
            Return _ExceedsAmberValues10
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues10 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned10 As Boolean
        Get
            Return _WaterSoundingPlanned10
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned10 = Value
        End Set
    End Property

    Public Property WaterSounding10 As Boolean
        Get
            Return _WaterSounding10
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding10 = Value
        End Set
    End Property

    Public Property ErrorText10 As String
        Get
            Return _ErrorText10
        End Get
        Set(ByVal Value As String)
            _ErrorText10 = Value
        End Set
    End Property

    Public Property Remark10 As String
        Get
            Return _Remark10
        End Get
        Set(ByVal Value As String)
            _Remark10 = Value
        End Set
    End Property

    Public Property Action10 As Integer
        Get
            Return _Action10
        End Get
        Set(ByVal Value As Integer)
            _Action10 = Value
        End Set
    End Property


    Public Property Planned11 As Boolean
        Get
            Return _Planned11
        End Get
        Set(ByVal Value As Boolean)
            _Planned11 = Value
        End Set
    End Property

    Public Property PlannedId11 As Guid
        Get
            Return _PlannedId11
        End Get
        Set(ByVal Value As Guid)
            _PlannedId11 = Value
        End Set
    End Property

    Public Property PlannedGroups11 As String
        Get
            Return _PlannedGroups11
        End Get
        Set(ByVal Value As String)
            _PlannedGroups11 = Value
        End Set
    End Property

    Public Property SampleDate11 As Date
        Get
            Return _SampleDate11
        End Get
        Set(ByVal Value As Date)
            _SampleDate11 = Value
        End Set
    End Property

    Public Property ExceedsLimits11 As Integer
        Get
            Return _ExceedsLimits11
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits11 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues11 As Integer
        Get
            Return _ExceedsAmberValues11
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues11 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned11 As Boolean
        Get
            Return _WaterSoundingPlanned11
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned11 = Value
        End Set
    End Property

    Public Property WaterSounding11 As Boolean
        Get
            Return _WaterSounding11
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding11 = Value
        End Set
    End Property

    Public Property ErrorText11 As String
        Get
            Return _ErrorText11
        End Get
        Set(ByVal Value As String)
            _ErrorText11 = Value
        End Set
    End Property

    Public Property Remark11 As String
        Get
            Return _Remark11
        End Get
        Set(ByVal Value As String)
            _Remark11 = Value
        End Set
    End Property

    Public Property Action11 As Integer
        Get
            Return _Action11
        End Get
        Set(ByVal Value As Integer)
            _Action11 = Value
        End Set
    End Property


    Public Property Planned12 As Boolean
        Get
            Return _Planned12
        End Get
        Set(ByVal Value As Boolean)
            _Planned12 = Value
        End Set
    End Property

    Public Property PlannedId12 As Guid
        Get
            Return _PlannedId12
        End Get
        Set(ByVal Value As Guid)
            _PlannedId12 = Value
        End Set
    End Property

    Public Property PlannedGroups12 As String
        Get
            Return _PlannedGroups12
        End Get
        Set(ByVal Value As String)
            _PlannedGroups12 = Value
        End Set
    End Property

    Public Property SampleDate12 As Date
        Get
            Return _SampleDate12
        End Get
        Set(ByVal Value As Date)
            _SampleDate12 = Value
        End Set
    End Property

    Public Property ExceedsLimits12 As Integer
        Get
            Return _ExceedsLimits12
        End Get
        Set(ByVal Value As Integer)
            _ExceedsLimits12 = Value
        End Set
    End Property

    Public Property ExceedsAmberValues12 As Integer
        Get
            Return _ExceedsAmberValues12
        End Get
        Set(ByVal Value As Integer)
            _ExceedsAmberValues12 = Value
        End Set
    End Property

    Public Property WaterSoundingPlanned12 As Boolean
        Get
            Return _WaterSoundingPlanned12
        End Get
        Set(ByVal Value As Boolean)
            _WaterSoundingPlanned12 = Value
        End Set
    End Property

    Public Property WaterSounding12 As Boolean
        Get
            Return _WaterSounding12
        End Get
        Set(ByVal Value As Boolean)
            _WaterSounding12 = Value
        End Set
    End Property

    Public Property ErrorText12 As String
        Get
            Return _ErrorText12
        End Get
        Set(ByVal Value As String)
            _ErrorText12 = Value
        End Set
    End Property

    Public Property Remark12 As String
        Get
            Return _Remark12
        End Get
        Set(ByVal Value As String)
            _Remark12 = Value
        End Set
    End Property

    Public Property Action12 As Integer
        Get
            Return _Action12
        End Get
        Set(ByVal Value As Integer)
            _Action12 = Value
        End Set
    End Property

    ''' <summary>
    ''' Entry-level Remark, loaded and written with an empty-string fallback.
    ''' </summary>
    Public Property Remark As String
        Get
            Return _Remark
        End Get
        Set(ByVal Value As String)
            _Remark = Value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row. Project is stored first because Load needs Project.Points; then the
    ''' row is kept and Load fills every property from it. No row is created and nothing is written
    ''' back. An exception is shown in a message box and not rethrown, so the caller always gets the
    ''' object back, possibly with only part of its properties loaded.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
        Try
            ' Me. is needed on both assignments because the parameters Project and DataRow hide
            ' the members with the same names.
            Me.Project = Project
            Me.DataRow = DataRow
            ' Load receives the parameter, which is now the same object as Me.DataRow.
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a blank entry for Project. It builds a row from AnalysisPlanningYearsDataTab and
    ''' loads it so every property holds a value. Then it assigns the project id and a new
    ''' PlanningYearId, writes all properties back with UpdateRow, and only then adds the row to the
    ''' table. PointId, IntakeNo and PlanningYear keep what Load read, so the caller must set them
    ''' and call UpdateRow or Save for them to reach the row.
    ''' </summary>
    Public Sub New(ByVal Project As Project)
        Try
            Me.Project = Project
            ' NewRow returns a row with the table's columns that is not yet part of the table's
            ' Rows, so filling it before Rows.Add does not change the table.
            DataRow = Me.Project.PointDataSet.AnalysisPlanningYearsDataTab.NewRow
            ' Load runs on the fresh row to give every property a defined value. Each column the
            ' new row leaves empty is read through nz with its fallback, such as -999 for
            ' PlannedSamples.
            Load(DataRow)

            ' The keys are set after Load, so the values Load read from the blank row do not
            ' overwrite them.
            ProjectId = Project.ProjectId
            ' A new Guid gives each created entry its own PlanningYearId, which
            ' FindByPlanningYearId later matches.
            PlanningYearId = System.Guid.NewGuid
            ' UpdateRow copies all properties, fallbacks included, into the row, so the row added
            ' next carries the key columns and a value in every column UpdateRow writes.
            UpdateRow()

            ' Adding the row last attaches it to the table with RowState Added; until this line
            ' the project's data set holds nothing of this entry.
            Me.Project.PointDataSet.AnalysisPlanningYearsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            ' Any failure is shown and swallowed, and if it happens before Rows.Add the row never
            ' joins the table.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates an entry for a given point, intake and year in the same sequence as the Project-only
    ''' constructor: new row, Load, key and field assignment, UpdateRow, Rows.Add.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal PointId As Guid, ByVal IntakeNo As Integer, ByVal PlanningYear As Integer)
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.AnalysisPlanningYearsDataTab.NewRow
            Load(DataRow)

            ProjectId = Project.ProjectId
            ' Me. separates each member from the parameter of the same name; without it the
            ' parameter would be assigned to itself.
            Me.PointId = PointId
            ' A negative IntakeNo makes the entry findable by FindByPointId(PointId) and
            ' FindByPointIdYear(PointId, Year). Zero or a positive number is found only by the
            ' overloads that take an intake number.
            Me.IntakeNo = IntakeNo
            Me.PlanningYear = PlanningYear
            PlanningYearId = System.Guid.NewGuid
            ' UpdateRow runs after all four values are set, so they reach the row before it joins
            ' the table.
            UpdateRow()

            Me.Project.PointDataSet.AnalysisPlanningYearsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies all column values of another entry's row into this entry's row, then reloads the
    ''' properties from it. Without KeepKey this entry also takes the source's PlanningYearId, so
    ''' both objects then report the same id. With KeepKey the previous PlanningYearId is restored
    ''' in the property and in the key columns. OverwriteIfNull is passed on unchanged to
    ''' DBUtilities.dbMisc.CopyDataRow.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisPlanningYear As AnalysisPlanningYear, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' The current id is saved first, because the Load below sets the property from the row
            ' that has just been copied into.
            Dim PlanningYearId0 As Guid = PlanningYearId

            DBUtilities.dbMisc.CopyDataRow(AnalysisPlanningYear.DataRow, DataRow, OverwriteIfNull)
            ' Reloading makes the properties, and Point, follow the row's new contents; any
            ' property change not yet written by UpdateRow is lost here.
            Load(DataRow)

            ' Example: this entry has PlanningYearId A and the source has B. With KeepKey False,
            ' both property and row end with B. With KeepKey True the property is set back to A
            ' and UpdateRowKeys writes A into the row. ProjectId and PointId are rewritten with
            ' the values just loaded from the source.
            If KeepKey Then
                PlanningYearId = PlanningYearId0

                ' Only the three key columns are written, since the rest of the row already holds
                ' the copied values.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            ' If CopyDataRow throws, the properties are not reloaded and keep their values from
            ' before the call.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every property from the given row, column by column, each through nz with a fallback
    ''' of the property's kind. The fallbacks are Guid.Empty for ids, -999 for integers, an empty
    ''' string for text, a fixed date for sample dates and False for flags. A column name missing
    ''' from the row's table makes the indexer throw, which is shown in a message box and skips all
    ''' later columns, including the Point lookup.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Key ids come first; PointId must be set before the Point lookup at the end of this
            ' method.
            ProjectId = CType(nz(DataRow("ProjectId"), System.Guid.Empty), Guid)
            PointId = CType(nz(DataRow("PointId"), System.Guid.Empty), Guid)
            PlanningYearId = CType(nz(DataRow("PlanningYearId"), System.Guid.Empty), Guid)
            ' CType converts the nz result to Integer; a column value that cannot be converted
            ' throws and ends the load here.
            PlanningYear = CType(nz(DataRow("PlanningYear"), -999), Integer)
            IntakeNo = CType(nz(DataRow("IntakeNo"), -999), Integer)
            PlannedSamples = CType(nz(DataRow("PlannedSamples"), -999), Integer)

            ' Slot 01 columns; the same eleven reads follow for slots 02 to 12, with only the
            ' number suffix changed.
            Planned01 = CType(nz(DataRow("Planned01"), False), Boolean)
            PlannedId01 = CType(nz(DataRow("PlannedId01"), System.Guid.Empty), Guid)
            PlannedGroups01 = CType(nz(DataRow("PlannedGroups01"), ""), String)
            ' The fallback date here is the same literal that UpdateRow passes to nulv for
            ' SampleDate01.
            SampleDate01 = CType(nz(DataRow("SampleDate01"), #1/1/1900#), Date)
            ExceedsLimits01 = CType(nz(DataRow("ExceedsLimits01"), -999), Integer)
            ExceedsAmberValues01 = CType(nz(DataRow("ExceedsAmberValues01"), -999), Integer)
            WaterSoundingPlanned01 = CType(nz(DataRow("WaterSoundingPlanned01"), False), Boolean)
            WaterSounding01 = CType(nz(DataRow("WaterSounding01"), False), Boolean)
            ' When the row was last written by UpdateRow, ErrorText01 comes back with at most 255
            ' characters.
            ErrorText01 = CType(nz(DataRow("ErrorText01"), ""), String)
            Remark01 = CType(nz(DataRow("Remark01"), ""), String)
            Action01 = CType(nz(DataRow("Action01"), -999), Integer)

            ' Slot 02 reads, same columns and fallbacks as slot 01 with the suffix 02.
            Planned02 = CType(nz(DataRow("Planned02"), False), Boolean)
            PlannedId02 = CType(nz(DataRow("PlannedId02"), System.Guid.Empty), Guid)
            PlannedGroups02 = CType(nz(DataRow("PlannedGroups02"), ""), String)
            SampleDate02 = CType(nz(DataRow("SampleDate02"), #1/1/1900#), Date)
            ExceedsLimits02 = CType(nz(DataRow("ExceedsLimits02"), -999), Integer)
            ExceedsAmberValues02 = CType(nz(DataRow("ExceedsAmberValues02"), -999), Integer)
            WaterSoundingPlanned02 = CType(nz(DataRow("WaterSoundingPlanned02"), False), Boolean)
            WaterSounding02 = CType(nz(DataRow("WaterSounding02"), False), Boolean)
            ErrorText02 = CType(nz(DataRow("ErrorText02"), ""), String)
            Remark02 = CType(nz(DataRow("Remark02"), ""), String)
            Action02 = CType(nz(DataRow("Action02"), -999), Integer)

            Planned03 = CType(nz(DataRow("Planned03"), False), Boolean)
            PlannedId03 = CType(nz(DataRow("PlannedId03"), System.Guid.Empty), Guid)
            PlannedGroups03 = CType(nz(DataRow("PlannedGroups03"), ""), String)
            SampleDate03 = CType(nz(DataRow("SampleDate03"), #1/1/1900#), Date)
            ExceedsLimits03 = CType(nz(DataRow("ExceedsLimits03"), -999), Integer)
            ExceedsAmberValues03 = CType(nz(DataRow("ExceedsAmberValues03"), -999), Integer)
            WaterSoundingPlanned03 = CType(nz(DataRow("WaterSoundingPlanned03"), False), Boolean)
            WaterSounding03 = CType(nz(DataRow("WaterSounding03"), False), Boolean)
            ErrorText03 = CType(nz(DataRow("ErrorText03"), ""), String)
            Remark03 = CType(nz(DataRow("Remark03"), ""), String)
            Action03 = CType(nz(DataRow("Action03"), -999), Integer)

            Planned04 = CType(nz(DataRow("Planned04"), False), Boolean)
            PlannedId04 = CType(nz(DataRow("PlannedId04"), System.Guid.Empty), Guid)
            PlannedGroups04 = CType(nz(DataRow("PlannedGroups04"), ""), String)
            SampleDate04 = CType(nz(DataRow("SampleDate04"), #1/1/1900#), Date)
            ExceedsLimits04 = CType(nz(DataRow("ExceedsLimits04"), -999), Integer)
            ExceedsAmberValues04 = CType(nz(DataRow("ExceedsAmberValues04"), -999), Integer)
            WaterSoundingPlanned04 = CType(nz(DataRow("WaterSoundingPlanned04"), False), Boolean)
            WaterSounding04 = CType(nz(DataRow("WaterSounding04"), False), Boolean)
            ErrorText04 = CType(nz(DataRow("ErrorText04"), ""), String)
            Remark04 = CType(nz(DataRow("Remark04"), ""), String)
            Action04 = CType(nz(DataRow("Action04"), -999), Integer)

            Planned05 = CType(nz(DataRow("Planned05"), False), Boolean)
            PlannedId05 = CType(nz(DataRow("PlannedId05"), System.Guid.Empty), Guid)
            PlannedGroups05 = CType(nz(DataRow("PlannedGroups05"), ""), String)
            SampleDate05 = CType(nz(DataRow("SampleDate05"), #1/1/1900#), Date)
            ExceedsLimits05 = CType(nz(DataRow("ExceedsLimits05"), -999), Integer)
            ExceedsAmberValues05 = CType(nz(DataRow("ExceedsAmberValues05"), -999), Integer)
            WaterSoundingPlanned05 = CType(nz(DataRow("WaterSoundingPlanned05"), False), Boolean)
            WaterSounding05 = CType(nz(DataRow("WaterSounding05"), False), Boolean)
            ErrorText05 = CType(nz(DataRow("ErrorText05"), ""), String)
            Remark05 = CType(nz(DataRow("Remark05"), ""), String)
            Action05 = CType(nz(DataRow("Action05"), -999), Integer)

            ' Slot 06 reads; a column missing here would leave slots 06 to 12, Remark and Point as
            ' they were before the call.
            Planned06 = CType(nz(DataRow("Planned06"), False), Boolean)
            PlannedId06 = CType(nz(DataRow("PlannedId06"), System.Guid.Empty), Guid)
            PlannedGroups06 = CType(nz(DataRow("PlannedGroups06"), ""), String)
            SampleDate06 = CType(nz(DataRow("SampleDate06"), #1/1/1900#), Date)
            ExceedsLimits06 = CType(nz(DataRow("ExceedsLimits06"), -999), Integer)
            ExceedsAmberValues06 = CType(nz(DataRow("ExceedsAmberValues06"), -999), Integer)
            WaterSoundingPlanned06 = CType(nz(DataRow("WaterSoundingPlanned06"), False), Boolean)
            WaterSounding06 = CType(nz(DataRow("WaterSounding06"), False), Boolean)
            ErrorText06 = CType(nz(DataRow("ErrorText06"), ""), String)
            Remark06 = CType(nz(DataRow("Remark06"), ""), String)
            Action06 = CType(nz(DataRow("Action06"), -999), Integer)

            Planned07 = CType(nz(DataRow("Planned07"), False), Boolean)
            PlannedId07 = CType(nz(DataRow("PlannedId07"), System.Guid.Empty), Guid)
            PlannedGroups07 = CType(nz(DataRow("PlannedGroups07"), ""), String)
            SampleDate07 = CType(nz(DataRow("SampleDate07"), #1/1/1900#), Date)
            ExceedsLimits07 = CType(nz(DataRow("ExceedsLimits07"), -999), Integer)
            ExceedsAmberValues07 = CType(nz(DataRow("ExceedsAmberValues07"), -999), Integer)
            WaterSoundingPlanned07 = CType(nz(DataRow("WaterSoundingPlanned07"), False), Boolean)
            WaterSounding07 = CType(nz(DataRow("WaterSounding07"), False), Boolean)
            ErrorText07 = CType(nz(DataRow("ErrorText07"), ""), String)
            Remark07 = CType(nz(DataRow("Remark07"), ""), String)
            Action07 = CType(nz(DataRow("Action07"), -999), Integer)

            Planned08 = CType(nz(DataRow("Planned08"), False), Boolean)
            PlannedId08 = CType(nz(DataRow("PlannedId08"), System.Guid.Empty), Guid)
            PlannedGroups08 = CType(nz(DataRow("PlannedGroups08"), ""), String)
            SampleDate08 = CType(nz(DataRow("SampleDate08"), #1/1/1900#), Date)
            ExceedsLimits08 = CType(nz(DataRow("ExceedsLimits08"), -999), Integer)
            ExceedsAmberValues08 = CType(nz(DataRow("ExceedsAmberValues08"), -999), Integer)
            WaterSoundingPlanned08 = CType(nz(DataRow("WaterSoundingPlanned08"), False), Boolean)
            WaterSounding08 = CType(nz(DataRow("WaterSounding08"), False), Boolean)
            ErrorText08 = CType(nz(DataRow("ErrorText08"), ""), String)
            Remark08 = CType(nz(DataRow("Remark08"), ""), String)
            Action08 = CType(nz(DataRow("Action08"), -999), Integer)

            Planned09 = CType(nz(DataRow("Planned09"), False), Boolean)
            PlannedId09 = CType(nz(DataRow("PlannedId09"), System.Guid.Empty), Guid)
            PlannedGroups09 = CType(nz(DataRow("PlannedGroups09"), ""), String)
            SampleDate09 = CType(nz(DataRow("SampleDate09"), #1/1/1900#), Date)
            ExceedsLimits09 = CType(nz(DataRow("ExceedsLimits09"), -999), Integer)
            ExceedsAmberValues09 = CType(nz(DataRow("ExceedsAmberValues09"), -999), Integer)
            WaterSoundingPlanned09 = CType(nz(DataRow("WaterSoundingPlanned09"), False), Boolean)
            WaterSounding09 = CType(nz(DataRow("WaterSounding09"), False), Boolean)
            ErrorText09 = CType(nz(DataRow("ErrorText09"), ""), String)
            Remark09 = CType(nz(DataRow("Remark09"), ""), String)
            Action09 = CType(nz(DataRow("Action09"), -999), Integer)

            Planned10 = CType(nz(DataRow("Planned10"), False), Boolean)
            PlannedId10 = CType(nz(DataRow("PlannedId10"), System.Guid.Empty), Guid)
            PlannedGroups10 = CType(nz(DataRow("PlannedGroups10"), ""), String)
            SampleDate10 = CType(nz(DataRow("SampleDate10"), #1/1/1900#), Date)
            ExceedsLimits10 = CType(nz(DataRow("ExceedsLimits10"), -999), Integer)
            ExceedsAmberValues10 = CType(nz(DataRow("ExceedsAmberValues10"), -999), Integer)
            WaterSoundingPlanned10 = CType(nz(DataRow("WaterSoundingPlanned10"), False), Boolean)
            WaterSounding10 = CType(nz(DataRow("WaterSounding10"), False), Boolean)
            ErrorText10 = CType(nz(DataRow("ErrorText10"), ""), String)
            Remark10 = CType(nz(DataRow("Remark10"), ""), String)
            Action10 = CType(nz(DataRow("Action10"), -999), Integer)

            Planned11 = CType(nz(DataRow("Planned11"), False), Boolean)
            PlannedId11 = CType(nz(DataRow("PlannedId11"), System.Guid.Empty), Guid)
            PlannedGroups11 = CType(nz(DataRow("PlannedGroups11"), ""), String)
            SampleDate11 = CType(nz(DataRow("SampleDate11"), #1/1/1900#), Date)
            ExceedsLimits11 = CType(nz(DataRow("ExceedsLimits11"), -999), Integer)
            ExceedsAmberValues11 = CType(nz(DataRow("ExceedsAmberValues11"), -999), Integer)
            WaterSoundingPlanned11 = CType(nz(DataRow("WaterSoundingPlanned11"), False), Boolean)
            WaterSounding11 = CType(nz(DataRow("WaterSounding11"), False), Boolean)
            ErrorText11 = CType(nz(DataRow("ErrorText11"), ""), String)
            Remark11 = CType(nz(DataRow("Remark11"), ""), String)
            Action11 = CType(nz(DataRow("Action11"), -999), Integer)

            ' Slot 12 is the last slot read before the entry-level Remark.
            Planned12 = CType(nz(DataRow("Planned12"), False), Boolean)
            PlannedId12 = CType(nz(DataRow("PlannedId12"), System.Guid.Empty), Guid)
            PlannedGroups12 = CType(nz(DataRow("PlannedGroups12"), ""), String)
            SampleDate12 = CType(nz(DataRow("SampleDate12"), #1/1/1900#), Date)
            ExceedsLimits12 = CType(nz(DataRow("ExceedsLimits12"), -999), Integer)
            ExceedsAmberValues12 = CType(nz(DataRow("ExceedsAmberValues12"), -999), Integer)
            WaterSoundingPlanned12 = CType(nz(DataRow("WaterSoundingPlanned12"), False), Boolean)
            WaterSounding12 = CType(nz(DataRow("WaterSounding12"), False), Boolean)
            ErrorText12 = CType(nz(DataRow("ErrorText12"), ""), String)
            Remark12 = CType(nz(DataRow("Remark12"), ""), String)
            Action12 = CType(nz(DataRow("Action12"), -999), Integer)

            ' The entry-level Remark is read after the twelve slots, with an empty-string
            ' fallback.
            Remark = CType(nz(DataRow("Remark"), ""), String)

            ' Point is resolved last, from the PointId read above, by searching Project.Points
            ' with Point.FindByPointId. Project here is the member field, since this method takes
            ' no project parameter. This is the only place Point is set.
            Point = Project.Points.Find(PointUtilities.Point.FindByPointId(PointId))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only ProjectId, PointId and PlanningYearId to the row and leaves every other column
    ''' as it is; Copy uses it to put its kept id back without disturbing the copied values.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("ProjectId") = nulv(ProjectId, System.Guid.Empty)
            DataRow("PointId") = nulv(PointId, System.Guid.Empty)
            DataRow("PlanningYearId") = nulv(PlanningYearId, System.Guid.Empty)

        Catch ex As Exception
            ' An error writing a key column is shown and swallowed; the columns written before it
            ' keep their new values.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back to its column of the same name, in the reverse direction of Load.
    ''' Key ids, year, intake and sample count come first, then the eleven columns of slots 01 to
    ''' 12, then Remark. Integer, Guid, text and date values go through nulv with the same fallback
    ''' Load uses; the Boolean flags are assigned directly and each ErrorText is cut to 255
    ''' characters. Nothing is saved here; Save does that after calling this.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("ProjectId") = nulv(ProjectId, System.Guid.Empty)
            DataRow("PointId") = nulv(PointId, System.Guid.Empty)
            DataRow("PlanningYearId") = nulv(PlanningYearId, System.Guid.Empty)
            DataRow("PlanningYear") = nulv(PlanningYear, -999)
            DataRow("IntakeNo") = nulv(IntakeNo, -999)
            DataRow("PlannedSamples") = nulv(PlannedSamples, -999)

            ' Planned01 and the two water-sounding flags are Booleans, so they are written as they
            ' are, without nulv.
            DataRow("Planned01") = Planned01
            DataRow("PlannedId01") = nulv(PlannedId01, System.Guid.Empty)
            DataRow("PlannedGroups01") = nulv(PlannedGroups01, "")
            DataRow("SampleDate01") = nulv(SampleDate01, #1/1/1900#)
            DataRow("ExceedsLimits01") = nulv(ExceedsLimits01, -999)
            DataRow("ExceedsAmberValues01") = nulv(ExceedsAmberValues01, -999)
            DataRow("WaterSoundingPlanned01") = WaterSoundingPlanned01
            DataRow("WaterSounding01") = WaterSounding01
            ' Mid(text, 1, 255) keeps at most the first 255 characters: a 300-character error text
            ' is stored as characters 1 to 255, and a 40-character text is stored unchanged. The
            ' in-memory ErrorText01 keeps its full length until the next Load.
            DataRow("ErrorText01") = nulv(Mid(ErrorText01, 1, 255), "")
            ' Remark01 is written in full, with no length cut, unlike ErrorText01.
            DataRow("Remark01") = nulv(Remark01, "")
            DataRow("Action01") = nulv(Action01, -999)

            ' Slots 02 to 12 repeat the slot 01 writes, each with its own numbered columns and the
            ' same 255-character limit on ErrorText.
            DataRow("Planned02") = Planned02
            DataRow("PlannedId02") = nulv(PlannedId02, System.Guid.Empty)
            DataRow("PlannedGroups02") = nulv(PlannedGroups02, "")
            DataRow("SampleDate02") = nulv(SampleDate02, #1/1/1900#)
            DataRow("ExceedsLimits02") = nulv(ExceedsLimits02, -999)
            DataRow("ExceedsAmberValues02") = nulv(ExceedsAmberValues02, -999)
            DataRow("WaterSoundingPlanned02") = WaterSoundingPlanned02
            DataRow("WaterSounding02") = WaterSounding02
            DataRow("ErrorText02") = nulv(Mid(ErrorText02, 1, 255), "")
            DataRow("Remark02") = nulv(Remark02, "")
            DataRow("Action02") = nulv(Action02, -999)

            DataRow("Planned03") = Planned03
            DataRow("PlannedId03") = nulv(PlannedId03, System.Guid.Empty)
            DataRow("PlannedGroups03") = nulv(PlannedGroups03, "")
            DataRow("SampleDate03") = nulv(SampleDate03, #1/1/1900#)
            DataRow("ExceedsLimits03") = nulv(ExceedsLimits03, -999)
            DataRow("ExceedsAmberValues03") = nulv(ExceedsAmberValues03, -999)
            DataRow("WaterSoundingPlanned03") = WaterSoundingPlanned03
            DataRow("WaterSounding03") = WaterSounding03
            DataRow("ErrorText03") = nulv(Mid(ErrorText03, 1, 255), "")
            DataRow("Remark03") = nulv(Remark03, "")
            DataRow("Action03") = nulv(Action03, -999)

            DataRow("Planned04") = Planned04
            DataRow("PlannedId04") = nulv(PlannedId04, System.Guid.Empty)
            DataRow("PlannedGroups04") = nulv(PlannedGroups04, "")
            DataRow("SampleDate04") = nulv(SampleDate04, #1/1/1900#)
            DataRow("ExceedsLimits04") = nulv(ExceedsLimits04, -999)
            DataRow("ExceedsAmberValues04") = nulv(ExceedsAmberValues04, -999)
            DataRow("WaterSoundingPlanned04") = WaterSoundingPlanned04
            DataRow("WaterSounding04") = WaterSounding04
            DataRow("ErrorText04") = nulv(Mid(ErrorText04, 1, 255), "")
            DataRow("Remark04") = nulv(Remark04, "")
            DataRow("Action04") = nulv(Action04, -999)

            DataRow("Planned05") = Planned05
            DataRow("PlannedId05") = nulv(PlannedId05, System.Guid.Empty)
            DataRow("PlannedGroups05") = nulv(PlannedGroups05, "")
            DataRow("SampleDate05") = nulv(SampleDate05, #1/1/1900#)
            DataRow("ExceedsLimits05") = nulv(ExceedsLimits05, -999)
            DataRow("ExceedsAmberValues05") = nulv(ExceedsAmberValues05, -999)
            DataRow("WaterSoundingPlanned05") = WaterSoundingPlanned05
            DataRow("WaterSounding05") = WaterSounding05
            DataRow("ErrorText05") = nulv(Mid(ErrorText05, 1, 255), "")
            DataRow("Remark05") = nulv(Remark05, "")
            DataRow("Action05") = nulv(Action05, -999)

            DataRow("Planned06") = Planned06
            DataRow("PlannedId06") = nulv(PlannedId06, System.Guid.Empty)
            DataRow("PlannedGroups06") = nulv(PlannedGroups06, "")
            DataRow("SampleDate06") = nulv(SampleDate06, #1/1/1900#)
            DataRow("ExceedsLimits06") = nulv(ExceedsLimits06, -999)
            DataRow("ExceedsAmberValues06") = nulv(ExceedsAmberValues06, -999)
            DataRow("WaterSoundingPlanned06") = WaterSoundingPlanned06
            DataRow("WaterSounding06") = WaterSounding06
            DataRow("ErrorText06") = nulv(Mid(ErrorText06, 1, 255), "")
            DataRow("Remark06") = nulv(Remark06, "")
            DataRow("Action06") = nulv(Action06, -999)

            DataRow("Planned07") = Planned07
            DataRow("PlannedId07") = nulv(PlannedId07, System.Guid.Empty)
            DataRow("PlannedGroups07") = nulv(PlannedGroups07, "")
            DataRow("SampleDate07") = nulv(SampleDate07, #1/1/1900#)
            DataRow("ExceedsLimits07") = nulv(ExceedsLimits07, -999)
            DataRow("ExceedsAmberValues07") = nulv(ExceedsAmberValues07, -999)
            DataRow("WaterSoundingPlanned07") = WaterSoundingPlanned07
            DataRow("WaterSounding07") = WaterSounding07
            DataRow("ErrorText07") = nulv(Mid(ErrorText07, 1, 255), "")
            DataRow("Remark07") = nulv(Remark07, "")
            DataRow("Action07") = nulv(Action07, -999)

            DataRow("Planned08") = Planned08
            DataRow("PlannedId08") = nulv(PlannedId08, System.Guid.Empty)
            DataRow("PlannedGroups08") = nulv(PlannedGroups08, "")
            DataRow("SampleDate08") = nulv(SampleDate08, #1/1/1900#)
            DataRow("ExceedsLimits08") = nulv(ExceedsLimits08, -999)
            DataRow("ExceedsAmberValues08") = nulv(ExceedsAmberValues08, -999)
            DataRow("WaterSoundingPlanned08") = WaterSoundingPlanned08
            DataRow("WaterSounding08") = WaterSounding08
            DataRow("ErrorText08") = nulv(Mid(ErrorText08, 1, 255), "")
            DataRow("Remark08") = nulv(Remark08, "")
            DataRow("Action08") = nulv(Action08, -999)

            DataRow("Planned09") = Planned09
            DataRow("PlannedId09") = nulv(PlannedId09, System.Guid.Empty)
            DataRow("PlannedGroups09") = nulv(PlannedGroups09, "")
            DataRow("SampleDate09") = nulv(SampleDate09, #1/1/1900#)
            DataRow("ExceedsLimits09") = nulv(ExceedsLimits09, -999)
            DataRow("ExceedsAmberValues09") = nulv(ExceedsAmberValues09, -999)
            DataRow("WaterSoundingPlanned09") = WaterSoundingPlanned09
            DataRow("WaterSounding09") = WaterSounding09
            DataRow("ErrorText09") = nulv(Mid(ErrorText09, 1, 255), "")
            DataRow("Remark09") = nulv(Remark09, "")
            DataRow("Action09") = nulv(Action09, -999)

            DataRow("Planned10") = Planned10
            DataRow("PlannedId10") = nulv(PlannedId10, System.Guid.Empty)
            DataRow("PlannedGroups10") = nulv(PlannedGroups10, "")
            DataRow("SampleDate10") = nulv(SampleDate10, #1/1/1900#)
            DataRow("ExceedsLimits10") = nulv(ExceedsLimits10, -999)
            DataRow("ExceedsAmberValues10") = nulv(ExceedsAmberValues10, -999)
            DataRow("WaterSoundingPlanned10") = WaterSoundingPlanned10
            DataRow("WaterSounding10") = WaterSounding10
            DataRow("ErrorText10") = nulv(Mid(ErrorText10, 1, 255), "")
            DataRow("Remark10") = nulv(Remark10, "")
            DataRow("Action10") = nulv(Action10, -999)

            DataRow("Planned11") = Planned11
            DataRow("PlannedId11") = nulv(PlannedId11, System.Guid.Empty)
            DataRow("PlannedGroups11") = nulv(PlannedGroups11, "")
            DataRow("SampleDate11") = nulv(SampleDate11, #1/1/1900#)
            DataRow("ExceedsLimits11") = nulv(ExceedsLimits11, -999)
            DataRow("ExceedsAmberValues11") = nulv(ExceedsAmberValues11, -999)
            DataRow("WaterSoundingPlanned11") = WaterSoundingPlanned11
            DataRow("WaterSounding11") = WaterSounding11
            DataRow("ErrorText11") = nulv(Mid(ErrorText11, 1, 255), "")
            DataRow("Remark11") = nulv(Remark11, "")
            DataRow("Action11") = nulv(Action11, -999)

            ' Slot 12 is the last slot written; any column added to the table beyond these is left
            ' untouched by UpdateRow.
            DataRow("Planned12") = Planned12
            DataRow("PlannedId12") = nulv(PlannedId12, System.Guid.Empty)
            DataRow("PlannedGroups12") = nulv(PlannedGroups12, "")
            DataRow("SampleDate12") = nulv(SampleDate12, #1/1/1900#)
            DataRow("ExceedsLimits12") = nulv(ExceedsLimits12, -999)
            DataRow("ExceedsAmberValues12") = nulv(ExceedsAmberValues12, -999)
            DataRow("WaterSoundingPlanned12") = WaterSoundingPlanned12
            DataRow("WaterSounding12") = WaterSounding12
            DataRow("ErrorText12") = nulv(Mid(ErrorText12, 1, 255), "")
            DataRow("Remark12") = nulv(Remark12, "")
            DataRow("Action12") = nulv(Action12, -999)

            ' The entry-level Remark is written last, untruncated.
            DataRow("Remark") = nulv(Remark, "")
        Catch ex As Exception
            ' An error on one column is shown and swallowed; columns before it are already updated
            ' and those after it are skipped.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' UpdateRow runs first so that property changes reach the row before the data set is saved.
    ''' This method has no Try block, so an exception thrown by the data set's Save reaches the
    ''' caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()

        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Deletes this entry's row, then removes from Point the AnalysisPlanning held under each of
    ''' the twelve PlannedIds. The row is only changed in the data table; nothing is saved here.
    ''' Each DeletePlanning call catches its own errors, so a failure on one slot does not stop the
    ''' later slots.
    ''' </summary>
    Public Sub Delete()
        Try
            ' For a row in the Added state DataRow.Delete removes it from the table at once; for a
            ' row loaded from the database it sets RowState to Deleted. The PlannedIds below come
            ' from the properties, which stay readable after the row is deleted.
            DataRow.Delete()

            ' Slots are handled in order 01 to 12, each call searching Point's plannings
            ' independently.
            DeletePlanning(PlannedId01)
            DeletePlanning(PlannedId02)
            DeletePlanning(PlannedId03)
            DeletePlanning(PlannedId04)
            DeletePlanning(PlannedId05)
            DeletePlanning(PlannedId06)
            DeletePlanning(PlannedId07)
            DeletePlanning(PlannedId08)
            DeletePlanning(PlannedId09)
            DeletePlanning(PlannedId10)
            DeletePlanning(PlannedId11)
            DeletePlanning(PlannedId12)
        Catch ex As Exception
            ' Reached only if DataRow.Delete throws, because DeletePlanning catches its own
            ' exceptions; in that case no planning is removed.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes one AnalysisPlanning of Point: the one that Find returns for
    ''' FindByPlannedId(PlannedId) is deleted through its own Delete and then taken out of
    ''' Point.AnalysisPlannings. Nothing happens when Point is Nothing or no planning matches. Any
    ''' exception is caught and ignored, so Delete always moves on to the next slot.
    ''' </summary>
    Private Sub DeletePlanning(ByVal PlannedId As Guid)
        Try
            ' Point is Nothing when Load found no point with this PointId, and then no planning
            ' can be reached.
            If Not IsNothing(Point) Then
                Dim AnalysisPlanning As AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlannedId))
                If Not IsNothing(AnalysisPlanning) Then
                    ' Delete acts on the planning itself, and the Remove below drops it from
                    ' Point's in-memory list, so later searches of Point.AnalysisPlannings no
                    ' longer return it.
                    AnalysisPlanning.Delete()

                    Point.AnalysisPlannings.Remove(AnalysisPlanning)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for Find-style searches that is true for entries whose PlanningYearId
    ''' equals the given id, comparing Guids by value.
    ''' </summary>
    Public Shared Function FindByPlanningYearId(ByVal PlanningYearId As Guid) As Predicate(Of AnalysisPlanningYear)
        Dim Find As Predicate(Of AnalysisPlanningYear) = _
                Function(AnalysisPlanningYear2 As AnalysisPlanningYear) AnalysisPlanningYear2.PlanningYearId = PlanningYearId
        Return Find
    End Function

    ''' <summary>
    ''' Matches entries of the point whose IntakeNo is below zero. VB's And evaluates both
    ''' comparisons, which changes nothing here because neither has side effects. Example: for a
    ''' point with entries at IntakeNo -999 and 1, only the -999 entry matches.
    ''' </summary>
    Public Shared Function FindByPointId(ByVal PointId As Guid) As Predicate(Of AnalysisPlanningYear)
        Dim Find As Predicate(Of AnalysisPlanningYear) = _
                Function(AnalysisPlanningYear2 As AnalysisPlanningYear) AnalysisPlanningYear2.PointId = PointId And AnalysisPlanningYear2.IntakeNo < 0
        Return Find
    End Function

    ''' <summary>
    ''' Matches entries of the point with exactly the given intake number. Passing a negative number
    ''' such as -999 matches only entries with that exact value, unlike the one-argument overload,
    ''' which accepts any negative value.
    ''' </summary>
    Public Shared Function FindByPointId(ByVal PointId As Guid, ByVal IntakeNo As Integer) As Predicate(Of AnalysisPlanningYear)
        Dim Find As Predicate(Of AnalysisPlanningYear) = _
                Function(AnalysisPlanningYear2 As AnalysisPlanningYear) AnalysisPlanningYear2.PointId = PointId And AnalysisPlanningYear2.IntakeNo = IntakeNo
        Return Find
    End Function

    ''' <summary>
    ''' Matches entries of one point and one year whose IntakeNo is below zero. Example: with
    ''' entries (IntakeNo -999, year Y) and (IntakeNo 1, year Y), only the first matches.
    ''' </summary>
    Public Shared Function FindByPointIdYear(ByVal PointId As Guid, ByVal Year As Integer) As Predicate(Of AnalysisPlanningYear)
        Dim Find As Predicate(Of AnalysisPlanningYear) = _
                Function(AnalysisPlanningYear2 As AnalysisPlanningYear) AnalysisPlanningYear2.PointId = PointId And _
                    AnalysisPlanningYear2.IntakeNo < 0 And _
                    AnalysisPlanningYear2.PlanningYear = Year
        Return Find
    End Function

    ''' <summary>
    ''' Matches one point, one exact intake number and one year, the same three values the
    ''' four-argument constructor sets on a new entry.
    ''' </summary>
    Public Shared Function FindByPointIdYear(ByVal PointId As Guid, ByVal IntakeNo As Integer, ByVal Year As Integer) As Predicate(Of AnalysisPlanningYear)
        Dim Find As Predicate(Of AnalysisPlanningYear) = _
                Function(AnalysisPlanningYear2 As AnalysisPlanningYear) AnalysisPlanningYear2.PointId = PointId And _
                    AnalysisPlanningYear2.IntakeNo = IntakeNo And _
                    AnalysisPlanningYear2.PlanningYear = Year
        Return Find
    End Function
End Class
