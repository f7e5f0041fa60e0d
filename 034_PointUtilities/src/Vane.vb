' Holds one row of a vane table as typed properties, reading the columns once in the constructor
' and writing them back through UpdateRow. Unlike the point objects, it does not inherit
' PointObject and keeps its own DataRow field.
Imports Utilities.Strings

Public Class Vane
  ''' <summary>
  ''' A separate state flag that starts as Unchanged. This class never reads DataRow.RowState.
  ''' </summary>
  Public RowState As DataRowState = DataRowState.Unchanged

  Public _VaneId As Guid
  Public Property VaneId() As Guid
    Get
      Return _VaneId
    End Get
    Set(ByVal Value As Guid)
      _VaneId = Value
    End Set
  End Property

  Public _Vane As String
  Public Property Vane() As String
    Get
      Return _Vane
    End Get
    Set(ByVal Value As String)
      _Vane = Value
    End Set
  End Property

  Public _VFactor1 As Single
  Public Property VFactor1() As Single
    Get
      Return _VFactor1
    End Get
    Set(ByVal Value As Single)
      _VFactor1 = Value
    End Set
  End Property

  Public _VFactor2 As Single
  Public Property VFactor2() As Single
    Get
      Return _VFactor2
    End Get
    Set(ByVal Value As Single)
      _VFactor2 = Value
    End Set
  End Property

  Public _MaxForce As Single
  Public Property MaxForce() As Single
    Get
      Return _MaxForce
    End Get
    Set(ByVal Value As Single)
      _MaxForce = Value
    End Set
  End Property

  Public DataRow As DataRow

  ''' <summary>
  ''' The columns are read only here, so a new instance is needed to pick up later changes to the
  ''' row.
  ''' </summary>
  Public Sub New(DataRow As DataRow)
    Try
      Me.DataRow = DataRow
      VaneId = nz(DataRow("VaneId"), Guid.Empty)
      Vane = nz(DataRow("Vane"), "")
      VFactor1 = nz(DataRow("VFactor1"), -999)
      VFactor2 = nz(DataRow("VFactor2"), -999)
      MaxForce = nz(DataRow("MaxForce"), -999)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub UpdateRow()
    Try
      DataRow("VaneId") = nulv(VaneId, Guid.Empty)
      DataRow("Vane") = nulv(Vane, "")
      DataRow("VFactor1") = nulv(VFactor1, -999)
      DataRow("VFactor2") = nulv(VFactor2, -999)
      DataRow("MaxForce") = nulv(MaxForce, -999)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Predicate for List.Find that matches the vane name exactly using VB string equality.
  ''' </summary>
  Public Shared Function FindByVane(Vane As String) As Predicate(Of Vane)
    Return Function(Vane2 As Vane) Vane2.Vane = Vane
  End Function

End Class
