' Downloads a fixed set of code lists as JSON from the stancode web service and turns each into a
' DataTable, named Sc plus the list id, inside DSet. The constructor starts one LoadData per id.
' LoadData fetches the text, and LoadTable cuts it by position into a header part and a values
' part, then builds typed columns from the header titles. VSplit breaks the values part into rows
' whose fields are joined by $. Because LoadData is Async Sub, the constructor returns before the
' downloads finish, so tables appear in DSet later and in the order they complete.
Option Compare Text
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Utilities

Public Class ImportStancode2

    Public DSet As New DataSet
    ''' <summary>
    ''' Ends up holding the last id in the list once the constructor has run.
    ''' </summary>
    Public ListId As String

    Public Sub New()
        Try
            DSet = New DataSet
            Dim Lists(14) As String
            Lists(0) = "1006"
            Lists(1) = "1008"
            Lists(2) = "1009"
            Lists(3) = "1010"
            Lists(4) = "1025"
            Lists(5) = "1026"
            Lists(6) = "1027"
            Lists(7) = "1030"
            Lists(8) = "1059"
            Lists(9) = "1060"
            Lists(10) = "1071"
            Lists(11) = "1077"
            Lists(12) = "1079"
            Lists(13) = "1081"
            Lists(14) = "1098"
            ' Each call returns at its first Await, so all fifteen requests run concurrently
            ' rather than one after another.
            For i As Integer = 0 To Lists.Length - 1
                Me.ListId = Lists(i)
                LoadData(Me.ListId)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Column types follow the title: names ending in GuidKey become Guid, names ending in Date
    ''' become DateTime, ScCode and CodeReference become Integer, and the rest become String.
    ''' </summary>
    Private Sub LoadTable(DTab As DataTable, JSon As String)
        Dim ColList As New List(Of String)
        Dim ColName As String
        Dim RowList As New List(Of String)
        Dim RowX As New List(Of String)
        Dim i As Integer
        Dim j As Integer
        Try
            i = InStr(JSon, "Headers", CompareMethod.Text)
            j = InStr(JSon, "Values", CompareMethod.Text)
            ' Mid is 1-based: the slice starts 10 characters after the start of Headers and has a
            ' plain length of j - 16, so Headers at 3 and Values at 60 takes characters 13 to 56.
            Dim Mstr1 As String = Mid(JSon, i + 10, j - 16)
            Dim ColDef As String() = Mstr1.Split(",")
            For Each C In ColDef
                ' Braces, quotes and any title: prefix are stripped so only the column title
                ' remains.
                ColName = C.Replace("{", "").Replace("}", "").Replace("""", "").Replace("title:", "")
                ColList.Add(ColName)
                If ColName.EndsWith("GuidKey") Then
                    DTab.Columns.Add(New DataColumn(ColName, GetType(Guid)))
                ElseIf ColName.EndsWith("Date") Then
                    DTab.Columns.Add(New DataColumn(ColName, GetType(DateTime)))
                ElseIf ColName = "ScCode" Then
                    DTab.Columns.Add(New DataColumn(ColName, GetType(Integer)))
                ElseIf ColName = "CodeReference" Then
                    DTab.Columns.Add(New DataColumn(ColName, GetType(Integer)))
                Else
                    DTab.Columns.Add(New DataColumn(ColName, GetType(String)))
                End If
            Next
            ' Active is an extra column filled from ReferenceTypeName below, not from the JSON
            ' fields.
            DTab.Columns.Add(New DataColumn("Active", GetType(Boolean)))
            ' The values part starts 9 characters after the start of the word Values.
            Dim Mstr2 As String = Mid(JSon, j + 9)
            RowList = Me.VSplit(Mstr2)
            For Each R In RowList
                If R <> "" Then
                    ' Fields are matched to columns by position, so each row must carry at least
                    ' as many fields as there are header titles.
                    RowX = R.LineSplit("$")
                    Dim DR As DataRow = DTab.NewRow
                    For i = 0 To ColList.Count - 1
                        ColName = ColList(i)
                        ' Empty fields are left DBNull instead of being parsed.
                        If RowX(i) <> "" Then
                            If ColName.EndsWith("GuidKey") Then
                                DR(ColName) = Guid.Parse(RowX(i))
                            ElseIf ColName.EndsWith("Date") Then
                                DR(ColName) = CDate(RowX(i))
                            ElseIf ColName = "ScCode" Then
                                DR(ColName) = CInt(RowX(i))
                            ElseIf ColName = "CodeReference" Then
                                DR(ColName) = CInt(RowX(i))
                            Else
                                DR(ColName) = RowX(i)
                            End If
                        End If
                    Next

                    If DTab.Columns.Contains("ReferenceTypeName") Then
                        ' With Option Compare Text these matches ignore case; Obsolete gives
                        ' False, the other three listed names give True, and any other value
                        ' leaves Active DBNull.
                        Select Case DR("ReferenceTypeName")
                            Case "Obsolete"
                                DR("Active") = False
                            Case "Reference"
                                DR("Active") = True
                            Case "Temporary"
                                DR("Active") = True
                            Case "Valid"
                                DR("Active") = True
                        End Select


                    End If
                    DTab.Rows.Add(DR)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each piece ends at the next quote that is followed by ], and the next search starts 4
    ''' characters past that quote. Inner "," separators become "$" so LoadTable can split on $.
    ''' When no such pair remains, InStr gives 0, the piece is empty, and 3 characters are dropped
    ''' on each pass until the text runs out; LoadTable skips those empty pieces.
    ''' </summary>
    Private Function VSplit(VStrg As String) As List(Of String)
        Dim k As Integer
        Dim Mstr As String
        Dim List As New List(Of String)

        Do While VStrg <> ""
            k = InStr(VStrg, """]", CompareMethod.Text)
            Mstr = Mid(VStrg, 1, k)
            VStrg = Mid(VStrg, k + 4)
            Mstr = Mstr.TrimStart("[")
            Mstr = Mstr.TrimEnd("]", "}")
            Mstr = Mstr.Replace(""",""", """$""")
            List.Add(Mstr)
        Loop
        Return List
    End Function


    ''' <summary>
    ''' Requests version 1 of the list as an information code list and, when text comes back, loads
    ''' it into a table such as Sc1006.
    ''' </summary>
    Private Async Sub LoadData(ListId As String)
        Try

            Dim Jsontxt As String
            Dim URL_stancode As String
            Dim LoadTable1 As DataTable

            URL_stancode = "https://stancode.au.dk/api/CodeLists?codeListIdentifier=" & ListId & "&versionIdentifier=1&codeType=InformationCodeList"
            Dim SCUri As New Uri(URL_stancode)
            Using client = New HttpClient()
                Using response = Await client.GetAsync(SCUri)
                    Using content = response.Content
                        Jsontxt = Await content.ReadAsStringAsync()
                        If Jsontxt IsNot Nothing Then
                            LoadTable1 = New DataTable("Sc" & ListId)
                            LoadTable(LoadTable1, Jsontxt)
                            DSet.Tables.Add(LoadTable1)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' As an Async Sub, errors surface here as a message box and never reach the
            ' constructor's handler.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
