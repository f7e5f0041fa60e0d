' Loads boreholes and their lithology samples, intakes, screens and water levels from a database
' into DSet, then links them with relations. The constructor picks one of three filters, builds
' five queries that share it, and runs each query through dbTable. Every child query joins
' BOREHOLE under the same filter, so child rows refer only to boreholes that were fetched. The
' relations' foreign-key constraints require this. All the work happens in the constructor, and an
' error shows a message box and leaves DSet partly built.
Option Compare Text
Option Explicit On
Imports Utilities

Imports MetaDataUtilities2
Imports DBUtilities
Imports LogUtilities

Public Class ImportJupiter
  Public DSet As New DataSet
  Public ConnectData As String
  Public MUNICIPALITYNO2007 As Integer
  Public Mask As String
  Private BTab As DataTable
  Private LTab As DataTable
  Private ITab As DataTable
  Private STab As DataTable
  Private WTab As DataTable

  Sub New(ConnectData As String, MunicipalityNo2007 As Integer, Mask As String)
    Dim ErrText As String = ""
    ' Doubling single quotes lets a mask such as O'B% sit inside the quoted LIKE literal as O''B%,
    ' while % and _ still act as wildcards.
    Dim SqlMask As String = Replace(Mask, "'", "''")
    Try
      ConnectData = "Provider=SQLOLEDB.1;Password=<password>;Persist Security Info=True;User ID=importuser;Initial Catalog=Jupiter;Data Source=203.0.113.10,1433"
      Me.ConnectData = ConnectData

      ' A positive municipality with an empty mask filters on municipality alone. A negative one
      ' with a mask filters on the mask alone. Any other pair applies both filters. For example,
      ' (101, "") uses the first, (-1, "12%") the second, and (0, "") or (101, "12%") the third.
      If MunicipalityNo2007 > 0 And Mask = "" Then
        BTab = New dbTable(ConnectData, "SELECT * FROM BOREHOLE WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007, "BOREHOLE", False, False, ErrText, Nothing).DataTable
        LTab = New dbTable(ConnectData, "SELECT LITHSAMP.* FROM BOREHOLE INNER JOIN LITHSAMP ON BOREHOLE.BOREHOLENO = LITHSAMP.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " ORDER BY LITHSAMP.BOREHOLENO, LITHSAMP.[TOP]", "LITHSAMP", False, False, ErrText, Nothing).DataTable
        ITab = New dbTable(ConnectData, "SELECT INTAKE.* FROM BOREHOLE INNER JOIN INTAKE ON BOREHOLE.BOREHOLENO = INTAKE.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " ORDER BY INTAKE.BOREHOLENO, INTAKE.INTAKENO", "INTAKE", False, False, ErrText, Nothing).DataTable
        STab = New dbTable(ConnectData, "SELECT SCREEN.* FROM BOREHOLE INNER JOIN SCREEN ON BOREHOLE.BOREHOLENO = SCREEN.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " ORDER BY SCREEN.BOREHOLENO, SCREEN.[TOP]", "SCREEN", False, False, ErrText, Nothing).DataTable
        ' Water levels without a measurement time are left out, and rows are ordered by borehole,
        ' intake and time.
        WTab = New dbTable(ConnectData, "SELECT WATLEVEL.* FROM BOREHOLE INNER JOIN WATLEVEL ON BOREHOLE.BOREHOLENO = WATLEVEL.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " AND WATLEVEL.TIMEOFMEAS IS NOT NULL ORDER BY WATLEVEL.BOREHOLENO, WATLEVEL.INTAKENO, WATLEVEL.TIMEOFMEAS", "WATLEVEL", False, False, ErrText, Nothing).DataTable
      ElseIf MunicipalityNo2007 < 0 And Mask <> "" Then
        BTab = New dbTable(ConnectData, "SELECT * FROM BOREHOLE WHERE BOREHOLE.BOREHOLENO LIKE '" & SqlMask & "'", "BOREHOLE", False, False, ErrText, Nothing).DataTable
        LTab = New dbTable(ConnectData, "SELECT LITHSAMP.* FROM BOREHOLE INNER JOIN LITHSAMP ON BOREHOLE.BOREHOLENO = LITHSAMP.BOREHOLENO WHERE BOREHOLE.BOREHOLENO LIKE '" & SqlMask & "' ORDER BY LITHSAMP.BOREHOLENO, LITHSAMP.[TOP]", "LITHSAMP", False, False, ErrText, Nothing).DataTable
        ITab = New dbTable(ConnectData, "SELECT INTAKE.* FROM BOREHOLE INNER JOIN INTAKE ON BOREHOLE.BOREHOLENO = INTAKE.BOREHOLENO WHERE BOREHOLE.BOREHOLENO LIKE '" & SqlMask & "' ORDER BY INTAKE.BOREHOLENO, INTAKE.INTAKENO", "INTAKE", False, False, ErrText, Nothing).DataTable
        STab = New dbTable(ConnectData, "SELECT SCREEN.* FROM BOREHOLE INNER JOIN SCREEN ON BOREHOLE.BOREHOLENO = SCREEN.BOREHOLENO WHERE BOREHOLE.BOREHOLENO  LIKE '" & SqlMask & "' ORDER BY SCREEN.BOREHOLENO, SCREEN.[TOP]", "SCREEN", False, False, ErrText, Nothing).DataTable
        WTab = New dbTable(ConnectData, "SELECT WATLEVEL.* FROM BOREHOLE INNER JOIN WATLEVEL ON BOREHOLE.BOREHOLENO = WATLEVEL.BOREHOLENO WHERE BOREHOLE.BOREHOLENO  LIKE '" & SqlMask & "' AND WATLEVEL.TIMEOFMEAS IS NOT NULL ORDER BY WATLEVEL.BOREHOLENO, WATLEVEL.INTAKENO, WATLEVEL.TIMEOFMEAS", "WATLEVEL", False, False, ErrText, Nothing).DataTable
      Else
        BTab = New dbTable(ConnectData, "SELECT * FROM BOREHOLE WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " AND BOREHOLE.BOREHOLENO LIKE '" & SqlMask & "'", "BOREHOLE", False, False, ErrText, Nothing).DataTable
        LTab = New dbTable(ConnectData, "SELECT LITHSAMP.* FROM BOREHOLE INNER JOIN LITHSAMP ON BOREHOLE.BOREHOLENO = LITHSAMP.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " AND BOREHOLE.BOREHOLENO LIKE '" & SqlMask & "' ORDER BY LITHSAMP.BOREHOLENO, LITHSAMP.[TOP]", "LITHSAMP", False, False, ErrText, Nothing).DataTable
        ITab = New dbTable(ConnectData, "SELECT INTAKE.* FROM BOREHOLE INNER JOIN INTAKE ON BOREHOLE.BOREHOLENO = INTAKE.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " AND BOREHOLE.BOREHOLENO LIKE '" & SqlMask & "' ORDER BY INTAKE.BOREHOLENO, INTAKE.INTAKENO", "INTAKE", False, False, ErrText, Nothing).DataTable
        STab = New dbTable(ConnectData, "SELECT SCREEN.* FROM BOREHOLE INNER JOIN SCREEN ON BOREHOLE.BOREHOLENO = SCREEN.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " AND BOREHOLE.BOREHOLENO  LIKE '" & SqlMask & "' ORDER BY SCREEN.BOREHOLENO, SCREEN.[TOP]", "SCREEN", False, False, ErrText, Nothing).DataTable
        WTab = New dbTable(ConnectData, "SELECT WATLEVEL.* FROM BOREHOLE INNER JOIN WATLEVEL ON BOREHOLE.BOREHOLENO = WATLEVEL.BOREHOLENO WHERE BOREHOLE.BORHTOWNNO2007 = " & MunicipalityNo2007 & " AND BOREHOLE.BOREHOLENO  LIKE '" & SqlMask & "' AND WATLEVEL.TIMEOFMEAS IS NOT NULL ORDER BY WATLEVEL.BOREHOLENO, WATLEVEL.INTAKENO, WATLEVEL.TIMEOFMEAS", "WATLEVEL", False, False, ErrText, Nothing).DataTable
      End If
      ' The tables must be in DSet before relations between them can be added.
      DSet.Tables.Add(BTab)
      DSet.Tables.Add(LTab)
      DSet.Tables.Add(ITab)
      DSet.Tables.Add(STab)
      DSet.Tables.Add(WTab)

      ' Each relation by default adds a unique constraint on the parent columns and a foreign key
      ' on the child columns. A child value missing from the parent, or a duplicate parent key,
      ' throws and is caught below. Column names match regardless of case, so BoreholeNo finds
      ' BOREHOLENO.
      DSet.Relations.Add("BoreholeLithsamp", BTab.Columns("BoreholeNo"), LTab.Columns("BoreholeNo"))
      DSet.Relations.Add("BoreholeIntake", BTab.Columns("BoreholeNo"), ITab.Columns("BoreholeNo"))
      Dim relinputs(1) As DataColumn

      relinputs(0) = ITab.Columns("BoreholeNo")
      relinputs(1) = ITab.Columns("IntakeNo")
      Dim releventcolumns(1) As DataColumn
      releventcolumns(0) = STab.Columns("BoreholeNo")
      releventcolumns(1) = STab.Columns("IntakeNo")
      ' Screens are keyed to intakes by the pair of borehole number and intake number, so each
      ' pair must be unique in INTAKE.
      DSet.Relations.Add("IntakeScreen", relinputs, releventcolumns)
      Dim relinputs1(1) As DataColumn

      relinputs1(0) = WTab.Columns("BoreholeNo")
      relinputs1(1) = WTab.Columns("IntakeNo")
      ' Water levels reuse the intake key pair as their parent columns.
      DSet.Relations.Add("IntakeWatlevel", relinputs, relinputs1)

    Catch ex As Exception
      ' Any failure shows the exception text; tables and relations added before it remain in DSet.
      MsgBox(ex.ToString)
    Finally

    End Try
  End Sub

 
End Class
