' Provides a test form that runs database and API checks against a database chosen from a list of
' active entries. The constructor binds the list and preselects the database from shared form
' data, and the list's selection handler keeps the DB field in step with the user's choice. The
' load-test and plant-remark buttons read DB.Connect, so a database must be selected before they
' run. Other buttons run fixed test calls or export local Access tables to XML. Option Compare
' Text makes every string "=" and "<>" here case-insensitive, including the format lookup and the
' Error1 checks.
Option Compare Text

Public Class FormTester4

    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    Private Loading As Boolean

    Sub New()
        Dim Error1 As String = ""
        Dim ConnectData As String = ""

        Try
            InitializeComponent()

            ' The lambda's "=" follows Option Compare Text, so a format name stored in any letter
            ' case still matches.
            Dim cDbFormat As MetaDataUtilities2.DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat As MetaDataUtilities2.DBFormat) DBFormat.DBFormat = "JupiterXL")

            ' With no matching format, the list stays unbound and DB stays Nothing until shared
            ' form data or a selection supplies it.
            If IsNothing(cDbFormat) Then Exit Sub

            ' Only active databases are offered, sorted by short name, which also serves as both
            ' the value and the display text.
            DBList.DataSource = (From DB As MetaDataUtilities2.DB In cDbFormat.DBList Where DB.DBActive Order By DB.DBShort)

            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            ' Both DB and the list's selection are set from the shared form data, so a run can
            ' start without the user picking anything.
            If Not IsNothing(GlobalSettings.cFormData) Then
                DB = GlobalSettings.cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub bJupiter3_Click(sender As Object, e As EventArgs) Handles bJupiter3.Click
        Dim Error1 As String = ""
        Dim Ok As Boolean
        Dim ConnectData As String = "1084JupiterTest"
        Dim Username As String = "TestUser123#"
        Dim Test As Boolean = True

        ' The three test calls run in a fixed order with the same connection name, user and test
        ' flag, and Error1 is shown after each call.
        MsgBox("SelectBorehole kaldes...")

        Ok = JupiterUtilities3.TestFunctions.SelectBorehole(ConnectData, Username, Test, Error1)

        MsgBox(Error1)

        MsgBox("UpdateBorehole kaldes...")
        Ok = JupiterUtilities3.TestFunctions.UpdateBorehole(ConnectData, Username, Test, Error1)

        MsgBox(Error1)

        MsgBox("UpdateSampleSite kaldes...")
        Ok = JupiterUtilities3.TestFunctions.UpdateSampleSite(ConnectData, Username, Test, Error1)

        MsgBox(Error1)

    End Sub

    Private Sub bLoad_Click(sender As Object, e As EventArgs) Handles bLoad.Click
        Try
            Utilities.Strings.change(Search.Text, " ", "")
            Utilities.Strings.change(Search.Text, ";", ",")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub BJupiter4_Click(sender As Object, e As EventArgs) Handles bJupiter4.Click
        Try
            Dim Error1 As String = ""
            Dim ConnectData As String = ""
            Dim SQL As String = ""
            Dim Start As Date
            Dim Stop1 As Date
            Dim dbTable1 As DBUtilities.dbTable
            Dim dt1 As DataTable
            Dim r1 As DataRow
            Dim dbTable2 As DBUtilities.dbTable
            Dim dt2 As DataTable
            Dim r2 As DataRow

            ' If no database was ever selected, DB is Nothing, and the exception here is caught
            ' and shown in a message box.
            ConnectData = DB.Connect

            dbTable1 = New DBUtilities.dbTable("C:\GeoData\JupiterTest\JupiterTest.mdb", "SELECT * FROM Tests WHERE Active <> 0 ORDER BY TestNo", "Tests", False, False, Error1)

            dt1 = dbTable1.DataTable

            ' TOP 1 loads the TestRuns schema with at most one row, which is enough to append new
            ' run rows.
            dbTable2 = New DBUtilities.dbTable("C:\GeoData\JupiterTest\JupiterTest.mdb", "SELECT TOP 1 * FROM TestRuns", "TestRuns", False, False, Error1)

            dt2 = dbTable2.DataTable

            For Each r1 In dt1.Rows
                SQL = r1.Item("SQL")
                Start = Now
                ' Only the query is timed, because Start and Stop1 wrap just the construction of
                ' this table.
                Dim dt As New DBUtilities.dbTable(ConnectData, SQL, "Tests", True, False, Error1)
                Stop1 = Now

                r2 = dt2.NewRow
                r2.Item("TestId") = r1.Item("TestId")
                r2.Item("RunId") = Guid.NewGuid
                r2.Item("Connect") = DB.DBShort
                r2.Item("Rows") = dt.RowCount
                r2.Item("ErrMessage") = Utilities.Strings.nulv(Error1, "")
                ' DateDiff counts second boundaries crossed. For example, Start 10:00:00.9 and
                ' Stop1 10:00:01.1 give 1, while 10:00:01.0 to 10:00:01.9 gives 0.
                Dim Duration As Single = DateDiff(DateInterval.Second, Start, Stop1)
                r2.Item("Date1") = Start
                r2.Item("Date2") = Stop1
                r2.Item("Duration") = Duration
                ' This stores the Boolean result of comparing Error1 with an empty string, not an
                ' assignment.
                r2.Item("Success") = Error1 = ""

                dt2.Rows.Add(r2)
                r1.Item("Duration") = Duration
                r1.Item("Success") = Error1 = ""
                ' Both tables are saved on every pass, so finished runs stay recorded if a later
                ' test fails.
                dbTable2.Save(Error1)
                dbTable1.Save(Error1)
                ' DoEvents lets the form repaint and respond between tests during a long run.
                System.Windows.Forms.Application.DoEvents()
            Next

            MsgBox("Test Udført")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub DBList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles DBList.SelectedIndexChanged
        Try
            ' The bound item is the DB object itself, not its short name. If nothing is selected,
            ' the exception is swallowed and DB keeps its previous value.
            DB = DBList.SelectedItem.DataBoundItem
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bJupiter5_Click(sender As Object, e As EventArgs) Handles bJupiter5.Click
        Try
            Dim Error1 As String = ""
            Dim ConnectData As String = ""
            Dim Count As Integer = 0
            Dim dbTable1 As DBUtilities.dbTable
            Dim dt1 As DataTable
            Dim r1 As DataRow
            Dim dbTable2 As DBUtilities.dbTable
            Dim dt2 As DataTable
            Dim r2 As DataRow
            Dim Count1 As Integer

            ConnectData = DB.Connect

            dbTable1 = New DBUtilities.dbTable("C:\GeoData\Kommuner\Belvera\Db\JupiterXL20-BelveraGEX.mdb", "SELECT * FROM DRWPlant ORDER BY PlantId", "DRWPlant", False, False, Error1)

            dt1 = dbTable1.DataTable
            Count1 = dbTable1.RowCount

            For Each r1 In dt1.Rows
                Count = Count + 1

                ' Only plants with a positive id and a non-empty remark in the local file are
                ' copied to the selected database.
                If r1("PlantId") > 0 AndAlso Utilities.Strings.nz(r1("LOCATREMARK"), "") <> "" Then

                    ' Each source plant loads its matching row, limited to municipality 740, from
                    ' the selected database.
                    dbTable2 = New DBUtilities.dbTable(ConnectData, "SELECT * FROM DRWPlant WHERE MUNICIPALITYNO2007 = 740 AND PlantId = " & r1("PlantId") & " ORDER BY PlantId", "DRWPlant", False, False, Error1)


                    dt2 = dbTable2.DataTable
                    For Each r2 In dt2.Rows
                        Dim LOCATREMARK = Trim(Utilities.Strings.nz(r1("LOCATREMARK"), ""))
                        Utilities.Strings.change(LOCATREMARK, vbCrLf, vbLf)

                        If Mid(LOCATREMARK, 1, 1) = vbLf Then LOCATREMARK = Mid(LOCATREMARK, 2)

                        ' A remark of five characters or fewer, such as "Pump", jumps to
                        ' NextPlant, so that plant's table is never saved.
                        If Len(LOCATREMARK) > 5 Then
                            r2("LOCATREMARK") = LOCATREMARK
                        Else
                            GoTo NextPlant
                        End If

                    Next

                    dbTable2.Save(Error1)
                    If Error1 <> "" Then MsgBox(Error1)

                End If
