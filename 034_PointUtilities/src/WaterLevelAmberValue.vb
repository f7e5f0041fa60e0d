' Wraps one row of the point data set's amber water-level table as an object tied to an Intake
' and, through it, to a Point and a Project. The constructors either attach to an existing row and
' read it with Load, or create a row, assign keys and a sequence, write the fields with UpdateRow
' and add the row to the table. The properties only hold values, so edits reach the row when
' UpdateRow, or UpdateRowKeys for the two keys, is called. Every routine shows errors in a message
' box and does not rethrow them, so a caller can get back a partly filled object.
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Partial Public Class WaterLevelAmberValue
  Inherits PointObject

  Public _IntakeId As Guid
  Public Property IntakeId() As Guid
    Get
      Return _IntakeId
    End Get
    Set(value As Guid)
      _IntakeId = value
    End Set
  End Property
  Public _ValueId As Guid
  Public Property ValueId() As Guid
    Get
      Return _ValueId
    End Get
    Set(value As Guid)
      _ValueId = value
    End Set
  End Property
  Public _Sequence As Integer
  Public Property Sequence() As Integer
    Get
      Return _Sequence
    End Get
    Set(value As Integer)
      _Sequence = value
    End Set
  End Property
  Public _Description As String
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(value As String)
      _Description = value
    End Set
  End Property
  Public _MinLevel As Single
  Public Property MinLevel() As Single
    Get
      Return _MinLevel
    End Get
    Set(value As Single)
      _MinLevel = value
    End Set
  End Property
  Public _MaxLevel As Single
  Public Property MaxLevel() As Single
    Get
      Return _MaxLevel
    End Get
    Set(value As Single)
      _MaxLevel = value
    End Set
  End Property
  Public _Remark As String
  Public Property Remark() As String
    Get
      Return _Remark
    End Get
    Set(value As String)
      _Remark = value
    End Set
  End Property
  Public _Color As Long
  Public Property Color() As Long
    Get
      Return _Color
    End Get
    Set(value As Long)
      _Color = value
    End Set
  End Property
  Public _DataSourceId As Guid
  Public Property DataSourceId() As Guid
    Get
      Return _DataSourceId
    End Get
    Set(value As Guid)
      _DataSourceId = value
    End Set
  End Property
  Public _Active As Boolean
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(value As Boolean)
      _Active = value
    End Set
  End Property

  '  ┌─────────────────────────────────┐
  '  │ POINTDATASET CONTROLLED OBJECTS │
  '  └─────────────────────────────────┘
  Public Project As Project
  ''' <summary>
  ''' These three references are set only by the constructors that take an Intake; the parameterless
  ''' constructor leaves them Nothing.
  ''' </summary>
  Public Point As Point
  Public Intake As Intake

  ''' <summary>
  ''' Leaves DataRow unset, so Load, UpdateRow, SetDataSource and Copy need a row assigned before
  ''' they can work.
  ''' </summary>
  Public Sub New()

  End Sub

  '  ┌───────────────────────────────────────────┐
  '  │ ADD EXISTING ROW MODE, EXISTING DATA ROW  │
  '  └───────────────────────────────────────────┘
  Public Sub New(Intake As Intake, DataRow As DataRow)
    Try
      Me.Intake = Intake
      ' Point and Project are read through the Intake, so the Intake must already have a Point and
      ' that Point must have a Project.
      Me.Point = Me.Intake.Point
      Me.Project = Me.Point.Project

      '  ┌─────────────────────────┐
      '  │ DEFINE REFERENCE ON ROW │
      '  └─────────────────────────┘
      Me.DataRow = DataRow
      ' The given row is referenced, not copied, so later UpdateRow calls write straight into it.
      Load(Me.DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  '  ┌───────────────────────────────────────────┐
  '  │ ADD NEW ROW MODE                          │
  '  └───────────────────────────────────────────┘
  Public Sub New(Intake As Intake, Optional ValueId As Guid = Nothing)
    Try
      Me.Intake = Intake
      Me.Point = Me.Intake.Point
      Me.Project = Me.Point.Project

      '  ┌─────────────────────────────────────────┐
      '  │ CREATE NEW ROW, DEFINE REFERENCE ON ROW │
      '  └─────────────────────────────────────────┘
      Me.DataRow = Me.Point.PointDataSet.WaterLevelAmberValuesDataTab.NewRow

      '  ┌──────────────────────────────────┐
      '  │ SET NEEDED PARENT TABLE ID KEYS  │
      '  │ AND LOCAL VARIABLES / FIELDS     │
      '  └──────────────────────────────────┘
      Load(Me.DataRow)
      ' Load ran on the blank new row, so every field now holds its default; the intake key then
      ' comes from the owning Intake.
      Me.IntakeId = Me.Intake.IntakeId

      ' An omitted ValueId arrives as Guid.Empty, and nz gets it together with a freshly generated
      ' Guid and Guid.Empty to pick the key.
      Me.ValueId = nz(ValueId, Guid.NewGuid, Guid.Empty)

      '  ┌─────────────┐
      '  │ GET SEQUENCE│
      '  └─────────────┘
      Dim nr As Integer = 0

      ' Sequence is the highest Sequence over every intake of the same Point, plus one, so
      ' numbering is shared across the point; intakes holding 1 and 4 and another holding 2 give
      ' 5, and a point with none gives 1.
      For Each Mi As Intake In Me.Point.Intakes
        For Each mydel As WaterLevelAmberValue In Mi.WaterLevelAmberValues
          If mydel.Sequence > nr Then
            nr = mydel.Sequence
          End If
        Next
      Next

      Sequence = nr + 1

      ' Fields are written into the row before Rows.Add, so the row already carries its keys and
      ' sequence when column constraints are checked on add.
      UpdateRow()
      '  ┌───────────────────────────────────────────────────┐
      '  │ ADD ROW TO DATA TABLE, POINT MODE ONLY            │
      '  └───────────────────────────────────────────────────┘
      Me.Point.PointDataSet.WaterLevelAmberValuesDataTab.Rows.Add(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub SetDataSource(DataSourceId As Guid)
    Try
      Me.DataSourceId = DataSourceId
      ' Only this column is written, so other property edits stay out of the row until UpdateRow
      ' runs.
      Me.DataRow("DataSourceId") = DataSourceId
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Each column is read through nz with a per-type default: Guid.Empty for ids, -999 for numbers,
  ''' empty text for strings and False for Active.
  ''' </summary>
  Private Sub Load(DataRow As DataRow)
    Dim RoutineName As String = ""
    Try

      IntakeId = nz(DataRow("IntakeId"), Guid.Empty)
      ValueId = nz(DataRow("ValueId"), Guid.Empty)
      Sequence = nz(DataRow("Sequence"), -999)
      Description = nz(DataRow("Description"), "")
      MinLevel = nz(DataRow("MinLevel"), -999)
      MaxLevel = nz(DataRow("MaxLevel"), -999)
      Remark = nz(DataRow("Remark"), "")
      Color = nz(DataRow("Color"), -999)
      DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)
      Active = nz(DataRow("Active"), False)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes only the two keys; Copy uses it to put back the original keys after loading the copied
  ''' values.
  ''' </summary>
  Public Sub UpdateRowKeys()
    Try
      DataRow("IntakeId") = nulv(IntakeId, Guid.Empty)
      DataRow("ValueId") = nulv(ValueId, Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Mirrors Load, column for column and with the same defaults; Active is a Boolean and is written
  ''' directly.
  ''' </summary>
  Public Sub UpdateRow()
    Dim RoutineName As String = ""
    Try
      DataRow("IntakeId") = nulv(IntakeId, Guid.Empty)
      DataRow("ValueId") = nulv(ValueId, Guid.Empty)
      DataRow("Sequence") = nulv(Sequence, -999)
      DataRow("Description") = nulv(Description, "")
      DataRow("MinLevel") = nulv(MinLevel, -999)
      DataRow("MaxLevel") = nulv(MaxLevel, -999)
      DataRow("Remark") = nulv(Remark, "")
      DataRow("Color") = nulv(Color, -999)
      DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
      DataRow("Active") = Active

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' CopyDataRow overwrites this row from the source row, passing OverwriteIfNull on, and Load then
  ''' refreshes the fields from it. The keys are saved first because that reload replaces them; with
  ''' KeepKey they are restored to the fields and the row, otherwise this object takes the source's
  ''' IntakeId and ValueId.
  ''' </summary>
  Public Sub Copy(WaterLevelAmberValue As WaterLevelAmberValue, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
    Try
      Dim IntakeId As Guid = Me.IntakeId
      Dim ValueId As Guid = Me.ValueId
      CopyDataRow(WaterLevelAmberValue.DataRow, Me.DataRow, OverwriteIfNull)
      Load(Me.DataRow)

      If KeepKey = True Then
        Me.IntakeId = IntakeId
        Me.ValueId = ValueId
        UpdateRowKeys()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  '  ┌─────────────────────┐
  '  │ SEARCHFUNCTION CODE │
  '  └─────────────────────┘

  Public Shared Function FindByValueId(ByVal ValueId As Guid) As Predicate(Of WaterLevelAmberValue)

    ' The predicate captures ValueId and suits List(Of T).Find-style searches.
    Return Function(WaterLevelAmberValue2) ValueId = WaterLevelAmberValue2.ValueId
  End Function

  Public Shared Function FindBySequence(ByVal Sequence As Integer) As Predicate(Of WaterLevelAmberValue)

    ' When several items share a sequence, List.Find returns the first one.
    Return Function(WaterLevelAmberValue2) Sequence = WaterLevelAmberValue2.Sequence
  End Function

End Class
