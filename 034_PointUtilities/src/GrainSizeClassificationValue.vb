' Represents one row of the layer series' grain-size classification values table as an object,
' keeping a field and property for each column. Constructors either read an existing row through
' Load, or take a fresh row from the table, fill the fields, write them back with UpdateRow and
' add the row to the table. The fields and the row are synchronised only by Load and UpdateRow, so
' a property change reaches the row only after UpdateRow runs. Delete works on the row itself, and
' two shared functions build predicates for searching lists of values.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Math
Imports Utilities
Imports ProjectionUtilities

Partial Public Class GrainSizeClassificationValue
  Inherits PointObject

  Public _GrainSizeClassId As Guid
  Public _ValueId As Guid
  Public _Sequence As Integer
  Public _Diameter As Single
  Public _LWPercent As Single
  Public _UWPercent As Single
  Public _LFPercent As Single
  Public _UFPercent As Single
  Public _MWPercent1 As Single
  Public _MWPercent2 As Single
  Public _MWPercent3 As Single
  Public _MWPercent4 As Single
  Public _MWPercent5 As Single
  Public _Caption As String

  ''' <summary>
  ''' Taken from the owning classification; its GrainSizeClassificationValuesDataTab supplies and
  ''' stores every new row these constructors create.
  ''' </summary>
  Public LayerSeries As LayerSeries
  Public GrainSizeClassification As GrainSizeClassification

  Public Property GrainSizeClassId As Guid
    Get
      Return _GrainSizeClassId
    End Get

    Set(value As Guid)
      _GrainSizeClassId = value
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

  Public Property Sequence As Integer
    Get
      Return _Sequence
    End Get

    Set(value As Integer)
      _Sequence = value
    End Set
  End Property

  Public Property Diameter As Single
    Get
      Return _Diameter
    End Get

    Set(value As Single)
      _Diameter = value
    End Set
  End Property

  Public Property LWPercent As Single
    Get
      Return _LWPercent
    End Get

    Set(value As Single)
      _LWPercent = value
    End Set
  End Property

  Public Property UWPercent As Single
    Get
      Return _UWPercent
    End Get

    Set(value As Single)
      _UWPercent = value
    End Set
  End Property

  Public Property LFPercent As Single
    Get
      Return _LFPercent
    End Get

    Set(value As Single)
      _LFPercent = value
    End Set
  End Property

  Public Property UFPercent As Single
    Get
      Return _UFPercent
    End Get

    Set(value As Single)
      _UFPercent = value
    End Set
  End Property

  Public Property MWPercent1 As Single
    Get
      Return _MWPercent1
    End Get

    Set(value As Single)
      _MWPercent1 = value
    End Set
  End Property

  Public Property MWPercent2 As Single
    Get
      Return _MWPercent2
    End Get

    Set(value As Single)
      _MWPercent2 = value
    End Set
  End Property

  Public Property MWPercent3 As Single
    Get
      Return _MWPercent3
    End Get

    Set(value As Single)
      _MWPercent3 = value
    End Set
  End Property

  Public Property MWPercent4 As Single
    Get
      Return _MWPercent4
    End Get

    Set(value As Single)
      _MWPercent4 = value
    End Set
  End Property

  Public Property MWPercent5 As Single
    Get
      Return _MWPercent5
    End Get

    Set(value As Single)
      _MWPercent5 = value
    End Set
  End Property

  Public Property Caption As String
    Get
      Return _Caption
    End Get

    Set(value As String)
      _Caption = value
    End Set
  End Property

  ''' <summary>
  ''' Wraps a row that already exists, so it neither adds the row to the table nor assigns new ids;
  ''' any exception is only shown in a message box, leaving the object partly set up.
  ''' </summary>
  Public Sub New(ByVal GrainSizeClassification As GrainSizeClassification, ByVal DataRow As DataRow)
    Try
      Me.GrainSizeClassification = GrainSizeClassification
      Me.LayerSeries = GrainSizeClassification.LayerSeries
      Me.DataRow = DataRow
      Load(DataRow)

    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' UpdateRow runs before any Load or assignment, so it writes the fields' type defaults
  ''' (Guid.Empty ids, zero numbers, Nothing caption); no GrainSizeClassId or new ValueId is set
  ''' here.
  ''' </summary>
  Public Sub New(ByVal GrainSizeClassification As GrainSizeClassification)
    Try
      Me.GrainSizeClassification = GrainSizeClassification
      Me.LayerSeries = GrainSizeClassification.LayerSeries
      ' NewRow gives a row with the table's columns that is not yet part of the table; it becomes
      ' a member only at Rows.Add below.
      DataRow = Me.LayerSeries.GrainSizeClassificationValuesDataTab.NewRow
      UpdateRow()
      Me.LayerSeries.GrainSizeClassificationValuesDataTab.Rows.Add(DataRow)
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

  Public Sub New(ByVal GrainSizeClassification As GrainSizeClassification, ByVal Diameter As Single)
    Try
      Me.GrainSizeClassification = GrainSizeClassification
      Me.LayerSeries = GrainSizeClassification.LayerSeries
      DataRow = Me.LayerSeries.GrainSizeClassificationValuesDataTab.NewRow
      ' Loading the fresh row fills every field first, with the fallbacks Load passes for missing
      ' values, so columns not set below still get defined values in the row.
      Load(DataRow)
      ' The parent link comes from the owning classification, and each new value gets its own Guid
      ' as ValueId.
      Me.GrainSizeClassId = Me.GrainSizeClassification.GrainSizeClassId
      Me.ValueId = Guid.NewGuid
      Me.Diameter = Diameter
      ' UpdateRow must come before Rows.Add so the row enters the table with its values already
      ' written.
      UpdateRow()
      Me.LayerSeries.GrainSizeClassificationValuesDataTab.Rows.Add(DataRow)
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Same sequence as the diameter-only constructor, additionally setting LWPercent and UWPercent;
  ''' every other percentage keeps what Load gave it.
  ''' </summary>
  Public Sub New(ByVal GrainSizeClassification As GrainSizeClassification, ByVal Diameter As Single, ByVal LWPercent As Single, ByVal UWPercent As Single)
    Try
      Me.GrainSizeClassification = GrainSizeClassification
      Me.LayerSeries = GrainSizeClassification.LayerSeries
      DataRow = Me.LayerSeries.GrainSizeClassificationValuesDataTab.NewRow
      Load(DataRow)
      Me.GrainSizeClassId = Me.GrainSizeClassification.GrainSizeClassId
      Me.ValueId = Guid.NewGuid
      Me.Diameter = Diameter
      Me.LWPercent = LWPercent
      Me.UWPercent = UWPercent
      UpdateRow()
      Me.LayerSeries.GrainSizeClassificationValuesDataTab.Rows.Add(DataRow)
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Sets only MWPercent1, MWPercent3 and MWPercent5; MWPercent2 and MWPercent4 keep the values
  ''' Load read from the fresh row.
  ''' </summary>
  Public Sub New(ByVal GrainSizeClassification As GrainSizeClassification, ByVal Diameter As Single, ByVal MWPercent1 As Single, ByVal MWPercent3 As Single, ByVal MWPercent5 As Single)
    Try
      Me.GrainSizeClassification = GrainSizeClassification
      Me.LayerSeries = GrainSizeClassification.LayerSeries
      DataRow = Me.LayerSeries.GrainSizeClassificationValuesDataTab.NewRow
      Load(DataRow)
      Me.GrainSizeClassId = Me.GrainSizeClassification.GrainSizeClassId
      Me.ValueId = Guid.NewGuid
      Me.Diameter = Diameter
      Me.MWPercent1 = MWPercent1
      Me.MWPercent3 = MWPercent3
      Me.MWPercent5 = MWPercent5
      UpdateRow()
      Me.LayerSeries.GrainSizeClassificationValuesDataTab.Rows.Add(DataRow)
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Sets only the diameter and MWPercent3; all other percentages keep the values Load produced.
  ''' </summary>
  Public Sub New(ByVal GrainSizeClassification As GrainSizeClassification, ByVal Diameter As Single, ByVal MWPercent3 As Single)
    Try
      Me.GrainSizeClassification = GrainSizeClassification
      Me.LayerSeries = GrainSizeClassification.LayerSeries
      DataRow = Me.LayerSeries.GrainSizeClassificationValuesDataTab.NewRow
      Load(DataRow)
      Me.GrainSizeClassId = Me.GrainSizeClassification.GrainSizeClassId
      Me.ValueId = Guid.NewGuid
      Me.Diameter = Diameter
      Me.MWPercent3 = MWPercent3
      UpdateRow()
      Me.LayerSeries.GrainSizeClassificationValuesDataTab.Rows.Add(DataRow)
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

