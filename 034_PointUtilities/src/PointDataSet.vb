' Three classes each wrap one DataRow from a table of a PointDataSet and keep a copy of its
' columns in fields that are exposed through plain properties. Load copies the row's columns into
' the fields, using nz with a fallback for each column: -999 for numbers, Guid.Empty for keys, an
' empty string for text and False for flags. UpdateRow writes the fields back through nulv. The
' property setters never touch the row, so edits reach the DataRow only when UpdateRow runs,
' either directly or through Save. Most methods catch every exception and show it in a message box
' instead of passing it to the caller, so a failure can leave an object half loaded.
Imports DBUtilities
Imports Utilities
Imports Microsoft.VisualBasic.Information
Partial Public Class AnalysisAmberValue
    Inherits PointUtilities.PointObject

    ''' <summary>
    ''' These backing fields are public, so code can change them directly without the properties;
    ''' either way the DataRow is unchanged until UpdateRow runs.
    ''' </summary>
    Public _PointId As Guid
    Public _ValueId As Guid
    Public _IntakeNo As Integer
    Public _MediumId As Integer
    Public _ParameterId As Integer
    Public _ValueMin As Double
    Public _ValueMax As Double
    Public _UnitId As Integer
    Public _Description As String
    Public _Active As Boolean
    ''' <summary>
    ''' Project is taken from Point.Project in both constructors, and Save persists through
    ''' Project.PointDataSet rather than Point.PointDataSet.
    ''' </summary>
    Public Project As Project
    Public Point As Point

    Public Property PointId As Guid
        Get
            Return _PointId
        End Get
        Set(value As Guid)
            _PointId = value
        End Set
    End Property

    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property

    Public Property IntakeNo As Integer
        Get
            Return _IntakeNo
        End Get
        Set(value As Integer)
            _IntakeNo = value
        End Set
    End Property
    Public Property MediumId As Integer
        Get
            Return _MediumId
        End Get
        Set(value As Integer)
            _MediumId = value
        End Set
    End Property
    Public Property ParameterId As Integer
        Get
            Return _ParameterId
        End Get
        Set(value As Integer)
            _ParameterId = value
        End Set
    End Property
    Public Property ValueMin As Double
        Get
            Return _ValueMin
        End Get
        Set(value As Double)
            _ValueMin = value
        End Set
    End Property
    Public Property ValueMax As Double
        Get
            Return _ValueMax
        End Get
        Set(value As Double)
            _ValueMax = value
        End Set
    End Property
    Public Property UnitId As Integer
        Get
            Return _UnitId
        End Get
        Set(value As Integer)
            _UnitId = value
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
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row. Point must not be Nothing: reading Point.Project would throw, the
    ''' error is caught and shown, and the row is never assigned or loaded.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)
        Try
            Me.Point = Point
            Project = Me.Point.Project
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates and attaches a new row. Load runs first so the fields take the fallbacks from a row
    ''' whose columns hold only table defaults. PointId and a fresh ValueId are then assigned, and
    ''' UpdateRow writes them before Rows.Add, so the row joins the table already carrying its keys.
    ''' </summary>
    Public Sub New(Point As Point)
        Try
            Me.Point = Point
            Project = Me.Point.Project
            DataRow = Me.Point.PointDataSet.AnalysisAmberValuesDataTab.NewRow
            Call Load(DataRow)

            PointId = Me.Point.PointId
            ValueId = Guid.NewGuid

            Call UpdateRow()
            Call Me.Point.PointDataSet.AnalysisAmberValuesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every column from the other instance's row and then reloads the fields from it. The
    ''' own ValueId is saved first because the copy replaces it with the source's. With KeepKey it
    ''' is restored and written back through UpdateRowKeys; PointId keeps the source's value in both
    ''' cases.
    ''' </summary>
    Public Sub Copy(AnalysisAmberValue As AnalysisAmberValue, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim ValueId As Guid = Me.ValueId

            Call dbMisc.CopyDataRow(AnalysisAmberValue.DataRow, DataRow, OverwriteIfNull)
            Call Load(DataRow)

            If KeepKey Then
                Me.ValueId = ValueId
                Call UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads from the DataRow argument, not Me.DataRow, so the fields can be filled from a
    ''' different row without rebinding. If a column is missing, the fields before it are already
    ''' set and the later ones keep their old values.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            PointId = nz(DataRow("PointId"), Guid.Empty)
            ValueId = nz(DataRow("ValueId"), Guid.Empty)
            IntakeNo = nz(DataRow("IntakeNo"), -999)
            MediumId = nz(DataRow("MediumId"), -999)
            ParameterId = nz(DataRow("ParameterId"), -999)
            ' A null min or max becomes -999.0. After Load, a stored -999 and a null cannot be
            ' told apart.
            ValueMin = nz(DataRow("ValueMin"), -999)
            ValueMax = nz(DataRow("ValueMax"), -999)
            UnitId = nz(DataRow("UnitId"), -999)
            Description = nz(DataRow("Description"), "")
            Active = nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two key columns. Copy uses it to put back the instance's own ValueId without
    ''' rewriting the copied data.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every column from the fields. Active is assigned directly because a Boolean field
    ''' always holds a value.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)
            DataRow("IntakeNo") = nulv(IntakeNo, -999)
            DataRow("MediumId") = nulv(MediumId, -999)
            DataRow("ParameterId") = nulv(ParameterId, -999)
            DataRow("ValueMin") = nulv(ValueMin, -999)
            DataRow("ValueMax") = nulv(ValueMax, -999)
            DataRow("UnitId") = nulv(UnitId, -999)
            DataRow("Description") = nulv(Description, "")
            DataRow("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Save is not inside a Try, so an error from the data set's Save reaches the caller, unlike
    ''' the other members. It calls UpdateRow first so pending field edits are included.
    ''' </summary>
    Public Sub Save()
        Call Me.UpdateRow()
        Call Me.Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks a loaded row for deletion at the next save, and an Added row that was
    ''' never saved is removed from the table at once. The object still holds the deleted row
    ''' afterwards.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find or FindAll that ignores IntakeNo. For example, (2, 15)
    ''' matches every value with MediumId 2 and ParameterId 15, whatever its intake.
    ''' </summary>
    Public Shared Function FindByParameterId(MediumId As Integer, ParameterId As Integer) As Predicate(Of AnalysisAmberValue)
        Return Function(AnalysisAmberValue2 As AnalysisAmberValue)
                   Return ((AnalysisAmberValue2.MediumId = MediumId) And (AnalysisAmberValue2.ParameterId = ParameterId))
               End Function
    End Function
    ''' <summary>
    ''' Same match as the overload above, but also requires IntakeNo to be equal, so (1, 2, 15)
    ''' matches only intake 1.
    ''' </summary>
    Public Shared Function FindByParameterId(IntakeNo As Integer, MediumId As Integer, ParameterId As Integer) As Predicate(Of AnalysisAmberValue)
        Return Function(AnalysisAmberValue2 As AnalysisAmberValue)
                   Return ((AnalysisAmberValue2.IntakeNo = IntakeNo) And (AnalysisAmberValue2.MediumId = MediumId) And (AnalysisAmberValue2.ParameterId = ParameterId))
               End Function
    End Function

End Class
Partial Public Class AnalysisAttachedParameter
    Inherits PointUtilities.PointObject

    ''' <summary>
    ''' ParameterId and AttachedParameterId are Long here, while AnalysisAmberValue stores its
    ''' ParameterId as Integer.
    ''' </summary>
    Public _ParameterId As Long
    Public _AttachedId As Guid
    Public _AttachedParameterId As Long
    Public _Factor As Double
    Public _IsSum As Boolean
    Public _MediumId As Integer
    Public _UnitId As Integer
    Public _Contains As String
    Public _Remark As String
    Public _Active As Boolean
    ''' <summary>
    ''' PointDataSet supplies both the table that holds the row and the Save target.
    ''' AnalysisParameter is set only by the row-wrapping constructor.
    ''' </summary>
    Public PointDataSet As PointDataSet
    Public AnalysisParameter As AnalysisParameter

    Public Property ParameterId As Long
        Get
            Return _ParameterId
        End Get
        Set(value As Long)
            _ParameterId = value
        End Set
    End Property
    Public Property AttachedId As Guid
        Get
            Return _AttachedId
        End Get
        Set(value As Guid)
            _AttachedId = value
        End Set
    End Property
    Public Property AttachedParameterId As Long
        Get
            Return _AttachedParameterId
        End Get
        Set(value As Long)
            _AttachedParameterId = value
        End Set
    End Property
    Public Property Factor As Double
        Get
            Return _Factor
        End Get
        Set(value As Double)
            _Factor = value
        End Set
    End Property
    Public Property IsSum As Boolean
        Get
            Return _IsSum
        End Get
        Set(value As Boolean)
            _IsSum = value
        End Set
    End Property
    Public Property MediumId As Integer
        Get
            Return _MediumId
        End Get
        Set(value As Integer)
            _MediumId = value
        End Set
    End Property
    Public Property UnitId As Integer
        Get
            Return _UnitId
        End Get
        Set(value As Integer)
            _UnitId = value
        End Set
    End Property
    Public Property Contains As String
        Get
            Return _Contains
        End Get
        Set(value As String)
            _Contains = value
        End Set
    End Property
    Public Property Remark As String
        Get
            Return _Remark
        End Get
        Set(value As String)
            _Remark = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row that belongs to an AnalysisParameter and takes PointDataSet from it.
    ''' Passing Nothing throws inside the Try and leaves the row unset.
    ''' </summary>
    Public Sub New(AnalysisParameter As AnalysisParameter, DataRow As DataRow)
        Try
            Me.AnalysisParameter = AnalysisParameter
            PointDataSet = AnalysisParameter.PointDataSet
            Me.DataRow = DataRow

            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike AnalysisAmberValue, this constructor does not call Load, so UpdateRow writes the
    ''' fields' type defaults (zeros, Guid.Empty, False, Nothing strings) into the new row.
    ''' AttachedId stays Guid.Empty and AnalysisParameter stays Nothing until the caller sets them
    ''' and calls UpdateRow again.
    ''' </summary>
    Public Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.AnalysisAttachedParametersDataTab.NewRow

            Call UpdateRow()
            Call Me.PointDataSet.AnalysisAttachedParametersDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' There is no KeepKey option, so after the copy AttachedId equals the source's AttachedId.
    ''' </summary>
    Public Sub Copy(AnalysisAttachedParameter As AnalysisAttachedParameter, Optional OverwriteIfNull As Boolean = False)
        Try
            Call dbMisc.CopyDataRow(AnalysisAttachedParameter.DataRow, DataRow, OverwriteIfNull)
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Null numeric columns become -999, so a null Factor reads as -999.0 and a null IsSum reads as
    ''' False.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            ParameterId = nz(DataRow("ParameterId"), -999)
            AttachedId = nz(DataRow("AttachedId"), Guid.Empty)
            AttachedParameterId = nz(DataRow("AttachedParameterId"), -999)
            Factor = nz(DataRow("Factor"), -999)
            IsSum = nz(DataRow("IsSum"), False)
            MediumId = nz(DataRow("MediumId"), -999)
            UnitId = nz(DataRow("UnitId"), -999)
            Contains = nz(DataRow("Contains"), "")
            Remark = nz(DataRow("Remark"), "")
            Active = nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the AttachedId column; every other column keeps its current row value.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("AttachedId") = nulv(AttachedId, -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("ParameterId") = nulv(ParameterId, -999)
            DataRow("AttachedId") = nulv(AttachedId, Guid.Empty)
            DataRow("AttachedParameterId") = nulv(AttachedParameterId, -999)
            DataRow("Factor") = nulv(Factor, -999)
            DataRow("IsSum") = IsSum
            DataRow("MediumId") = nulv(MediumId, -999)
            DataRow("UnitId") = nulv(UnitId, -999)
            DataRow("Contains") = nulv(Contains, "")
            DataRow("Remark") = nulv(Remark, "")
            DataRow("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Persists through the PointDataSet field. For rows created by the PointDataSet constructor,
    ''' that is the data set that received the row.
    ''' </summary>
    Public Sub Save()
        Call Me.UpdateRow()
        Call Me.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Delete()
        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The predicate matches on AttachedId alone. FindAll returns every entry sharing that Guid,
    ''' and Guid.Empty matches all entries whose key was never assigned.
    ''' </summary>
    Public Shared Function FindByAttachedId(AttachedId As Guid) As Predicate(Of AnalysisAttachedParameter)
        Return Function(AnalysisAttachedParameter2 As AnalysisAttachedParameter)
                   Return (AttachedId = AnalysisAttachedParameter2.AttachedId)
               End Function
    End Function

End Class
Partial Public Class AnalysisAttribute
    Inherits PointUtilities.PointObject

    ''' <summary>
    ''' Attribute is the text that FindByAttribute searches on; no separate Guid key exists for this
    ''' class.
    ''' </summary>
    Public _Attribute As String
    Public _Description As String
    Public _ScCode As Integer
    Public _ExpiredDate As Date
    Public _Active As Boolean
    Public _FRef As Integer
    Public PointDataSet As PointDataSet

    Public Property Attribute As String
        Get
            Return _Attribute
        End Get
        Set(value As String)
            _Attribute = value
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
    Public Property ScCode As Integer
        Get
            Return _ScCode
        End Get
        Set(value As Integer)
            _ScCode = value
        End Set
    End Property
    Public Property ExpiredDate As Date
        Get
            Return _ExpiredDate
        End Get
        Set(value As Date)
            _ExpiredDate = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property
    Public Property FRef As Integer
        Get
            Return _FRef
        End Get
        Set(value As Integer)
            _FRef = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves PointDataSet and DataRow as Nothing, so Load, UpdateRow, Copy and Delete have no row
    ''' until those members are assigned.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' UpdateRow writes the field defaults into the new row before Rows.Add attaches it, so
    ''' Attribute starts as Nothing and must be set and written with UpdateRow afterwards.
    ''' </summary>
    Public Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.AnalysisAttributesDataTab.NewRow

            Call UpdateRow()
            Call Me.PointDataSet.AnalysisAttributesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            Attribute = nz(DataRow("Attribute"), "")
            Description = nz(DataRow("Description"), "")
            ScCode = nz(DataRow("ScCode"), -999)
            ' A null ExpiredDate becomes the fixed fallback date. This is not Date's default
            ' value, which is what the PointDataSet constructor writes.
            ExpiredDate = nz(DataRow("ExpiredDate"), #1/1/1900#)
            Active = nz(DataRow("Active"), False)
            FRef = nz(DataRow("FRef"), -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("Attribute") = nulv(Attribute, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("ScCode") = nulv(ScCode, -999)
            DataRow("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            DataRow("Active") = Active
            DataRow("FRef") = nulv(FRef, -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every column, including Attribute, is taken from the source row, so afterwards both
    ''' instances match the same FindByAttribute predicate.
    ''' </summary>
    Public Sub Copy(AnalysisAttribute As AnalysisAttribute, Optional OverwriteIfNull As Boolean = False)
        Try
            Call dbMisc.CopyDataRow(AnalysisAttribute.DataRow, DataRow, OverwriteIfNull)
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the row for deletion in its table; the change reaches storage only when the owning
    ''' data set is saved.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses VB string "=", so whether the match ignores case depends on the Option Compare setting
    ''' in effect.
    ''' </summary>
    Public Shared Function FindByAttribute(Attribute As String) As Predicate(Of AnalysisAttribute)
        Return Function(AnalysisAttribute2 As AnalysisAttribute)
                   Return (Attribute = AnalysisAttribute2.Attribute)
               End Function
    End Function

End Class
