' Wraps one hole-diameter row of a point's data set and moves its values between that row, a field
' log, and BorhDiam and DrilMeth records. The constructors either bind an existing row or create a
' new row, fill it and add it to HoleDiametersDataTab. Load copies the row's columns into the
' properties and UpdateRow writes them back, so setting a property alone never changes the row.
' SaveToJupiter and EqualJupiter parse Diameter with the same steps and look up Method the same
' way, with the same "A" fallback. Option Compare Text makes plain string comparisons, such as the
' unit and method checks, case-insensitive.
Option Compare Text
Option Explicit On
Imports JupiterUtilities3
Imports System.Math

Public Class HoleDiameter
  Inherits PointObject

  ''' <summary>
  ''' These public fields back the properties below, and Load and UpdateRow go through the
  ''' properties. Writing a field or a property leaves DataRow unchanged until UpdateRow,
  ''' UpdateRowKeys or SetDataSource runs.
  ''' </summary>
  Public _PointId As Guid
  Public _HoleDiameterId As Guid
  Public _HoleDiameterNo As Integer
  Public _Depth1 As Single
  Public _Depth2 As Single
  Public _Method As String
  Public _Diameter As String
  Public _Diametermm As Single
  Public _Tool As String
  Public _Description As String
  Public _JupiterId As Long
  Public _JupiterGuid As Guid
  Public _JupiterGuid2 As Guid
  Public _DataSourceId As Guid
  ''' <summary>
  ''' Both references are set by every constructor. Project is needed by the DrilMeth overloads to
  ''' reach ProjectList.PointMethods.
  ''' </summary>
  Public Project As PointUtilities.Project
  Public Point As PointUtilities.Point

  Public Property PointId As Guid
    Get
      Return _PointId
    End Get
    Set(ByVal Value As Guid)
      _PointId = Value
    End Set
  End Property
  Public Property HoleDiameterId As Guid
    Get
      Return _HoleDiameterId
    End Get
    Set(ByVal Value As Guid)
      _HoleDiameterId = Value
    End Set
  End Property
  Public Property HoleDiameterNo As Integer
    Get
      Return _HoleDiameterNo
    End Get
    Set(ByVal Value As Integer)
      _HoleDiameterNo = Value
    End Set
  End Property
  Public Property Depth1 As Single
    Get
      Return _Depth1
    End Get
    Set(ByVal Value As Single)
      _Depth1 = Value
    End Set
  End Property
  Public Property Depth2 As Single
    Get
      Return _Depth2
    End Get
    Set(ByVal Value As Single)
      _Depth2 = Value
    End Set
  End Property
  Public Property Method As String
    Get
      Return _Method
    End Get
    Set(ByVal Value As String)
      _Method = Value
    End Set
  End Property
  Public Property Diameter As String
    Get
      Return _Diameter
    End Get
    Set(ByVal Value As String)
      _Diameter = Value
    End Set
  End Property
  Public Property Diametermm As Single
    Get
      Return _Diametermm
    End Get
    Set(ByVal Value As Single)
      _Diametermm = Value
    End Set
  End Property
  Public Property Tool As String
    Get
      Return _Tool
    End Get
    Set(ByVal Value As String)
      _Tool = Value
    End Set
  End Property
  Public Property Description As String
    Get
      Return _Description
    End Get
    Set(ByVal Value As String)
      _Description = Value
    End Set
  End Property
  Public Property JupiterId As Long
    Get
      Return _JupiterId
    End Get
    Set(ByVal Value As Long)
      _JupiterId = Value
    End Set
  End Property
  Public Property JupiterGuid As Guid
    Get
      Return _JupiterGuid
    End Get
    Set(ByVal Value As Guid)
      _JupiterGuid = Value
    End Set
  End Property
  Public Property JupiterGuid2 As Guid
    Get
      Return _JupiterGuid2
    End Get
    Set(ByVal Value As Guid)
      _JupiterGuid2 = Value
    End Set
  End Property
  Public Property DataSourceId As Guid
    Get
      Return _DataSourceId
    End Get
    Set(ByVal Value As Guid)
      _DataSourceId = Value
    End Set
  End Property
  ''' <summary>
  ''' Binds an existing row without adding it to any table. If this throws, the message is shown and
  ''' the object stays partly filled.
  ''' </summary>
  Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)
    Try
      Me.Point = Point
			Me.Project = Point.Project
			Me.DataRow = DataRow
			Load(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Each column goes through nz with a fallback of -999 for numbers, "" for text and Guid.Empty
	''' for ids, so later code can test for these values instead of DBNull.
	''' </summary>
	Public Sub Load(ByVal DataRow As DataRow)
		Try
      PointId = Utilities.Strings.nz(DataRow("PointId"), Guid.Empty)
      HoleDiameterId = Utilities.Strings.nz(DataRow("HoleDiameterId"), Guid.Empty)
      HoleDiameterNo = Utilities.Strings.nz(DataRow("HoleDiameterNo"), -999)
      Depth1 = Utilities.Strings.nz(DataRow("Depth1"), -999)
      Depth2 = Utilities.Strings.nz(DataRow("Depth2"), -999)
      Method = Utilities.Strings.nz(DataRow("Method"), "")
      Diameter = Utilities.Strings.nz(DataRow("Diameter"), "")
      Diametermm = Utilities.Strings.nz(DataRow("Diametermm"), -999)
      Tool = Utilities.Strings.nz(DataRow("Tool"), "")
      Description = Utilities.Strings.nz(DataRow("Description"), "")
      JupiterId = Utilities.Strings.nz(DataRow("JupiterId"), -999)
      JupiterGuid = Utilities.Strings.nz(DataRow("JupiterGuid"), Guid.Empty)
      JupiterGuid2 = Utilities.Strings.nz(DataRow("JupiterGuid2"), Guid.Empty)
      DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub


  ''' <summary>
  ''' Creates a new row from the point's table and loads it first so every field gets its fallback.
  ''' It then overrides the fields from the point and writes them with UpdateRow before Rows.Add, so
  ''' the row is already filled when it joins the table. HoleDiameterNo is always 1 here.
  ''' </summary>
  Public Sub New(ByVal Point As Point, Optional ByVal HoleDiameterId As Guid = Nothing)
    Try
      Me.Point = Point
			Me.Project = Point.Project
      DataRow = Me.Point.PointDataSet.HoleDiametersDataTab.NewRow
      Load(DataRow)
			PointId = Me.Point.PointId
      ' When no id is passed, HoleDiameterId holds Nothing, which for a Guid is Guid.Empty; nz is
      ' given Guid.NewGuid and Guid.Empty for this case.
      Me.HoleDiameterId = Utilities.Strings.nz(HoleDiameterId, Guid.NewGuid, Guid.Empty)
      HoleDiameterNo = 1
      Depth1 = Point.Top
      Depth2 = Point.Bottom
      Method = Point.Method
      Diameter = Point.Diameter
      UpdateRow()
      Me.Point.PointDataSet.HoleDiametersDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Same create, fill, write and add order as the constructor above, but numbered by the caller
  ''' and filled from a field log, which also supplies Tool and Diametermm.
  ''' </summary>
  Public Sub New(ByVal Point As Point, ByVal HoleDiameterNo As Integer, ByVal FieldLog As PointUtilities.FieldLog)
    Try
      Me.Point = Point
			Me.Project = Point.Project
      DataRow = Me.Point.PointDataSet.HoleDiametersDataTab.NewRow
      Load(DataRow)
			PointId = Me.Point.PointId
      HoleDiameterId = Guid.NewGuid
      Me.HoleDiameterNo = HoleDiameterNo
      Depth1 = FieldLog.Depth1
      Depth2 = FieldLog.Depth2
      Method = FieldLog.Method
      Tool = FieldLog.Tool
      Diameter = FieldLog.Diameter
      Diametermm = FieldLog.Diametermm
      UpdateRow()
      Me.Point.PointDataSet.HoleDiametersDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Copies every column of another hole diameter's row into this row and reloads the fields. With
  ''' KeepKey, the PointId and HoleDiameterId held before the copy are put back and only the key
  ''' columns are rewritten.
  ''' </summary>
  Public Sub Copy(ByVal HoleDiameter As HoleDiameter, _
                  Optional ByVal OverwriteIfNull As Boolean = False, _
                  Optional KeepKey As Boolean = False)
    Try
      ' The keys must be saved before CopyDataRow, because the copy and the Load that follows
      ' replace them with the source's values.
      Dim PointIdCopy As Guid = PointId
      Dim HoleDiameterIdCopy As Guid = HoleDiameterId
      DBUtilities.DBMisc.CopyDataRow(HoleDiameter.DataRow, Me.DataRow, OverwriteIfNull)
      Load(Me.DataRow)
      If KeepKey Then
        PointId = PointIdCopy
        HoleDiameterId = HoleDiameterIdCopy
        ' UpdateRowKeys also rewrites the Jupiter ids, but those already hold the source's values
        ' after Load, so only the two restored keys differ.
        UpdateRowKeys()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Marks the underlying row for deletion in its table. This object keeps its field values.
  ''' </summary>
  Public Sub Delete()
    Try
      DataRow.Delete()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes both the field and the column, so no separate UpdateRow is needed for the data source.
  ''' </summary>
  Public Sub SetDataSource(ByVal DataSourceId As Guid)
    Try
      Me.DataSourceId = DataSourceId
      DataRow("DataSourceId") = DataSourceId
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes only the identity columns, leaving depths, method and diameter in the row as they are.
  ''' </summary>
  Public Sub UpdateRowKeys()
    Try
      DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
      DataRow("HoleDiameterId") = Utilities.Strings.nulv(HoleDiameterId, Guid.Empty)
      DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
      DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)
      DataRow("JupiterGuid2") = Utilities.Strings.nulv(JupiterGuid2, Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
	End Sub


	''' <summary>
	''' Writes every property back to its column. Callers that change properties must call this, or
	''' the table keeps the old values.
	''' </summary>
	Public Sub UpdateRow()
		Try
			DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
			DataRow("HoleDiameterId") = Utilities.Strings.nulv(HoleDiameterId, Guid.Empty)
			DataRow("HoleDiameterNo") = Utilities.Strings.nulv(HoleDiameterNo, -999)
			DataRow("Depth1") = Utilities.Strings.nulv(Depth1, -999)
			DataRow("Depth2") = Utilities.Strings.nulv(Depth2, -999)
			DataRow("Method") = Utilities.Strings.nulv(Method, "")
			DataRow("Diameter") = Utilities.Strings.nulv(Diameter, "")
			DataRow("Diametermm") = Utilities.Strings.nulv(Diametermm, -999)
			DataRow("Tool") = Utilities.Strings.nulv(Tool, "")
			DataRow("Description") = Utilities.Strings.nulv(Description, "")
			DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
			DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)
			DataRow("JupiterGuid2") = Utilities.Strings.nulv(JupiterGuid2, Guid.Empty)
			DataRow("DataSourceId") = Utilities.Strings.nulv(DataSourceId, Guid.Empty)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Fills a BorhDiam record from this object and calls its UpdateRow. Depth1 goes through nz
	''' with 0 and -999.
	''' </summary>
	Public Sub SaveToJupiter(ByVal BorhDiam As BorhDiam)
		Try
			BorhDiam.DIAMETERNO = HoleDiameterNo
			BorhDiam.TOP = Utilities.Strings.nz(Depth1, 0, -999)
			BorhDiam.BOTTOM = Depth2
			Dim JDiameter As String = Diameter
      ' The copy of Diameter is passed through change with each unit token and then the comma, so
      ' that what is left can pass IsNumeric. Val reads only a dot as the decimal separator.
      Utilities.Strings.change(JDiameter, "C", "")
      Utilities.Strings.change(JDiameter, "MM", "")
      Utilities.Strings.change(JDiameter, "M", "")
      Utilities.Strings.change(JDiameter, "T", "")
      Utilities.Strings.change(JDiameter, ",", ".")
      ' If the text is still not numeric, DIAMETER keeps whatever value the record already had.
      If IsNumeric(JDiameter) Then
				BorhDiam.DIAMETER = Val(JDiameter)
			End If
			' "C" is tested first and "MM" before "M", because any text containing "MM" also
			' contains "M". For example, "200 MM" gives UNIT "MM", and "6 T" gives "T". If no
			' token matches, UNIT is left unchanged.
			If InStr(Diameter, "C", CompareMethod.Text) > 0 Then
				BorhDiam.UNIT = "C"
			ElseIf InStr(Diameter, "MM", CompareMethod.Text) > 0 Then
				BorhDiam.UNIT = "MM"
			ElseIf InStr(Diameter, "M", CompareMethod.Text) > 0 Then
				BorhDiam.UNIT = "M"
			ElseIf InStr(Diameter, "T", CompareMethod.Text) > 0 Then
				BorhDiam.UNIT = "T"
			End If
			BorhDiam.DIAMETERMM = Diametermm
			BorhDiam.UpdateRow()

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Parses Diameter with the same steps as SaveToJupiter, but returns -999 and "" when nothing
	''' matches instead of leaving the outputs unchanged. EqualJupiter relies on these values to
	''' choose its comparison.
	''' </summary>
	Private Sub GetJupiterDiameter(ByRef JDiameter As Double, ByRef JUnit As String)
		Try
      Dim JDiameterStr As String = Diameter
      Utilities.Strings.change(JDiameterStr, "C", "")
      Utilities.Strings.change(JDiameterStr, "MM", "")
      Utilities.Strings.change(JDiameterStr, "M", "")
      Utilities.Strings.change(JDiameterStr, "T", "")
      Utilities.Strings.change(JDiameterStr, ",", ".")
      If IsNumeric(JDiameterStr) Then
				JDiameter = Val(JDiameterStr)
			Else
				JDiameter = -999
			End If
			If InStr(Diameter, "C", CompareMethod.Text) > 0 Then
				JUnit = "C"
			ElseIf InStr(Diameter, "MM", CompareMethod.Text) > 0 Then
				JUnit = "MM"
			ElseIf InStr(Diameter, "M", CompareMethod.Text) > 0 Then
				JUnit = "M"
			ElseIf InStr(Diameter, "T", CompareMethod.Text) > 0 Then
				JUnit = "T"
			Else
				JUnit = ""
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' The same HoleDiameterNo is used as METHODNO, so one hole diameter maps to one drilling
	''' method record with the same depths.
	''' </summary>
	Public Sub SaveToJupiter(ByVal DrilMeth As DrilMeth)
		Try
			DrilMeth.METHODNO = HoleDiameterNo
			DrilMeth.TOP = Utilities.Strings.nz(Depth1, 0, -999)
			DrilMeth.BOTTOM = Depth2
			' Looks up the point method whose Method matches this one. If none is found, or it has
			' no JupiterId, "A" is written instead.
			Dim PointMethod As PointMethod = Project.ProjectList.PointMethods.Find(PointMethod.FindByMethod(Method))
			If Not IsNothing(PointMethod) AndAlso PointMethod.JupiterId <> "" Then
				DrilMeth.METHOD = PointMethod.JupiterId
			Else
				DrilMeth.METHOD = "A"
			End If
			DrilMeth.UpdateRow()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

  ''' <summary>
  ''' Fills only the number, depths, Diametermm and the Jupiter ids, then writes the row. Diameter
  ''' text, Method and Tool keep their current values.
  ''' </summary>
  Public Sub LoadFromJupiter(ByVal BorhDiam As BorhDiam)
    Try
      JupiterId = BorhDiam.DIAMETERID
      JupiterGuid = BorhDiam.GUID
      HoleDiameterNo = BorhDiam.DIAMETERNO
      Depth1 = BorhDiam.TOP
      Depth2 = BorhDiam.BOTTOM
      Diametermm = BorhDiam.DIAMETERMM
      UpdateRow()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Depths match within 0.01, for example 10.005 against 10.0. When Diameter yields a positive
  ''' number and a unit, that number must be within 0.5 of DIAMETER and the unit must be equal. For
  ''' example, "200 MM" matches DIAMETER 200.3 with UNIT "MM". Otherwise Diametermm is compared with
  ''' DIAMETERMM within 0.5.
  ''' </summary>
  Public Function EqualJupiter(ByVal BorhDiam As BorhDiam) As Boolean
    Try
      If HoleDiameterNo <> BorhDiam.DIAMETERNO Then Return False
      If Abs(Depth1 - BorhDiam.TOP) > 0.01 Then Return False
      If Abs(Depth2 - BorhDiam.BOTTOM) > 0.01 Then Return False
      Dim JDiameter As Double = -999
      Dim JUnit As String = ""
      GetJupiterDiameter(JDiameter, JUnit)
      If JDiameter > 0 AndAlso JUnit <> "" Then
        If Math.Abs(Utilities.Strings.nz(JDiameter, BorhDiam.DIAMETER, -999) - BorhDiam.DIAMETER) > 0.5 Then
          Return False
        End If
        If JUnit <> BorhDiam.UNIT Then
          Return False
        End If
      Else
        If Math.Abs(Utilities.Strings.nz(Diametermm, BorhDiam.DIAMETERMM, -999) - BorhDiam.DIAMETERMM) > 0.5 Then
          Return False
        End If

      End If
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      ' Any exception counts as not equal.
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Uses the same lookup and the same "A" fallback as SaveToJupiter, so a record written by that
  ''' method passes the method check here.
  ''' </summary>
  Public Function EqualJupiter(ByVal DrilMeth As DrilMeth) As Boolean
    Try
      If HoleDiameterNo <> DrilMeth.METHODNO Then Return False
      If Abs(Depth1 - DrilMeth.TOP) > 0.01 Then Return False
      If Abs(Depth2 - DrilMeth.BOTTOM) > 0.01 Then Return False
			Dim PointMethod As PointMethod = Project.ProjectList.PointMethods.Find(PointMethod.FindByMethod(Method))
			If Not IsNothing(PointMethod) AndAlso PointMethod.JupiterId <> "" Then
				If DrilMeth.METHOD <> PointMethod.JupiterId Then Return False
			Else
				If DrilMeth.METHOD <> "A" Then
					Return False
				End If
			End If
			Return True
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return False
		End Try
	End Function

	''' <summary>
	''' Returns a predicate for List.Find that matches on the id alone.
	''' </summary>
	Public Shared Function FindByHoleDiameterId(ByVal HoleDiameterId As Guid) As Predicate(Of HoleDiameter)
		Return Function(HoleDiameter As HoleDiameter) HoleDiameterId = HoleDiameter.HoleDiameterId
	End Function

	''' <summary>
	''' Matches on the number and on Depth1 within 0.0001, which absorbs Single rounding. "And"
	''' evaluates both sides, which is harmless here.
	''' </summary>
	Public Shared Function FindByDepth(ByVal HoleDiameterNo As Integer, ByVal Depth1 As Single) As Predicate(Of HoleDiameter)
		Return Function(HoleDiameter As HoleDiameter) HoleDiameter.HoleDiameterNo = HoleDiameterNo And Math.Abs(HoleDiameter.Depth1 - Depth1) < 0.0001
	End Function


End Class