#Region "Getters and Setters"

  ''' <summary>
  ''' Each column is read through Nz with a fallback, and the result is assigned through the
  ''' property, converting to Guid, Integer, Single or String. An exception at one column stops the
  ''' rest, so later fields keep their earlier values.
  ''' </summary>
  Private Sub Load(ByVal DataRow As DataRow)
    Dim Step_Renamed As String = ""

    Try
      GrainSizeClassId = Nz(DataRow("GrainSizeClassId"), Guid.Empty)
      ValueId = Nz(DataRow("ValueId"), Guid.Empty)
      Sequence = Nz(DataRow("Sequence"), -999)
      Diameter = Nz(DataRow("Diameter"), -999)
      LWPercent = Nz(DataRow("LWPercent"), -999)
      UWPercent = Nz(DataRow("UWPercent"), -999)
      LFPercent = Nz(DataRow("LFPercent"), -999)
      UFPercent = Nz(DataRow("UFPercent"), -999)
      MWPercent1 = Nz(DataRow("MWPercent1"), -999)
      MWPercent2 = Nz(DataRow("MWPercent2"), -999)
      MWPercent3 = Nz(DataRow("MWPercent3"), -999)
      MWPercent4 = Nz(DataRow("MWPercent4"), -999)
      MWPercent5 = Nz(DataRow("MWPercent5"), -999)
      Caption = Nz(DataRow("Caption"), "")
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes every field into the row with the same fallbacks Load uses. Column names must match the
  ''' table's schema; if one write fails, the columns before it are already changed.
  ''' </summary>
  Public Sub UpdateRow()
    Dim Step_Renamed As String = ""

    Try
      DataRow("GrainSizeClassId") = Nulv(GrainSizeClassId, Guid.Empty)
      DataRow("ValueId") = Nulv(ValueId, Guid.Empty)
      DataRow("Sequence") = Nulv(Sequence, -999)
      DataRow("Diameter") = Nulv(Diameter, -999)
      DataRow("LWPercent") = Nulv(LWPercent, -999)
      DataRow("UWPercent") = Nulv(UWPercent, -999)
      DataRow("LFPercent") = Nulv(LFPercent, -999)
      DataRow("UFPercent") = Nulv(UFPercent, -999)
      DataRow("MWPercent1") = Nulv(MWPercent1, -999)
      DataRow("MWPercent2") = Nulv(MWPercent2, -999)
      DataRow("MWPercent3") = Nulv(MWPercent3, -999)
      DataRow("MWPercent4") = Nulv(MWPercent4, -999)
      DataRow("MWPercent5") = Nulv(MWPercent5, -999)
      DataRow("Caption") = Nulv(Caption, "")
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes through the DataRow so the table records the removal; this object still exists and
  ''' keeps its reference to the row.
  ''' </summary>
  Public Sub Delete()
    Try
      Me.DataRow.Delete()
    Catch excep As Exception
      MsgBox(excep.ToString)
    End Try
  End Sub

#End Region

  ''' <summary>
  ''' Builds a predicate for List.Find or FindAll that matches diameters within 0.00001, allowing
  ''' for Single rounding: a search for 0.0630001 matches a stored 0.063 (difference 0.0000001),
  ''' while 0.0631 does not (difference 0.0001).
  ''' </summary>
  Public Shared Function FindByDiameter(ByVal Diameter As Single) As _
      Predicate(Of GrainSizeClassificationValue)
    Return New Predicate(Of GrainSizeClassificationValue) _
        (Function(GrainSizeClassificationValue2 As GrainSizeClassificationValue) _
         Abs(GrainSizeClassificationValue2.Diameter - Diameter) < 0.00001)
  End Function

  ''' <summary>
  ''' Matches the sequence number exactly; when several values share a sequence, List.Find returns
  ''' the first in list order.
  ''' </summary>
  Public Shared Function FindBySequence(ByVal Sequence As Integer) As _
      Predicate(Of GrainSizeClassificationValue)
    Return New Predicate(Of GrainSizeClassificationValue) _
        (Function(GrainSizeClassificationValue2 As GrainSizeClassificationValue) _
         GrainSizeClassificationValue2.Sequence = Sequence)
  End Function

End Class