NextPlant:
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bJupiter6_Click(sender As Object, e As EventArgs) Handles bJupiter6.Click
        Try
            Dim Error1 As String = ""
            Dim ConnectData As String = ""
            Dim Filename As String = ""
            Dim Count As Integer = 0

            Dim APITestFilename As String = "C:\TFS\GeoGIS-TestConsole\bin\Debug\net6.0\CalraVanAPITest"

            ConnectData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & APITestFilename & ".mdb"

            ' All three tables come from the same Access file named by APITestFilename.
            Dim APITestSettings = New DBUtilities.dbTable(ConnectData, "SELECT * FROM APITestSettings", "APITestSettings", True, False, Error1).DataTable
            Dim APITests = New DBUtilities.dbTable(ConnectData, "SELECT * FROM APITests WHERE APITests.Active <> 0 ORDER BY APITests.Sequence", "APITests", True, False, Error1).DataTable
            Dim APITestLogs = New DBUtilities.dbTable(ConnectData, "SELECT * FROM APITestLogs", "APITestLogs", True, False, Error1).DataTable

            Dim ds As New DataSet("APITest")
            ds.Tables.Add(APITestSettings)
            ds.Tables.Add(APITests)
            ds.Tables.Add(APITestLogs)

            ' WriteSchema embeds the table schemas, so the XML beside the .mdb can be read back
            ' with its column types.
            ds.WriteXml(APITestFilename & ".xml", XmlWriteMode.WriteSchema)

            If Error1 <> "" Then MsgBox(Error1)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
