' Pulls records from a remote JSON data service into an in-memory DataSet and later flags them as
' collected. The constructor sets up one shared HttpClient with a Basic authorization header. Load
' opens a session to get a token, then calls GetTable once per layout. GetTable posts a filtered
' find query and turns the reply into a DataTable through the string-scanning parser GetJSonTable.
' Close must run after Load, because it walks the tables in DSet and patches each record's
' Picked_up flag to 1, so the Picked_up 0 query no longer returns it. Option Compare Text makes
' the = and InStr comparisons below ignore case.
Option Compare Text

Imports System.Data
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Runtime.CompilerServices
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Utilities

Public Class ImportMimo2

	Public HttpClient As HttpClient
	Public Url As String = "https://s03.mundu.io/fmi/data/v1/databases/CloudData/sessions"
	Public OrganisationId As String
	Public DepartmentId As String
	''' <summary>
	''' Filled by Load from the session reply and sent by GetTable as a Bearer token, so Load must
	''' run before any GetTable call.
	''' </summary>
	Public Token As String = ""

	''' <summary>
	''' Replaced by a new DataSet on each Load and read by Close to know which records to patch.
	''' </summary>
	Public DSet As DataSet = New DataSet

	Sub New(Url As String, OrganisationId As String, DepartmentId As String)

		Try
			Me.Url = nz(Url, Me.Url)
			Me.OrganisationId = nz(OrganisationId, Me.OrganisationId)
			Me.DepartmentId = nz(DepartmentId, Me.DepartmentId)

			'** Setup HttpClient
			Dim handler As HttpMessageHandler = New HttpClientHandler()
			HttpClient = New HttpClient(handler)
			HttpClient.BaseAddress = New Uri(Url)
			' Two-minute timeout for every request, including the large find queries limited to
			' 20000 records.
			HttpClient.Timeout = New TimeSpan(0, 2, 0)
			HttpClient.DefaultRequestHeaders.Add("ContentType", "application/json")
			Dim AuthenticationBytes As Byte() = Encoding.UTF8.GetBytes("YOUR_API_USER:YOUR_API_PASSWORD")
			Dim Authentication As String = Convert.ToBase64String(AuthenticationBytes)
			' Used only for the session request; GetTable later sets the Authorization property,
			' which replaces this header with the Bearer token.
			HttpClient.DefaultRequestHeaders.Add("Authorization", "Basic " + Authentication)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub
	Sub Load()

		Dim Content As StringContent
		Dim Response As HttpResponseMessage
		Dim ResJson As String
		Dim JObject As JObject
		Dim Recordcount As Integer

		Try
			Content = New StringContent("", Encoding.UTF8, "application/json")
			' Clearing CharSet drops the charset parameter, so the Content-Type header is plain
			' application/json; every request here does the same.
			Content.Headers.ContentType.CharSet = ""
			Response = HttpClient.PostAsync(Url, Content).Result
			ResJson = Response.Content.ReadAsStringAsync().Result
			' The token is read from the "response" object of the reply; if that object is
			' missing, the cast or GetValue fails and the catch below shows the error.
			JObject = DirectCast(Newtonsoft.Json.Linq.JObject.Parse(ResJson).GetValue("response"), Newtonsoft.Json.Linq.JObject)
			Token = CStr(JObject.GetValue("token"))

			Recordcount = 0

			DSet = New DataSet()
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Project/_find", "MimoProject")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Point/_find", "MimoPoint")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Intake/_find", "MimoIntake")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Task/_find", "MimoTask")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Borehole_Geology/_find", "MimoGeology")
			Dim MimoGeology = DSet.Tables("MimoGeology")
			MimoGeology.Columns.Add("DTop")
			MimoGeology.Columns.Add("DBottom")
			Dim PointId = ""
			Dim PrevRow As DataRow = Nothing
			' Gives each layer a top depth equal to the previous row's bottom when both rows share
			' a PointId; the first row of a point starts at 0. For example, bottoms 1.5 and 3.0 on
			' one point give tops 0 and 1.5. This relies on rows arriving grouped by point in
			' depth order.
			For Each Row As DataRow In MimoGeology.Rows
				If Row("PointId") = PointId Then
					Row("DTop") = PrevRow("BottomValue")
					Row("DBottom") = Row("BottomValue")
				Else
					PointId = Row("PointId")
					Row("DTop") = 0
					Row("DBottom") = Row("BottomValue")
				End If

				PrevRow = Row
			Next

			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Borehole_Sample/_find", "MimoSample")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Borehole_Wing/_find", "MimoWing")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Borehole_SPT/_find", "MimoSPT")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Borehole_Filter/_find", "MimoFilter")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Borehole_Buildup/_find", "MimoBuildUp")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Filter_Bearing/_find", "MimoBearing")
			GetTable("https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Foundation/_find", "MimoFoundation")


		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub
	Sub Close()

		Dim PostString As String

		Try
			PostString = "{""fieldData"": {""Picked_up"":""1""}}"
			For Each DTable As DataTable In DSet.Tables
				' Strips the four-character table prefix to get the layout name, so MimoProject
				' gives Project.
				Dim layout = Mid(DTable.TableName, 5)
				Dim FoundPosition = ""
				' A failure here abandons the remaining rows of this table only; the outer loop
				' goes on with the next table.
				Try
					For Each Row As DataRow In DTable.Rows
						Dim Content = New StringContent(PostString, Encoding.UTF8, "application/json")
						Content.Headers.ContentType.CharSet = ""
						' Overwrites the shared Url field, so it no longer holds the session
						' address after Close runs.
						Url = "https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/" + layout + "/records/" + Row("RecordId")
						Dim httpMethod = New HttpMethod("PATCH")
						Dim msg = New HttpRequestMessage(httpMethod, Url) With {
							.Content = Content
						}
						Dim Response = HttpClient.SendAsync(msg).Result
						Dim ResJson = Response.Content.ReadAsStringAsync().Result
					Next
				Catch ex As Exception

				End Try

			Next

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub
	Sub CloseProject(RecordId As Long)

		Try
			Dim Content = New StringContent("", Encoding.UTF8, "application/json")
			Content.Headers.ContentType.CharSet = ""
			' Sends DELETE for one Project record by its numeric id, using whatever Authorization
			' header the client currently carries.
			Url = "https://s03.mundu.io/fmi/data/v1/databases/CloudData/layouts/Project/records/" & RecordId
			Dim httpMethod = New HttpMethod("DELETE")
			Dim msg = New HttpRequestMessage(httpMethod, Url) With {
				.Content = Content
			}
			Dim Response = HttpClient.SendAsync(msg).Result
			Dim ResJson = Response.Content.ReadAsStringAsync().Result

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub
	''' <summary>
	''' Fetches only records for this organisation and department whose Picked_up is 0. If the
	''' request or parsing fails, no table is added to DSet.
	''' </summary>
	Private Sub GetTable(EndPoint As String, TableName As String)

		Dim QueryString As String
		Dim PickedUp As String
		Dim Content As StringContent
		Dim Response As HttpResponseMessage
		Dim ResJson As String
		Dim DTable As DataTable

		Try
			PickedUp = "0"
			QueryString = "{""query"": [{""__kf_ORGA"":""" + OrganisationId + """, ""__kf_DEPA"":""" + DepartmentId + """, ""Picked_up"":""" + PickedUp + """}], ""limit"": 20000}"

			HttpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", Token)

			Content = New StringContent(QueryString, Encoding.UTF8, "application/json")
			Content.Headers.ContentType.CharSet = ""
			Response = HttpClient.PostAsync(EndPoint, Content).Result
			ResJson = Response.Content.ReadAsStringAsync().Result

			DTable = GetJSonTable(TableName, ResJson)
			If Not IsNothing(DTable) Then DSet.Tables.Add(DTable)

		Catch ex As Exception

		End Try

	End Sub

	Private Function GetJSonTable(TableName As String, JSonString As String) As DataTable

		Dim StartPosition As Integer
		Dim EndPosition As Integer
		Dim DelimiterPosition As Integer
		Dim DTable As DataTable

		Try
			DTable = New DataTable(TableName)
			DTable.Columns.Add("RecordId")

			StartPosition = InStr(JSonString, "[")
			EndPosition = InStr(JSonString, "]")
			' Keeps only the text between the first [ and the first ] of the reply, so any ]
			' inside the record data cuts the scan short.
			JSonString = Mid(JSonString, StartPosition + 1, EndPosition - StartPosition - 1)

			StartPosition = InStr(JSonString, """fieldData"":{")
			While StartPosition > 0
				' Each group runs from the brace after fieldData to the third closing brace after
				' it. For "fieldData":{"a":"1"},"portalData":{},"recordId":"7"} this yields fields
				' a, portalData (empty) and recordId.
				StartPosition = InStr(StartPosition, JSonString, "{")
				EndPosition = InStr(StartPosition, JSonString, "}")
				EndPosition = InStr(EndPosition + 1, JSonString, "}")
				EndPosition = InStr(EndPosition + 1, JSonString, "}")

				If StartPosition > 0 AndAlso EndPosition > 0 Then
					' Commas before a quote become semicolons and braces are dropped, so the group
					' splits into name:value pieces at each semicolon.
					Dim FieldGroup = Mid(JSonString, StartPosition + 1, EndPosition - StartPosition - 1).Replace(""",""", """;""").Replace(",""", ";""").Replace("{", "").Replace("}", "")

					If FieldGroup <> "" Then
						Dim FieldGroups = FieldGroup.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
						Dim DRow = DTable.NewRow

						For Each Field In FieldGroups
							' Only the first colon splits name from value, so a value that
							' contains a colon stays whole.
							DelimiterPosition = InStr(Field, ":")
							If DelimiterPosition > 0 Then
								Dim ColumnName = Trim(Mid(Field, 1, DelimiterPosition - 1).Replace("""", "").Replace(",", ""))
								' Columns are added as names appear; DataTable column lookup
								' ignores case, so recordId fills the RecordId column made above.
								If Not DTable.Columns.Contains(ColumnName) Then DTable.Columns.Add(ColumnName)
								Dim ColumnValue = Trim(Mid(Field, DelimiterPosition + 1).Replace("""", ""))
								DRow(ColumnName) = ColumnValue
							End If
						Next
						DTable.Rows.Add(DRow)
					End If
				End If

				JSonString = Mid(JSonString, EndPosition + 1)
				StartPosition = InStr(JSonString, """fieldData"":{")
			End While

			' Marks all rows unchanged, so the table starts with no pending row changes.
			DTable.AcceptChanges()
			GetJSonTable = DTable

		Catch ex As Exception
			MsgBox(ex.ToString)
			GetJSonTable = Nothing
		End Try

	End Function

	''' <summary>
	''' Sends a PATCH request through the given client with cancellation support, the same request
	''' Close builds inline.
	''' </summary>
	Public Shared Async Function PatchAsync(client As HttpClient, requestUri As String, content As HttpContent, cancellationToken As Threading.CancellationToken) As Task(Of HttpResponseMessage)

		Dim method = New HttpMethod("PATCH")
		Dim request = New HttpRequestMessage(method, requestUri) With {
			.Content = content
		}

		Return Await client.SendAsync(request, cancellationToken)

	End Function

End Class
