' Mirrors one row of the point dataset's analysis-media table as typed properties, with a Guid
' JarId among the columns. Load copies the DataRow into the fields and UpdateRow writes them back,
' so property edits reach AnalysisMediaDataTab only after UpdateRow. The two-argument constructor
' wraps an existing row, and the one-argument constructor creates, fills and adds a new row. Load,
' UpdateRow, Copy, Delete and those constructors show exceptions in a message box and return.
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Public Class AnalysisMedium
  Inherits PointObject

  Public _MediumId As Integer
  Public _Medium As String
  Public _StandatId As Integer
  Public _Standat As String
  Public _JupiterId As String
  Public _JarId As Guid
  Public _Active As Boolean
  Public PointDataSet As PointDataSet
  ''' <summary>
  ''' Index and ns are plain fields with no column, so Load, UpdateRow and Copy never touch them.
  ''' </summary>
  Public Index As Integer
  ' Number of samples to take of this medium in one planning (Project.UpdateAnalysisPlanningSampling).
  Public ns As Integer

  Public Property MediumId As Integer
    Get
      Return _MediumId
    End Get
    Set (ByVal Value As Integer)
      _MediumId = Value
    End Set
  End Property

  Public Property Medium As String
    Get
      Return _Medium
    End Get
    Set (ByVal Value As String)
      _Medium = Value
    End Set
  End Property

  Public Property StandatId As Integer
    Get
      Return _StandatId
    End Get
    Set (ByVal Value As Integer)
      _StandatId = Value
    End Set
  End Property

  Public Property Standat As String
    Get
      Return _Standat
    End Get
    Set (ByVal Value As String)
      _Standat = Value
    End Set
  End Property

  Public Property JupiterId As String
    Get
      Return _JupiterId
    End Get
    Set (ByVal Value As String)
      _JupiterId = Value
    End Set
  End Property

  Public Property JarId As Guid
    Get
      Return _JarId
    End Get
    Set (ByVal Value As Guid)
      _JarId = Value
    End Set
  End Property

  Public Property Active As Boolean
    Get
      Return _Active
    End Get
    Set (ByVal Value As Boolean)
      _Active = Value
    End Set
  End Property

  Public Sub New()

  End Sub

  Public Sub New(ByVal PointDataSet As pointDataSet, ByVal DataRow As DataRow)

    Try
      Me.PointDataSet = PointDataSet
      Me.DataRow = DataRow

      Load(DataRow)

    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub New(ByVal PointDataSet As pointDataSet)

    Try
      Me.PointDataSet = PointDataSet

      ' The new row is filled from the fields' default values (0, Nothing, Guid.Empty, False)
      ' before Rows.Add puts it in the table.
      DataRow = PointDataSet.AnalysisMediaDataTab.NewRow

      UpdateRow()

      Me.PointDataSet.AnalysisMediaDataTab.Rows.Add(DataRow)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Load(ByVal DataRow As DataRow)
    Try
      MediumId = nz(DataRow.Item("MediumId"), -999)
      Medium = nz(DataRow.Item("Medium"), "")
      StandatId = nz(DataRow.Item("StandatId"), -999)
      Standat = nz(DataRow.Item("Standat"), "")
      JupiterId = nz(DataRow.Item("JupiterId"), "")
      ' JarId is given Guid.Empty for nz, where the integer ids are given -999.
      JarId = nz(DataRow.Item("JarId"), Guid.Empty)
      Active = nz(DataRow.Item("Active"), False)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub UpdateRow()
    Try
      ' Active is stored directly, and every other column goes through nulv with the same value
      ' that Load passes to nz.
      DataRow.Item("MediumId") = nulv(MediumId, -999)
      DataRow.Item("Medium") = nulv(Medium, "")
      DataRow.Item("StandatId") = nulv(StandatId, -999)
      DataRow.Item("Standat") = nulv(Standat, "")
      DataRow.Item("JupiterId") = nulv(JupiterId, "")
      DataRow.Item("JarId") = nulv(JarId, Guid.Empty)
      DataRow.Item("Active") = Active
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Copy(ByVal AnalysisMedium As AnalysisMedium, Optional ByVal OverwriteIfNull As Boolean = False)
    Try
      CopyDataRow(AnalysisMedium.DataRow, DataRow, OverwriteIfNull)
      ' Reload so the properties match the copied row and a later UpdateRow does not restore the
      ' old values.
      Load(DataRow)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Delete()
    Try
      ' Only the row is marked or removed; the object's fields are unchanged.
      DataRow.Delete()
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Builds a predicate for List(Of AnalysisMedium).Find or FindAll that compares the captured
  ''' MediumId with each item's MediumId.
  ''' </summary>
  Public Shared Function FindByMediumId(ByVal MediumId As String) As Predicate(Of AnalysisMedium)
    Return Function(AnalysisMedium2 As AnalysisMedium) MediumId = AnalysisMedium2.MediumId
  End Function

End Class
