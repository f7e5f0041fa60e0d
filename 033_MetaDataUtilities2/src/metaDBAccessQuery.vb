' Builds an Access query database that links to tables in a source .mdb file. For each row of a
' table list it drops any existing link and view, adds a linked table, and adds a "q"-prefixed
' select view over it. QueryDBName is used as a full connection string when it contains
' "Provider=". Otherwise it is treated as a file path, and that file is created if missing. Each
' step has its own Try so that one failure does not stop the rest, and Finally releases the
' catalog and closes the connection.
Option Compare Text

Imports MetaDataUtilities2.DictionaryUtilities
Imports TableInfo = MetaDataUtilities2.DictionaryUtilities.TableInfoDictionaryEntry
Imports FieldInfo = MetaDataUtilities2.DictionaryUtilities.FieldInfoDictionaryEntry
Imports Utilities.Strings

Public Class metaDBAccessQuery

	Sub New()
	End Sub


	Function CreateQueryDB(ByVal SourceDBName As String, ByVal DBFormat As String, ByVal QueryDBName As String)

		Dim cnn As New ADODB.Connection()
		Dim cat As New ADOX.Catalog()
		Dim tbl2 As ADOX.Table
		Dim cmd As New ADODB.Command
		Dim tblData As New DataTable
		Dim rowdata As DataRow
		Dim strTable As String
		Dim strNew As String
		Dim strTmp As String = ""
		Dim i As Integer

		' Open Access Database
		Try
			' Only a path containing ".mdb" in any case is accepted; anything else leaves strTmp
			' empty and ends the function after the message.
			If InStr(SourceDBName, ".mdb", CompareMethod.Text) <> 0 Then
				strTmp = SourceDBName
			End If

			If strTmp = "" Then
				MsgBox("Please enter source datatbase", vbCritical)
				Exit Function
			End If


			If InStr(QueryDBName, "Provider=", CompareMethod.Text) <> 0 Then
				strNew = QueryDBName
				cnn.Open(strNew)
				cat.ActiveConnection = cnn
			Else
				strNew = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & QueryDBName & ";" & _
				  "Jet OLEDB:Engine Type=5"
				' Dir returns an empty string when the file is absent, so a new Jet 4.0 file is
				' created instead of opened.
				If Dir(QueryDBName) = "" Then
					cat.Create(strNew)
				Else
					cnn.Open(strNew)
					cat.ActiveConnection = cnn
				End If
			End If


			' Under Option Compare Text this comparison ignores case.
			If strNew <> strTmp Then
				For i = 0 To tblData.Rows.Count - 1
					rowdata = tblData.Rows(i)
					strTable = nz(rowdata("DBTable"), rowdata("Table"))
					Try
						' Deleting the old view and table first keeps the Append calls below from
						' clashing; errors for names that do not exist are ignored.
						cat.Views.Delete("q" & strTable)
					Catch ex As Exception
					End Try

					Try
						cat.Tables.Delete(strTable)
					Catch ex As Exception
					End Try

					' Create linked table in Access File Destinate DB
					Try
						tbl2 = New ADOX.Table
						tbl2.Name = strTable
						tbl2.ParentCatalog = cat

						' strTmp always holds an .mdb path here, so the Jet link-datasource branch
						' is the one taken.
						If InStr(strTmp, ".mdb", CompareMethod.Text) > 0 Then
							tbl2.Properties("Jet OLEDB:Create Link").Value = True
							tbl2.Properties("Jet OLEDB:Link Datasource").Value = strTmp
							tbl2.Properties("Jet OLEDB:Cache Link Name/Password").Value = True
							tbl2.Properties("Jet OLEDB:Remote Table Name").Value = strTable
						Else
							tbl2.Properties("Jet OLEDB:Create Link").Value = True
							tbl2.Properties("Jet OLEDB:Link Provider String").Value = strTmp
							tbl2.Properties("Jet OLEDB:Cache Link Name/Password").Value = True
							tbl2.Properties("Jet OLEDB:Remote Table Name").Value = "dbo." & strTable
						End If


						cat.Tables.Append(tbl2)

					Catch ex As Exception

					End Try

					Try
						' Create queries for ea. linked table
						cmd = New ADODB.Command
						' For a table Orders this yields view qOrders running "Select * From
						' [Orders]".
						cmd.CommandText = "Select * From [" & strTable & "]"
						cat.Views.Append("q" & strTable, cmd)

					Catch ex As Exception
					End Try
				Next
			End If


		Catch ex As Exception
		Finally
			cat.ActiveConnection = Nothing
			cat = Nothing
			cmd = Nothing

			' State 0 means closed, so Close runs only when the connection was opened.
			If cnn.State <> 0 Then
				cnn.Close()
			End If
		End Try

	End Function

End Class
