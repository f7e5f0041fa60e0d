' Converts between a flat GeoXML file and a DataSet. Each element under the root is one row: its
' name gives the table and its attributes give the columns. The two-argument constructor does the
' import and takes each table's DataTable from the metadata catalogue. The three-argument
' constructor only stores its arguments, so Write can export an existing DataSet. Write puts dates
' out as yyyyMMdd HHmmss, which matches the compact date layout the import reads.
Option Compare Text
Option Explicit On
Imports Utilities

Imports MetaDataUtilities2
Imports DBUtilities
Imports LogUtilities
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class ImportGeoXML2005
  Public MetaDB As metaDB
  Public DSet As New DataSet
  Public Filename As String

  Sub New(MetaDb As metaDB, Filename As String, DSet As DataSet)
    Try
      Me.MetaDB = MetaDb
      Me.Filename = Filename
      Me.DSet = DSet
    Catch ex As Exception
      MsgBox(ex.ToString)
    Finally

    End Try
  End Sub

  Sub New(MetaDb As metaDB, Filename As String)
    Dim Xdoc As New XmlDocument
    Dim Xgeoxml, Xtable As XmlElement
    Dim MetaTable As metaDBTable
    Dim Dtab As New DataTable
    Dim Drow As DataRow
    Dim Dcol As DataColumn
    Dim TableName As String = ""
    Dim aname, avalue As String, Year, Month, Day, Hour, Minute, Second As String
    Dim Value As String = ""

    Try
      Me.MetaDB = MetaDb
      Me.Filename = Filename
      DSet = New DataSet
      Xdoc.Load(Filename)
      ' Expects the root to be the second node, after the XML declaration that Write puts first.
      Xgeoxml = Xdoc.ChildNodes(1)

      For n As Integer = 0 To Xgeoxml.ChildNodes.Count - 1
        Xtable = Xgeoxml.ChildNodes(n)
        ' SQL, DB and FORM elements are not imported; Option Compare Text makes these name tests
        ' ignore case.
        If Xtable.Name = "SQL" Then Continue For
        If Xtable.Name = "DB" Then Continue For
        If Xtable.Name = "FORM" Then Continue For
        ' The catalogue lookup and the Add to DSet run only when the element name differs from the
        ' previous element's, so a run of same-named elements fills one table.
        If TableName <> Xtable.Name Then
          MetaTable = MetaDb.metaDBTables.Find(metaDBTable.FindByDBTable(Xtable.Name))
          If IsNothing(MetaTable) Then
            MsgBox("Unknown table: " & Xtable.Name, MsgBoxStyle.Critical)
            ' An unknown table stops the import; tables and rows added before it stay in DSet.
            Exit Sub
          End If
          Dtab = MetaTable.Datatable
          DSet.Tables.Add(Dtab)
          TableName = Xtable.Name
        End If
        If IsNothing(Dtab) Then Continue For
        Drow = Dtab.NewRow
        For n1 As Integer = 0 To Xtable.Attributes.Count - 1
          aname = Xtable.Attributes(n1).Name
          ' Attributes that have no matching column are dropped.
          If Not Dtab.Columns.Contains(aname) Then Continue For
          Dcol = Dtab.Columns(aname)
          avalue = Xtable.Attributes(n1).Value
          ' LCK is always stored as False, whatever the file holds.
          If aname = "LCK" Then
            Drow(aname) = False : Continue For
          End If
          ' MSLINK is never copied, and neither is SelectionId for the SelectedItems table, so
          ' those columns keep their new-row defaults.
          If aname = "MSLINK" Then avalue = "1" : Continue For
          If aname = "SelectionId" And TableName = "SelectedItems" Then Continue For
          ' A blank value assigns nothing, so the column keeps its new-row default.
          If Trim(avalue) = "" Then
            avalue = "NULL"
          ElseIf Dcol.DataType Is System.Type.GetType("System.Boolean") Then
            ' Val reads the leading number and stops at the first character it cannot parse:
            ' "12.5m" gives 12.5, and "1" makes a Boolean column True.
            Drow(aname) = Val(avalue)
          ElseIf Dcol.DataType Is System.Type.GetType("System.Byte") Then
            Drow(aname) = Val(avalue)
          ElseIf Dcol.DataType Is System.Type.GetType("System.DateTime") Then
            ' In the dashed layout, "85-03-12" gets a zero time appended and, because 85 exceeds
            ' 20, a 19 prefix, giving "1985-03-12 00:00:00". The parts are then read at positions
            ' 1, 6, 9, 12, 15 and 18.
            If InStr(avalue, "-") Then
              avalue = Trim(avalue) & " 00:00:00"
              If Val(Mid(avalue, 1, 2)) > 20 Then avalue = "19" & avalue
              Year = Mid(avalue, 1, 4)
              Month = Mid(avalue, 6, 2)
              Day = Mid(avalue, 9, 2)
              Hour = Mid(avalue, 12, 2)
              Minute = Mid(avalue, 15, 2)
              Second = Mid(avalue, 18, 2)
            Else
              ' In the compact layout, "20050312 143000" gains a " 000000" tail that is never
              ' read. Reading at positions 1, 5, 7, 10, 12 and 14 gives 2005-03-12 14:30:00.
              avalue = Trim(avalue) & " 000000"
              If Val(Mid(avalue, 1, 2)) > 20 Then avalue = "19" & avalue
              Year = Mid(avalue, 1, 4)
              Month = Mid(avalue, 5, 2)
              Day = Mid(avalue, 7, 2)
              Hour = Mid(avalue, 10, 2)
              Minute = Mid(avalue, 12, 2)
              Second = Mid(avalue, 14, 2)
            End If
            avalue = Day & "-" & Month & "-" & Year & " " & Hour & "." & Minute & "." & Second
            Drow(aname) = New DateTime(Val(Year), Val(Month), Val(Day), Val(Hour), Val(Minute), Val(Second))
          ElseIf Dcol.DataType Is System.Type.GetType("System.Double") Then
            Drow(aname) = Val(avalue)
          ElseIf Dcol.DataType Is System.Type.GetType("System.Int16") Then
            Drow(aname) = Val(avalue)
          ElseIf Dcol.DataType Is System.Type.GetType("System.Int32") Then
            Drow(aname) = Val(avalue)
          ElseIf Dcol.DataType Is System.Type.GetType("System.Integer") Then
            Drow(aname) = Val(avalue)
          ElseIf Dcol.DataType Is System.Type.GetType("System.Integer") Then
            Drow(aname) = Val(avalue)
          ElseIf Dcol.DataType Is System.Type.GetType("System.Text") Then
            Drow(aname) = avalue
          ElseIf Dcol.DataType Is System.Type.GetType("System.String") Then
            ' A string longer than a positive MaxLength is cut to that length; a MaxLength of -1
            ' means no limit, so nothing is cut.
            If avalue.Length > Dcol.MaxLength And Dcol.MaxLength > 0 Then
              Drow(aname) = Mid(avalue, 1, Dcol.MaxLength)
            Else
              Drow(aname) = avalue
            End If
          ElseIf Dcol.DataType Is System.Type.GetType("System.Single") Then
            Drow(aname) = Val(avalue)
          Else
            Drow(aname) = avalue
          End If

        Next
        Dtab.Rows.Add(Drow)
      Next

    Catch ex As Exception
      ' Any failure shows the exception text and ends the import, keeping the rows added so far.
      MsgBox(ex.ToString)
    Finally
      Xdoc = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' Writes each table's rows as self-closing elements named by the upper-cased table name, with
  ''' one attribute per non-empty value, overwriting the file.
  ''' </summary>
  Sub Write()
    'https://msdn.microsoft.com/en-us/library/cte7k2th(v=vs.90).aspx
    Dim file As StreamWriter = New StreamWriter(Filename, False, Encoding.Default)
    Dim Dtab As DataTable
    Dim drow As DataRow
    Dim Attributes As String = ""
    Dim Val As String
    Dim Fieldname As String
    Try
      file.WriteLine("<?xml version=""1.0"" encoding=""iso-8859-1""?>")
      file.WriteLine("<GeoXML VERSION=""2.3.74"" DATE=""" & Format(Now, "yyyyMMdd") & """>")
      For n As Integer = 0 To DSet.Tables.Count - 1
        Dtab = DSet.Tables.Item(n)
        For Each drow In Dtab.Rows
          Attributes = ""
          For n1 As Integer = 0 To Dtab.Columns.Count - 1
            Fieldname = Dtab.Columns(n1).ColumnName
            If IsDBNull(drow(n1)) Then
              Val = ""
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Boolean") Then
              Val = drow(n1)
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Byte") Then
              Val = drow(n1)
            ElseIf drow(n1).GetType Is System.Type.GetType("System.DateTime") Then
              Val = Format(drow(n1), "yyyyMMdd HHmmss")
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Double") Then
              ' Str uses a period for decimals and puts a space before positive numbers, which the
              ' later Trim removes: 3.5 becomes " 3.5" and then "3.5".
              Val = Str(drow(n1))
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Int16") Then
              Val = drow(n1)
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Int32") Then
              Val = drow(n1)
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Integer") Then
              Val = drow(n1)
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Integer") Then
              Val = drow(n1)
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Text") Then
              Val = exml(Trim(drow(n1)))
            ElseIf drow(n1).GetType Is System.Type.GetType("System.String") Then
              Val = exml(Trim(drow(n1)))
            ElseIf drow(n1).GetType Is System.Type.GetType("System.Single") Then
              Val = Str(drow(n1))
            ElseIf drow(n1).GetType.Name = "SqlGeometry" Then
              Val = ""
            Else
              Val = Trim(drow(n1))
            End If
            ' Null and empty values produce no attribute, so a reimport leaves those columns at
            ' their defaults.
            If Val <> "" Then
              Attributes = Attributes & Fieldname & "=""" & Trim(Val) & """ "
            End If
          Next
          Change(Attributes, vbCrLf, " ")
          file.WriteLine("<" & UCase(Dtab.TableName) & " " & Attributes & "/>")
        Next
      Next
      file.WriteLine("</GeoXML>")

    Catch ex As Exception
      MsgBox(ex.ToString)
    Finally
      ' Closing in Finally releases the file even when writing fails.
      file.Close()
    End Try
  End Sub
End Class
