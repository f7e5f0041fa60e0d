' Opens an Excel workbook through OLE DB and tries to copy each sheet or range the provider
' reports as a table into DSet, one DataTable per name. The constructor does all the work: it
' picks the provider from the file name, lists tables from the schema, fills each one, then tidies
' the table names. Failures are shown in a message box rather than thrown, so a caller may get a
' partial DSet.
Imports System.Data.OleDb
Imports Utilities

Public Class ImportExcel
  Public DSet As DataSet = New DataSet()
  Public Filename As String

  Public Sub New(ByVal Filename As String, Optional ByVal HeaderRow As Boolean = True)

    Dim Connect As OleDbConnection = Nothing
    Dim Adapt As OleDbDataAdapter
    Dim Tbl As DataTable
    Dim Row As DataRow
    Dim TblName As String

    Try
      Me.Filename = Filename
      ' Any name containing .xlsx, in any case and anywhere in the path, uses the ACE 12.0
      ' provider; all other names use Jet 4.0 with the Excel 8.0 format. HDR=YES makes the first
      ' row supply column names.
      If InStr(Filename, ".xlsx", vbTextCompare) > 0 Then
        If HeaderRow Then
          Connect = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0; data source='" & Filename _
                                        & "'; Extended Properties='Excel 12.0 xml;HDR=YES;'")
        Else
          Connect = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0; data source='" & Filename _
                                        & "'; Extended Properties='Excel 12.0 xml;HDR=NO;'")
        End If
      Else
        If HeaderRow Then
          Connect = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source='" & Filename _
                                        & "'; Extended Properties='Excel 8.0;HDR=YES;'")
        Else
          Connect = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source='" & Filename _
                                        & "'; Extended Properties='Excel 8.0;HDR=NO;'")
        End If
      End If

      Connect.Open()
      ' Restricting the schema query to type TABLE limits the list to worksheets and named ranges.
      Tbl = Connect.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

      For I As Integer = 0 To Tbl.Rows.Count - 1
        Row = Tbl.Rows(I)
        TblName = CStr(Row("Table_name"))
        Adapt = New OleDbDataAdapter("select * from [" & TblName & "]", Connect)
        ' A sheet that fails to load is skipped silently, so DSet can hold fewer tables than the
        ' schema lists.
        Try
          Adapt.Fill(DSet, TblName)
        Catch ex As Exception

        End Try
      Next I

      ' The provider quotes sheet names containing spaces, e.g. 'My Sheet$', so stripping the
      ' quotes leaves My Sheet$ as the DataTable name.
      For Each Tbl In DSet.Tables
        Tbl.TableName = Tbl.TableName.Replace("'", "")
      Next


    Catch ex As Exception
      MsgBox(ex.ToString())
    Finally
      Connect.Close()
    End Try

  End Sub


End Class
