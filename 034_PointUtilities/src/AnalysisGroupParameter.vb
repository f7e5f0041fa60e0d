' Wraps one analysis-group parameter row as typed properties and moves values between those
' properties and the row. Load copies the row into the backing fields, UpdateRow copies them back,
' and Save writes the row and then saves the whole dataset of the owning AnalysisGroup. One
' constructor wraps an existing row. The other creates a row in the group's parameters table,
' gives it the group's id and a new AnalysisId, and adds it. Property changes stay out of the row
' until UpdateRow or Save runs.
Imports Utilities.Strings

Public Class AnalysisGroupParameter
    ''' <summary>
    ''' The backing fields are public, so writing them directly has the same effect as using the
    ''' properties, and neither touches DataRow until UpdateRow runs.
    ''' </summary>
    Public _GroupId As Guid
    Public _AnalysisId As Guid
    Public _Sequence As Long
    Public _SubGroupName As String
    Public _ParameterId As Long
    Public _Parameter As String
    Public _MethodId As Long
    Public _Attribute As String
    Public _Value As Double
    Public _DetectionLimit As Double
    Public _QuantificationLimit As Double
    Public _Uncertainty As Double
    Public _UncertaintyPct As Single
    Public _UnitId As Long
    Public _LaboratoryId As Long
    Public _LaboratoryName As String
    Public _SiteId As Long
    Public _PreparationId As Long
    Public _PreservationId As Long
    Public _PackagingId As Long
    Public _FiltrationId As Long
    Public _FractionId As Long
    Public _Accredited As Boolean
    Public _LabRef As String
    Public _ValidFrom As Date
    Public _ValidTo As Date
    Public _Active As Boolean

    Public Property GroupId As Guid
        Get
            GroupId = _GroupId
        End Get
        Set(value As Guid)
            _GroupId = value
        End Set
    End Property

    Public Property AnalysisId As Guid
        Get
            AnalysisId = _AnalysisId
        End Get
        Set(value As Guid)
            _AnalysisId = value
        End Set
    End Property

    Public Property Sequence As Long
        Get
            Sequence = _Sequence
        End Get
        Set(value As Long)
            _Sequence = value
        End Set
    End Property

    Public Property SubGroupName As String
        Get
            SubGroupName = _SubGroupName
        End Get
        Set(value As String)
            _SubGroupName = value
        End Set
    End Property

    Public Property ParameterId As Long
        Get
            ParameterId = _ParameterId
        End Get
        Set(value As Long)
            _ParameterId = value
        End Set
    End Property

    Public Property Parameter As String
        Get
            Parameter = _Parameter
        End Get
        Set(value As String)
            _Parameter = value
        End Set
    End Property

    Public Property MethodId As Long
        Get
            MethodId = _MethodId
        End Get
        Set(value As Long)
            _MethodId = value
        End Set
    End Property

    Public Property Attribute As String
        Get
            Attribute = _Attribute
        End Get
        Set(value As String)
            _Attribute = value
        End Set
    End Property

    Public Property Value As Double
        Get
            Value = _Value
        End Get
        Set(value As Double)
            _Value = value
        End Set
    End Property

    Public Property DetectionLimit As Double
        Get
            DetectionLimit = _DetectionLimit
        End Get
        Set(value As Double)
            _DetectionLimit = value
        End Set
    End Property

    Public Property QuantificationLimit As Double
        Get
            QuantificationLimit = _QuantificationLimit
        End Get
        Set(value As Double)
            _QuantificationLimit = value
        End Set
    End Property

    Public Property Uncertainty As Double
        Get
            Uncertainty = _Uncertainty
        End Get
        Set(value As Double)
            _Uncertainty = value
        End Set
    End Property

    Public Property UncertaintyPct As Single
        Get
            UncertaintyPct = _UncertaintyPct
        End Get
        Set(value As Single)
            _UncertaintyPct = value
        End Set
    End Property

    Public Property UnitId As Long
        Get
            UnitId = _UnitId
        End Get
        Set(value As Long)
            _UnitId = value
        End Set
    End Property

    Public Property LaboratoryId As Long
        Get
            LaboratoryId = _LaboratoryId
        End Get
        Set(value As Long)
            _LaboratoryId = value
        End Set
    End Property

    Public Property LaboratoryName As String
        Get
            LaboratoryName = _LaboratoryName
        End Get
        Set(value As String)
            _LaboratoryName = value
        End Set
    End Property

    Public Property SiteId As Long
        Get
            SiteId = _SiteId
        End Get
        Set(value As Long)
            _SiteId = value
        End Set
    End Property

    Public Property PreparationId As Long
        Get
            PreparationId = _PreparationId
        End Get
        Set(value As Long)
            _PreparationId = value
        End Set
    End Property

    Public Property PreservationId As Long
        Get
            PreservationId = _PreservationId
        End Get
        Set(value As Long)
            _PreservationId = value
        End Set
    End Property

    Public Property PackagingId As Long
        Get
            PackagingId = _PackagingId
        End Get
        Set(value As Long)
            _PackagingId = value
        End Set
    End Property

    Public Property FiltrationId As Long
        Get
            FiltrationId = _FiltrationId
        End Get
        Set(value As Long)
            _FiltrationId = value
        End Set
    End Property

    Public Property FractionId As Long
        Get
            FractionId = _FractionId
        End Get
        Set(value As Long)
            _FractionId = value
        End Set
    End Property

    Public Property Accredited As Boolean
        Get
            Accredited = _Accredited
        End Get
        Set(value As Boolean)
            _Accredited = value
        End Set
    End Property

    Public Property LabRef As String
        Get
            LabRef = _LabRef
        End Get
        Set(value As String)
            _LabRef = value
        End Set
    End Property

    Public Property ValidFrom As Date
        Get
            ValidFrom = _ValidFrom
        End Get
        Set(value As Date)
            _ValidFrom = value
        End Set
    End Property

    Public Property ValidTo As Date
        Get
            ValidTo = _ValidTo
        End Get
        Set(value As Date)
            _ValidTo = value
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

    ''' <summary>
    ''' The owning group supplies GroupId for new rows. Its AnalysisGroupDataSet holds the table
    ''' containing DataRow, and that dataset's Save persists it.
    ''' </summary>
    Public AnalysisGroup As PointUtilities.AnalysisGroup

    ''' <summary>
    ''' UpdateRow and Delete act on this field, while Load reads whatever row it is given.
    ''' </summary>
    Public DataRow As DataRow

    ''' <summary>
    ''' Wraps a row that is already in the table; the row is read but not changed.
    ''' </summary>
    Public Sub New(AnalysisGroup As PointUtilities.AnalysisGroup, DataRow As DataRow)
        ' ** Instantiate.
        Try
            Me.AnalysisGroup = AnalysisGroup
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The order of steps matters. The new row is read first so every field gets its fallback, then
    ''' the keys are set, then UpdateRow writes all fields into the row, and only after that is the
    ''' row added to the table.
    ''' </summary>
    Public Sub New(AnalysisGroup As AnalysisGroup)
        ' ** Instantiate.
        Try
            Me.AnalysisGroup = AnalysisGroup
            ' NewRow gives a row with the parameters table's schema, including any query-only
            ' columns, but the row stays detached until Rows.Add below.
            DataRow = Me.AnalysisGroup.AnalysisGroupDataSet.AnalysisGroupParametersDataTab.NewRow()
            Load(DataRow)

            GroupId = Me.AnalysisGroup.GroupId
            ' Each parameter row gets a fresh AnalysisId, in the same way CopyGroup in the dataset
            ' class does for copied rows.
            AnalysisId = Guid.NewGuid

            UpdateRow()

            ' Because the row is added last, it never appears in the table half-filled, and if an
            ' earlier step throws, the row is never added.
            Me.AnalysisGroup.AnalysisGroupDataSet.AnalysisGroupParametersDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        ' ** Get data from data row.
        Try
            ' Each column is read through nz with a fallback for its type: -999 for numbers, an
            ' empty string for text, False for flags and #1/1/1900# for dates. UpdateRow passes
            ' the same fallbacks to nulv. The results go into Long, Double, Single, Date and
            ' Boolean fields through implicit conversion.
            GroupId = nz(DataRow("GroupId"), Guid.Empty)
            AnalysisId = nz(DataRow("AnalysisId"), Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            SubGroupName = nz(DataRow("SubGroupName"), "")
            ParameterId = nz(DataRow("ParameterId"), -999)
            ' Parameter is read only when the row's table has that column, as the query-based
            ' parameters table does. UpdateRow never writes it back, so changes to this property
            ' do not reach the row.
            If DataRow.Table.Columns.Contains("Parameter") Then Parameter = nz(DataRow("Parameter"), "")
            MethodId = nz(DataRow("MethodId"), -999)
            Attribute = nz(DataRow("Attribute"), "")
            Value = nz(DataRow("Value"), -999)
            DetectionLimit = nz(DataRow("DetectionLimit"), -999)
            QuantificationLimit = nz(DataRow("QuantificationLimit"), -999)
            Uncertainty = nz(DataRow("Uncertainty"), -999)
            UncertaintyPct = nz(DataRow("UncertaintyPct"), -999)
            UnitId = nz(DataRow("UnitId"), -999)
            LaboratoryId = nz(DataRow("LaboratoryId"), -999)
            LaboratoryName = nz(DataRow("LaboratoryName"), "")
            SiteId = nz(DataRow("SiteId"), -999)
            PreparationId = nz(DataRow("PreparationId"), -999)
            PreservationId = nz(DataRow("PreservationId"), -999)
            PackagingId = nz(DataRow("PackagingId"), -999)
            FiltrationId = nz(DataRow("FiltrationId"), -999)
            FractionId = nz(DataRow("FractionId"), -999)
            Accredited = nz(DataRow("Accredited"), False)
            LabRef = nz(DataRow("LabRef"), "")
            ValidFrom = nz(DataRow("ValidFrom"), #1/1/1900#)
            ValidTo = nz(DataRow("ValidTo"), #1/1/1900#)
            Active = nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        ' ** Update row in dataset.
        Try
            ' Writes every field except Parameter back to the row. Accredited and Active are
            ' assigned directly, with no fallback.
            DataRow("GroupId") = nulv(GroupId, Guid.Empty)
            DataRow("AnalysisId") = nulv(AnalysisId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("SubGroupName") = nulv(SubGroupName, "")
            DataRow("ParameterId") = nulv(ParameterId, -999)
            DataRow("MethodId") = nulv(MethodId, -999)
            DataRow("Attribute") = nulv(Attribute, "")
            DataRow("Value") = nulv(Value, -999)
            DataRow("DetectionLimit") = nulv(DetectionLimit, -999)
            DataRow("QuantificationLimit") = nulv(QuantificationLimit, -999)
            DataRow("Uncertainty") = nulv(Uncertainty, -999)
            DataRow("UncertaintyPct") = nulv(UncertaintyPct, -999)
            DataRow("UnitId") = nulv(UnitId, -999)
            DataRow("LaboratoryId") = nulv(LaboratoryId, -999)
            DataRow("LaboratoryName") = nulv(LaboratoryName, "")
            DataRow("SiteId") = nulv(SiteId, -999)
            DataRow("PreparationId") = nulv(PreparationId, -999)
            DataRow("PreservationId") = nulv(PreservationId, -999)
            DataRow("PackagingId") = nulv(PackagingId, -999)
            DataRow("FiltrationId") = nulv(FiltrationId, -999)
            DataRow("FractionId") = nulv(FractionId, -999)
            DataRow("Accredited") = Accredited
            DataRow("LabRef") = nulv(LabRef, "")
            DataRow("ValidFrom") = nulv(ValidFrom, #1/1/1900#)
            DataRow("ValidTo") = nulv(ValidTo, #1/1/1900#)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        ' ** Save data to dataset.
        UpdateRow()
        ' UpdateRow runs first so that this object's values are in the row. The dataset's Save
        ' then writes both the groups and the parameters tables, including any other pending
        ' edits, additions and deletions in them.
        Me.AnalysisGroup.AnalysisGroupDataSet.Save()
    End Sub

    Public Sub Delete()
        ' ** Delete row from data table.
        Try
            ' Marks the row as deleted in its table, and the database row is removed only on the
            ' next dataset Save. A row that was added but never saved is removed from the table at
            ' once.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
