' A test form that runs the project and point classes against a local database. On load it lists
' the projects. Picking a project fills the point and section lists, and the Load button builds a
' Project and a Point, which the other buttons then process while msg logs millisecond timestamps.
' Two handlers call a helpdesk web API and read its JSON reply. DSetImport merges an XML dataset
' file into the database row by row through CopyDataRow. Option Compare Text makes = and InStr
' comparisons here case-insensitive.
Option Compare Text

Imports DBUtilities
Imports PointUtilities

Public Class FormTester1

    ''' <summary>
    ''' Every query and the Project constructor in this form use this one fixed connection string.
    ''' </summary>
    Public ConnectData As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\CalraVan\Access\GG20D.mdb"
    ''' <summary>
    ''' PTab, BTab and STab hold the tables bound to the project, point and section lists, so they
    ''' stay alive as the lists' data sources.
    ''' </summary>
    Public PTab As DataTable
    Public BTab As DataTable
    Public STab As DataTable

    ''' <summary>
    ''' Project and Point are assigned only in LoadButton_Click and stay Nothing until it runs; the
    ''' processing buttons all read Point.
    ''' </summary>
    Public Project As Project
    Public Point As PointUtilities.Point


    Private Sub FormTester1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim errmsg As String = ""


        Try

            ' DataSource is set before ValueMember, so SelectedValueChanged can fire while
            ' SelectedValue is not yet the ProjectId; the handler below guards against that.
            PTab = New dbTable(ConnectData, "Select * From Projects Order By ProjectNo", "Projects", , , errmsg).DataTable
            ProjectList.DataSource = PTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "ProjectNo"


        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim errmsg As String = ""

        Try

            ' While the list is being bound, SelectedValue may be a row object or Nothing rather
            ' than a Guid, so the point and section queries run only once a real project key is
            ' selected.
            If TypeOf ProjectList.SelectedValue Is Guid Then

                ' Guid.ToString gives the hyphenated form without braces, so the braces are added
                ' here to form the GUID literal in the WHERE clause.
                BTab = New dbTable(ConnectData, "Select * From Points Where ProjectId = {" & ProjectList.SelectedValue.ToString & "} Order By PointNo", "Projects", , , errmsg).DataTable
                PointList.DataSource = BTab
                PointList.ValueMember = "PointId"
                PointList.DisplayMember = "PointNo"

                STab = New dbTable(ConnectData, "Select * From [Sections] Where ProjectId = {" & ProjectList.SelectedValue.ToString & "} Order By [Section]", "Sections", , , errmsg).DataTable
                SectionList.DataSource = STab
                SectionList.ValueMember = "SectionId"
                SectionList.DisplayMember = "Section"

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Private Sub LoadButton_Click(sender As Object, e As EventArgs) Handles LoadButton.Click


        msg.Text &= vbNewLine
        msg.Text &= vbNewLine & "Loading Project: " & Format(Now(), "HH:mm:ss.fff")
        ' The Project is built from the selected project key, then the Point from that Project and
        ' the selected point key, so the two lists must refer to the same project.
        Project = New Project(ConnectData, ProjectList.SelectedValue)
        msg.Text &= vbNewLine & "Loading Point: " & Format(Now(), "HH:mm:ss.fff")
        Point = New PointUtilities.Point(Project, CType(PointList.SelectedValue, Guid))
        msg.Text &= vbNewLine & "Ending Loading Point: " & Format(Now(), "HH:mm:ss.fff")

    End Sub

    Private Sub FormatButton_Click(sender As Object, e As EventArgs) Handles FormatButton.Click

        msg.Text &= vbNewLine
        msg.Text &= vbNewLine & "Starting Format: " & Format(Now(), "HH:mm:ss.fff")
        ' This handler and the other processing handlers have no Try block and need Point to have
        ' been loaded first.
        Point.FormatGeology()
        msg.Text &= vbNewLine & "Ending Format: " & Format(Now(), "HH:mm:ss.fff")

    End Sub

    Private Sub SavePointButton_Click(sender As Object, e As EventArgs) Handles SavePointButton.Click

        msg.Text &= vbNewLine
        msg.Text &= vbNewLine & "Starting Save: " & Format(Now(), "HH:mm:ss.fff")
        Point.Save()
        msg.Text &= vbNewLine & "Ending Save: " & Format(Now(), "HH:mm:ss.fff")

    End Sub


    Private Sub UpdateBottomButton_Click(sender As Object, e As EventArgs) Handles UpdateBottomButton.Click

        msg.Text &= vbNewLine
        msg.Text &= vbNewLine & "Starting Update Bottom: " & Format(Now(), "HH:mm:ss.fff")
        Point.UpdateBottom(False)
        msg.Text &= vbNewLine & "Ending Update Bottom: " & Format(Now(), "HH:mm:ss.fff")

    End Sub

    Private Sub InterpolateSamplesButton_Click(sender As Object, e As EventArgs) Handles InterpolateSamplesButton.Click

        msg.Text &= vbNewLine
        msg.Text &= vbNewLine & "Starting Update Extents: " & Format(Now(), "HH:mm:ss.fff")
        Point.UpdateExtents()
        msg.Text &= vbNewLine & "Ending Update Extents: " & Format(Now(), "HH:mm:ss.fff")

    End Sub

    Private Sub InterpolateGeologyButton_Click(sender As Object, e As EventArgs) Handles InterpolateGeologyButton.Click

        msg.Text &= vbNewLine
        msg.Text &= vbNewLine & "Starting Interpolate: " & Format(Now(), "HH:mm:ss.fff")
        Point.Interpolate()
        msg.Text &= vbNewLine & "Ending Interpolate: " & Format(Now(), "HH:mm:ss.fff")

    End Sub

    Private Sub AssignStrataButton_Click(sender As Object, e As EventArgs) Handles AssignStrataButton.Click

    End Sub


    Private Sub ImportFromJupiterButton_Click(sender As Object, e As EventArgs) Handles ImportFromJupiterButton.Click

    End Sub

    Private Sub ExportToJupiterButton_Click(sender As Object, e As EventArgs) Handles ExportToJupiterButton.Click

        msg.Text &= vbNewLine & "Ending Export to Jupiter: " & Format(Now(), "HH:mm:ss.fff")

    End Sub

    Private Sub CalcWatLevelButton_Click(sender As Object, e As EventArgs) Handles CalcWatLevelButton.Click

    End Sub

    Private Sub FindPointsInsideAreaButton_Click(sender As Object, e As EventArgs) Handles FindPointsInsideAreaButton.Click

    End Sub

    Private Sub FindPointsInSectionButton_Click(sender As Object, e As EventArgs) Handles FindPointsInSectionButton.Click

    End Sub

    Private Sub ClassificationButton_Click(sender As Object, e As EventArgs) Handles ClassificationButton.Click

    End Sub

    Private Sub CPTCalcButton_Click(sender As Object, e As EventArgs) Handles CPTCalcButton.Click

    End Sub

    Private Sub CPTInterpretButton_Click(sender As Object, e As EventArgs) Handles CPTInterpretButton.Click

    End Sub

    Private Sub CalcCPTSummaryButton_Click(sender As Object, e As EventArgs) Handles CalcCPTSummaryButton.Click

    End Sub

    Private Sub CalcSPTButton_Click(sender As Object, e As EventArgs) Handles CalcSPTButton.Click

    End Sub

    Private Sub CalcVaneTestsButton_Click(sender As Object, e As EventArgs) Handles CalcVaneTestsButton.Click

    End Sub

    Private Sub GenerateStrataButton_Click(sender As Object, e As EventArgs) Handles GenerateStrataButton.Click


        msg.Text &= vbNewLine
        msg.Text &= vbNewLine & "Starting: " & Format(Now(), "HH:mm:ss.fff")
        Point.GenerateStrataFromSamples()
        msg.Text &= vbNewLine & "Ending: " & Format(Now(), "HH:mm:ss.fff")

    End Sub

    Private Sub ExportToDXF_Click(sender As Object, e As EventArgs) Handles ExportToDXF.Click

    End Sub

    Private Sub ImportStancodes_Click(sender As Object, e As EventArgs) Handles ImportStancodes.Click

        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub CreateLiveAgentCustomer_Click(sender As Object, e As EventArgs) Handles CreateLiveAgentCustomer.Click

        Try

            ' Use HttpClient.
            Dim hC As New System.Net.Http.HttpClient

            hC.BaseAddress = New Uri("https://helpdesk.example")

            Dim purl As String = "api/customers"

            ' Set form data.
            Dim pData As New Dictionary(Of String, String) From {
                {"apikey", "<apikey>"},
                {"email", "bruger@mail.example"},
                {"phone", "12345678"},
                {"name", "Test Bruger"},
                {"gender", "M"},
                {"role", "R"},
                {"password", "<password>"},
                {"customfields", ""},
                {"uniquefields", ""},
                {"note", "Firma: privat"},
                {"send_registration_mail", "Y"}
            }

            ' Each pair becomes key=value with the value URL-encoded, and the trailing "&" is
            ' trimmed afterwards, e.g. gender M and role R give "gender=M&role=R&" and then
            ' "gender=M&role=R".
            Dim formdata As String = ""
            For Each par As KeyValuePair(Of String, String) In pData
                formdata &= par.Key & "=" & System.Web.HttpUtility.UrlEncode(par.Value) & "&"
            Next
            formdata = formdata.TrimEnd("&"c)

            Dim desiredContent As System.Net.Http.HttpContent = New System.Net.Http.StringContent(
                formdata, System.Text.Encoding.UTF8,
                "application/x-www-form-urlencoded")

            ' Result blocks the UI thread until the POST completes; any failure arrives as an
            ' exception and is shown by the Catch below.
            Dim response As System.Net.Http.HttpResponseMessage =
                hC.PostAsync(purl, desiredContent).Result

            ' Raise an exception if the http.Result.StatusCode is not successfull.
            response.EnsureSuccessStatusCode()

            If Not response.IsSuccessStatusCode Then
                MsgBox("Fejl ved kald af 'helpdesk.example'")
                Exit Sub
            End If

            ' The reply body is wrapped in brackets so that JArray.Parse receives a one-element
            ' array, and the loop below runs once over the single reply object.
            Dim pResult As String = "[" & response.Content.ReadAsStringAsync.Result & "]"

            Dim pJson As Object = Newtonsoft.Json.Linq.JArray.Parse(pResult)

            ' pJson is declared As Object, so item and its item("response").item("contactid")
            ' lookups are resolved late-bound at run time.
            For Each item In pJson
                msg.Text = "Brugeren 'bruger@mail.example' oprettet med contactid=" & item.item("response").item("contactid").ToString
            Next

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub LiveAgentGetStatus_Click(sender As Object, e As EventArgs) Handles LiveAgentGetStatus.Click

        Try

            ' Use HttpClient.
            Dim hC As New System.Net.Http.HttpClient

            hC.BaseAddress = New Uri("https://helpdesk.example")

            Dim purl As String = "api/application/status"

            ' The status call passes the key as a query-string parameter, not as form data.
            purl &= "?apikey=<apikey>"

            Dim response As System.Net.Http.HttpResponseMessage =
                hC.GetAsync(purl).Result

            ' Raise an exception if the http.Result.StatusCode is not successfull.
            response.EnsureSuccessStatusCode()

            If Not response.IsSuccessStatusCode Then
                MsgBox("Fejl ved kald af 'helpdesk.example'")
                Exit Sub
            End If

            Dim pResult As String = "[" & response.Content.ReadAsStringAsync.Result & "]"

            Dim pJson As Object = Newtonsoft.Json.Linq.JArray.Parse(pResult)

            For Each item In pJson
                ' The installation date from the reply is written only to the debug output, not to
                ' the form.
                Debug.Print(item.item("response").item("dateinstalled").ToString)
            Next

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub bMergeExcel_Click(sender As Object, e As EventArgs) Handles bMergeExcel.Click

        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub DSetImport_Click(sender As Object, e As EventArgs) Handles DSetImport.Click

        Dim errmsg As String = ""


        Try

            Dim pDs As New System.Data.DataSet
            ' Every table in the XML dataset file is merged in turn, using the primary keys the
            ' file declares.
            pDs.ReadXml("C:\CalraVan\Db\Mobile02_20181118_123213.GeoXML")

            For Each pTable As DataTable In pDs.Tables

                ' ColSet records whether the table has at least one primary key column; only then
                ' is a WHERE condition built from the row.
                Dim ColSet As Boolean = False

                If Not IsNothing(pTable.PrimaryKey) Then
                    If pTable.PrimaryKey.Length > 0 Then
                        ColSet = True
                    End If
                End If

                For Each pRow As DataRow In pTable.Rows

                    Dim sql As String = ""

                    If ColSet Then
                        For Each Col In pTable.PrimaryKey

                            If sql <> "" Then
                                sql &= " AND "
                            End If

                            ' Each key column is quoted by type: Guids in quotes,
                            ' Short/Integer/Long bare, and strings in quotes with embedded quotes
                            ' doubled. A key of PointId (Guid) and SampleNo (Integer) gives
                            ' "PointId = '…' AND SampleNo = 3", and columns of other types add
                            ' nothing.
                            If Col.DataType Is GetType(Guid) Then
                                sql &= Col.ColumnName & " = '" & pRow(Col.ColumnName).ToString & "'"
                            ElseIf Col.DataType Is GetType(Short) Or Col.DataType Is GetType(Integer) Or Col.DataType Is GetType(Long) Then
                                sql &= Col.ColumnName & " = " & pRow(Col.ColumnName).ToString
                            ElseIf Col.DataType Is GetType(String) Then
                                sql &= Col.ColumnName & " = '" & pRow(Col.ColumnName).ToString.Replace("'", "''") & "'"
                            End If

                        Next
                    End If

                    ' The database is queried once for each incoming row to find the matching
                    ' stored row by key.
                    Dim dbp As New dbTable(ConnectData, "SELECT * FROM " & pTable.TableName & " WHERE " & sql, pTable.TableName, , True, errmsg)
                    Dim ptab As DataTable = dbp.DataTable

                    ' If a match exists, the first matching row is updated in place; otherwise a
                    ' new row is filled and added, so rerunning the import updates rather than
                    ' duplicates keyed rows.
                    If dbp.RowCount > 0 Then

                        Dim prowDb As DataRow = ptab.Rows(0)

                        CopyDataRow(pRow, prowDb, OverwriteIfNull:=False)
                    Else
                        Dim prowDbNew As DataRow = ptab.NewRow
                        CopyDataRow(pRow, prowDbNew, OverwriteIfNull:=False)
                        ptab.Rows.Add(prowDbNew)
                    End If

                    ' The change is saved after every row, with any error text returned through
                    ' errmsg.
                    dbp.Save(errmsg)

                Next

            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies values between rows of different tables by matching column names, so columns missing
    ''' from the target are skipped. Geom is never copied, coordinate and level columns are handled
    ''' as a group, Booleans always pass through nz, and the other columns keep their target value
    ''' when the source is DBNull unless OverwriteIfNull is set. Any exception ends the copy with no
    ''' report, leaving the columns already written.
    ''' </summary>
    Public Sub CopyDataRow(DataRowFrom As DataRow, DataRowTo As DataRow, OverwriteIfNull As Boolean)

        Try

            Dim pInd1, pInd2 As Integer

            Dim zTableFrom = DataRowFrom.Table
            Dim zTableTo = DataRowTo.Table

            For pInd1 = 0 To zTableFrom.Columns.Count - 1

                ' IndexOf returns -1 when the target table has no column of that name, and the If
                ' below then skips the column.
                pInd2 = zTableTo.Columns.IndexOf(zTableFrom.Columns(pInd1).ColumnName)

                If pInd2 > -1 Then
                    If zTableFrom.Columns(pInd1).ColumnName = "Geom" Then
                        '  Nothing
                    ElseIf InStr("-X-X1-X2-XUTM-XUTM32EUREF89-Y-Y1-Y2-YUTM-YUTM32EUREF89-Z-Z1-Z2-REFLEVEL-", "-" & zTableFrom.Columns(pInd1).ColumnName & "-", CompareMethod.Text) > 0 Then
                        ' With OverwriteIfNull set, the source value is copied even when it is
                        ' DBNull, clearing the target column.
                        If OverwriteIfNull Then
                            DataRowTo.Item(pInd2) = DataRowFrom.Item(pInd1)
                        Else
                            If Not IsDBNull(DataRowFrom.Item(pInd1)) Then
                                DataRowTo.Item(pInd2) = DataRowFrom.Item(pInd1)
                            Else
                                If Utilities.Strings.nz(DataRowFrom.Item(pInd1), 0) <> 0 Then
                                    DataRowTo.Item(pInd2) = DataRowFrom.Item(pInd1)
                                End If
                            End If
                        End If
                    ElseIf zTableFrom.Columns(pInd1).DataType Is GetType(Boolean) Then
                        ' Boolean columns are always written, with the source value passed through
                        ' nz with False as its second argument, whatever OverwriteIfNull is.
                        DataRowTo.Item(pInd2) = Utilities.Strings.nz(DataRowFrom.Item(pInd1), False)
                    Else
                        ' For all other columns, a DBNull source leaves the target value unchanged
                        ' unless OverwriteIfNull is True.
                        If OverwriteIfNull Then
                            DataRowTo.Item(pInd2) = DataRowFrom.Item(pInd1)
                        Else
                            If Not IsDBNull(DataRowFrom.Item(pInd1)) Then
                                DataRowTo.Item(pInd2) = DataRowFrom.Item(pInd1)
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

End Class
