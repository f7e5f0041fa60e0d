' Runs select queries against the Jupiter services and returns the results as DataSet objects, and
' reads single values. JupiterGetDataSet tidies the query text and then hands it to one of four
' fetchers, chosen by whether SConn mentions "Test" and whether a username is given and the query
' names PCJUPITERXL. Each fetcher checks a cache unless Reload is set, calls its service, and
' builds a typed DataTable from the returned result set. It then stamps the DataSet and stores it
' back under the key SConn & SelectString, in a local dbCache outside a web request or the web
' cache inside one. Option Compare Text makes every string comparison in this module ignore case,
' including the column-name and column-type checks.
Option Compare Text
Imports System.Web
Imports QUABETROUtilities
Imports QUABETROUtilities.JupiterWrite12
Imports Utilities
Partial Public Module dbJupiter

#Region "JupiterUpdate"


    Function GetNewDGUNr() As String

    End Function


#End Region

    ''' <summary>
    ''' Passes empty Username and Password, so the query always goes to a read fetcher and any
    ''' PCJUPITERXL. prefix is dropped first.
    ''' </summary>
    Function JupiterGetDataSet(SConn As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As DataSet
        Return JupiterGetDataSet(SConn, "", "", SelectString, Reload, MaxCacheTime, ErrMessage)
    End Function

    ''' <summary>
    ''' Normalises the query text before anything else, because the text is part of the cache key in
    ''' every fetcher. Its change calls are handed pairs that replace line breaks with spaces, drop
    ''' square brackets and remove spaces beside equals signs. Done in this order, queries that
    ''' differ only in such layout reach the same cache entry.
    ''' </summary>
    Function JupiterGetDataSet(SConn As String, Username As String, Password As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As DataSet 'Tilrettet 20130822
        change(SelectString, vbCrLf, " ")
        change(SelectString, "[", "")
        change(SelectString, "]", "")
        change(SelectString, " =", "=")
        change(SelectString, "= ", "=")
        ' The prefix is stripped only when no username is given. With an empty Username the InStr
        ' test below can then never find it, and such a call always reads.
        If Username = "" Then change(SelectString, "PCJUPITERXL.", "")
        SelectString = Trim(SelectString)

        ' InStr returns 0 when "Test" is absent, and any other result counts as True. Because of
        ' CompareMethod.Text, an SConn containing "test" in any case selects the test services.
        If InStr(SConn, "Test", CompareMethod.Text) Then
            ' A write fetcher is used only when a username is given and the query still contains
            ' PCJUPITERXL. For example, Username "u" with "select a from PCJUPITERXL.t" goes to a
            ' write fetcher, while Username "u" with "select a from t" goes to a read fetcher.
            If Username = "" Or InStr(SelectString, "PCJUPITERXL.", CompareMethod.Text) = 0 Then
                Return JupiterGetDataSetTestRead12(SConn, Username, Password, SelectString, Reload, MaxCacheTime, ErrMessage)
            Else
                Return JupiterGetDataSetTestWrite12(SConn, Username, Password, SelectString, Reload, MaxCacheTime, ErrMessage)
            End If
        Else
            If Username = "" Or InStr(SelectString, "PCJUPITERXL.", CompareMethod.Text) = 0 Then
                Return JupiterGetDataSetLiveRead12(SConn, Username, Password, SelectString, Reload, MaxCacheTime, ErrMessage)
            Else
                Return JupiterGetDataSetLiveWrite12(SConn, Username, Password, SelectString, Reload, MaxCacheTime, ErrMessage)
            End If

        End If
    End Function

    ''' <summary>
    ''' Fetches through the live write service, which is obtained with the caller's credentials. The
    ''' steps are: try the cache, call selectPw, build the table, then stamp and cache the result.
    ''' Errors reported by the service are returned in ErrMessage, and exceptions are caught here.
    ''' </summary>
    Function JupiterGetDataSetLiveWrite12(SConn As String, Username As String, Password As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As DataSet 'Tilrettet 20130822
        Dim DT As New DataTable
        Dim Data As DataSet
        Dim Cache As dbCache
        Try

            ' With Reload set, the cache lookup is skipped but the result is still stored at the
            ' end, so Reload refreshes the cached entry. Outside a web request,
            ' HttpContext.Current is Nothing and a local dbCache is used; inside one, the web
            ' cache is used.
            If Not Reload Then
                'Tjek cache
                If HttpContext.Current Is Nothing Then
                    'Tilrettet 20140203
                    'Start tjek cache i tilfælde af lokal kørsel
                    Cache = New dbCache
                    ' The local key is SConn joined directly to the normalised SelectString. The
                    ' same dbCache instance is reused for the store step further down.
                    If Cache.GetDataSet(SConn & SelectString, Data) Then
                        ' A cached DataSet is returned as it was stored, so its TimeStamp is the
                        ' time it was first fetched.
                        Data.AcceptChanges()
                        Return Data
                    End If
                    'Slut tilrettelse 20140203
                Else
                    'Kør fra webserver
                    If GetWebCache(SConn, SelectString, Data) Then
                        Data.AcceptChanges()
                        Return Data
                    End If
                End If
            End If

            'dataene er ikke cachet
            Dim Row As DataRow
            Dim Datotekst As String
            Dim Datoen As DateTime
            Dim c, r As Integer
            ' The service is only requested after a cache miss, so cached queries need no service
            ' connection. ErrMessage goes in ByRef, so the lookup can report its own failure text.
            Dim Jupiter As JupiterWrite = DMP.GetJupiterServiceProd12(Username, Password, ErrMessage)
            ' If no service was obtained, the method returns without querying or caching.
            ' ErrMessage then holds whatever the service lookup left in it.
            If Jupiter Is Nothing Then Return Data


            Dim Svar As selectPwResponse1 = Jupiter.selectPw(New selectPwRequest(SelectString))

            ' A reported error does not stop the method. Its element name and message are joined
            ' with a line break, and any result set is still turned into a table.
            If IsNothing(Svar.return.error) Then
                ErrMessage = ""
            Else
                ErrMessage = Svar.return.error.elementName.ToString & vbCrLf & Svar.return.error.errorMesage.ToString
            End If


            Dim resultset As selectResultSet = Svar.return.resultset

            'Datastruktur
            If IsNothing(resultset) Then
                ' With no result set, the caller still gets a DataSet holding one table with no
                ' columns. That DataSet is stamped and cached like any other.
                Data = New DataSet
                Data.Tables.Add()
            Else
                ' The columns are built in result-set order, so column index c in the DataTable
                ' matches field index c in each record.
                For c = 0 To resultset.numCols - 1
                    For r = 0 To c - 1
                        ' Each name is compared only with the earlier names, and at most one
                        ' suffix is added. For example, names A, B, a become A, B, aDupl, because
                        ' the comparison ignores case.
                        If resultset.columnNames(c) = resultset.columnNames(r) Then 'Der må ikke være samme navn i datatabellen
                            resultset.columnNames(c) = resultset.columnNames(c) & "Dupl"
                            Exit For
                        End If
                    Next
                    ' The service's type names map to .NET types: CHAR and VARCHAR2 to String,
                    ' NUMBER and FLOAT to Double, INTEGER to Int64, DATE to DateTime.
                    Select Case resultset.columnTypes(c)
                        Case "CHAR"
                            DT.Columns.Add(resultset.columnNames(c), GetType(String))
                        Case "VARCHAR2"
                            DT.Columns.Add(resultset.columnNames(c), GetType(String))
                        Case "NUMBER"
                            DT.Columns.Add(resultset.columnNames(c), GetType(Double))
                        Case "FLOAT"
                            DT.Columns.Add(resultset.columnNames(c), GetType(Double))
                        Case "INTEGER"
                            DT.Columns.Add(resultset.columnNames(c), GetType(Int64))
                        Case "DATE"
                            DT.Columns.Add(resultset.columnNames(c), GetType(DateTime))
                        Case Else
                            ' This assignment has no effect, so a column of any other type gets no
                            ' DataTable column.
                            r = r
                    End Select
                Next
                'Data
                For r = 0 To resultset.numRows - 1
                    ' Fields are written by position c, using the same type switch as the column
                    ' loop.
                    Row = DT.NewRow
                    For c = 0 To resultset.numCols - 1
                        Select Case resultset.columnTypes(c)
                            Case "DATE"
                                ' A missing date becomes DBNull instead of a parse failure.
                                If IsNothing(resultset.records(r).data(c)) Then
                                    Row(c) = DBNull.Value
                                Else
                                    Datotekst = resultset.records(r).data(c)
                                    ' The date text is read at fixed positions, like "yyyy-MM-dd
                                    ' HH:mm:ss": year from characters 1–4, month 6–7, day 9–10,
                                    ' then hours 12–13, minutes 15–16 and seconds 18–19 are added.
                                    ' The separator characters are never checked. Text shorter
                                    ' than 19 characters makes CInt fail, and that failure lands
                                    ' in the Catch.
                                    Datoen = DateSerial(CInt(Mid(Datotekst, 1, 4)), CInt(Mid(Datotekst, 6, 2)), CInt(Mid(Datotekst, 9, 2)))
                                    Datoen = DateAdd(DateInterval.Hour, CInt(Mid(Datotekst, 12, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Minute, CInt(Mid(Datotekst, 15, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Second, CInt(Mid(Datotekst, 18, 2)), Datoen)
                                    Row(c) = Datoen
                                End If
                            Case Else
                                ' All non-date fields arrive as text. Storing them in a Double or
                                ' Int64 column makes the DataRow convert them to that column type.
                                Row(c) = nulv(resultset.records(r).data(c), "")
                        End Select
                    Next
                    DT.Rows.Add(Row)
                Next

                Data = New DataSet
                Data.Tables.Add(DT)
                ' AcceptChanges marks every built row as Unchanged, so the returned table has no
                ' pending additions.
                Data.AcceptChanges()

                ' When the service returned 10000 or more rows, a message box naming SConn is
                ' shown, and the data is still returned and cached.
                If resultset.numRows > 9999 Then
                    MsgBox(SConn & ": Grænse for udtræk nået (10000 rækker)")
                End If

            End If
            ' The TimeStamp is added before caching, so later cache hits carry the time of this
            ' fetch.
            Data.ExtendedProperties.Add("TimeStamp", Now)

            'Tilrettet 20140203
            'Start tilføj cache i tilfælde af lokal kørsel
            If HttpContext.Current Is Nothing Then
                ' Cache is still Nothing here when Reload skipped the lookup. The instance is
                ' closed after the store.
                If Cache Is Nothing Then Cache = New dbCache
                Cache.PutDataSet(SConn & SelectString, Data)
                Cache.Close()
                Cache = Nothing
            Else
                ' MaxCacheTime is used only by the web cache; the local dbCache store takes no
                ' lifetime.
                PutWebCache(SConn, SelectString, Data, MaxCacheTime)
            End If
            'Slut tilrettelse 20140203

        Catch ert As Exception
            ' Any exception is reported as its full text, and Data is returned as it stands, which
            ' can be Nothing.
            ErrMessage = ert.ToString
        End Try
        Return Data
    End Function
    ''' <summary>
    ''' Mirrors the live write fetcher, using the JupiterWriteTest12 types. Here the service is
    ''' obtained before the cache lookup.
    ''' </summary>
    Function JupiterGetDataSetTestWrite12(SConn As String, Username As String, Password As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As DataSet 'Tilrettet 20130822
        Dim DT As New DataTable
        Dim Data As DataSet
        Dim Cache As dbCache

        Try

            'dataene er ikke cachet
            Dim Row As DataRow
            Dim Datotekst As String
            Dim Datoen As DateTime
            Dim c, r As Integer
            Dim Jupiter As JupiterWriteTest12.JupiterWrite = DMP.GetJupiterServiceTest12(Username, Password, ErrMessage)
            ' Because the service is obtained first, a failed lookup returns before the cache is
            ' consulted, even when a cached copy exists.
            If Jupiter Is Nothing Then Return Data

            If Not Reload Then
                'Tjek cache
                If HttpContext.Current Is Nothing Then
                    'Tilrettet 20140203
                    'Start tjek cache i tilfælde af lokal kørsel
                    Cache = New dbCache
                    If Cache.GetDataSet(SConn & SelectString, Data) Then
                        Data.AcceptChanges()
                        Return Data
                    End If
                    'Slut tilrettelse 20140203
                Else
                    'Kør fra webserver
                    If GetWebCache(SConn, SelectString, Data) Then
                        Data.AcceptChanges()
                        Return Data
                    End If
                End If
            End If

            ' The request and result types come from the test namespace. The table-building steps
            ' below follow the live write fetcher, with the same column renaming, type mapping and
            ' date parsing.
            Dim Svar As JupiterWriteTest12.selectPwResponse1 = Jupiter.selectPw(New JupiterWriteTest12.selectPwRequest(SelectString))

            If IsNothing(Svar.return.error) Then
                ErrMessage = ""
            Else
                ErrMessage = Svar.return.error.elementName.ToString & vbCrLf & Svar.return.error.errorMesage.ToString
            End If

            Dim resultset As JupiterWriteTest12.selectResultSet = Svar.return.resultset

            'Datastruktur
            If IsNothing(resultset) Then
                Data = New DataSet
                Data.Tables.Add()
            Else
                For c = 0 To resultset.numCols - 1
                    For r = 0 To c - 1
                        ' Renaming follows the live fetcher: the name gets one "Dupl" suffix on
                        ' the first earlier match.
                        If resultset.columnNames(c) = resultset.columnNames(r) Then 'Der må ikke være samme navn i datatabellen
                            resultset.columnNames(c) = resultset.columnNames(c) & "Dupl"
                            Exit For
                        End If
                    Next
                    Select Case resultset.columnTypes(c)
                        Case "CHAR"
                            DT.Columns.Add(resultset.columnNames(c), GetType(String))
                        Case "VARCHAR2"
                            DT.Columns.Add(resultset.columnNames(c), GetType(String))
                        Case "NUMBER"
                            DT.Columns.Add(resultset.columnNames(c), GetType(Double))
                        Case "FLOAT"
                            DT.Columns.Add(resultset.columnNames(c), GetType(Double))
                        Case "INTEGER"
                            DT.Columns.Add(resultset.columnNames(c), GetType(Int64))
                        Case "DATE"
                            DT.Columns.Add(resultset.columnNames(c), GetType(DateTime))
                        Case Else
                            r = r
                    End Select
                Next
                'Data
                For r = 0 To resultset.numRows - 1
                    Row = DT.NewRow
                    For c = 0 To resultset.numCols - 1
                        Select Case resultset.columnTypes(c)
                            Case "DATE"
                                If IsNothing(resultset.records(r).data(c)) Then
                                    Row(c) = DBNull.Value
                                Else
                                    Datotekst = resultset.records(r).data(c)
                                    ' The fixed-position date parsing matches the live write
                                    ' fetcher, so both services must deliver dates in the same
                                    ' text layout.
                                    Datoen = DateSerial(CInt(Mid(Datotekst, 1, 4)), CInt(Mid(Datotekst, 6, 2)), CInt(Mid(Datotekst, 9, 2)))
                                    Datoen = DateAdd(DateInterval.Hour, CInt(Mid(Datotekst, 12, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Minute, CInt(Mid(Datotekst, 15, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Second, CInt(Mid(Datotekst, 18, 2)), Datoen)
                                    Row(c) = Datoen
                                End If
                            Case Else
                                Row(c) = nulv(resultset.records(r).data(c), "")
                        End Select
                    Next
                    DT.Rows.Add(Row)
                Next

                Data = New DataSet
                Data.Tables.Add(DT)
                Data.AcceptChanges()

                If resultset.numRows > 9999 Then
                    MsgBox(SConn & ": Grænse for udtræk nået (10000 rækker)")
                End If

            End If
            Data.ExtendedProperties.Add("TimeStamp", Now)

            'Tilrettet 20140203
            'Start tilføj cache i tilfælde af lokal kørsel
            If HttpContext.Current Is Nothing Then
                ' Storing happens even after a Reload, which replaces the entry under the same
                ' SConn & SelectString key.
                If IsNothing(Cache) Then Cache = New dbCache
                Cache.PutDataSet(SConn & SelectString, Data)
                Cache.Close()
                Cache = Nothing
            Else
                PutWebCache(SConn, SelectString, Data, MaxCacheTime)
            End If
            'Slut tilrettelse 20140203

        Catch ert As Exception
            ErrMessage = ert.ToString
        End Try
        Return Data
    End Function

    ''' <summary>
    ''' Reads through the test read client. The client is created directly, and Username and
    ''' Password are not used anywhere in this method. Its cache handling and table building match
    ''' the write fetchers.
    ''' </summary>
    Function JupiterGetDataSetTestRead12(SConn As String, Username As String, Password As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As DataSet 'Tilrettet 20130822
        Dim Jupiter As New DBUtilities.JupiterReadTest12.JupiterReadClient
        Dim JSvar As JupiterReadTest12.selectResult
        Dim Resultset As JupiterReadTest12.selectResultSet
        Dim DT As New DataTable
        Dim Data As DataSet
        Dim Cache As dbCache

        Try

            If Not Reload Then
                'Tjek cache
                If HttpContext.Current Is Nothing Then
                    'Tilrettet 20140203
                    'Start tjek cache i tilfælde af lokal kørsel
                    Cache = New dbCache
                    If Cache.GetDataSet(SConn & SelectString, Data) Then
                        Data.AcceptChanges()
                        Return Data
                    End If
                    'Slut tilrettelse 20140203
                Else
                    'Kør fra webserver
                    If GetWebCache(SConn, SelectString, Data) Then
                        Data.AcceptChanges()
                        Return Data
                    End If
                End If
            End If

            'dataene er ikke cachet
            Dim Row As DataRow
            Dim Datotekst As String
            Dim Datoen As DateTime
            Dim c, r As Integer

            ' The read client's select takes the query string itself and returns a selectResult,
            ' with no request or response wrapper as in selectPw.
            JSvar = Jupiter.[select](SelectString)
            If IsNothing(JSvar.error) Then
                ErrMessage = ""
            Else
                ErrMessage = JSvar.error.elementName.ToString() + vbCrLf + JSvar.error.errorMesage.ToString()
            End If
            ' The result set comes straight off the selectResult, while the write fetchers go
            ' through Svar.return.
            Resultset = JSvar.resultset
            'Datastruktur
            If IsNothing(Resultset) Then
                Data = New DataSet
                Data.Tables.Add()
            Else
                For c = 0 To Resultset.numCols - 1
                    For r = 0 To c - 1
                        ' Duplicate names are handled as in the write fetchers.
                        If Resultset.columnNames(c) = Resultset.columnNames(r) Then 'Der må ikke være samme navn i datatabellen
                            Resultset.columnNames(c) = Resultset.columnNames(c) & "Dupl"
                            Exit For
                        End If
                    Next
                    Select Case Resultset.columnTypes(c)
                        Case "CHAR"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(String))
                        Case "VARCHAR2"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(String))
                        Case "NUMBER"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(Double))
                        Case "FLOAT"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(Double))
                        Case "INTEGER"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(Int64))
                        Case "DATE"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(DateTime))
                        Case Else
                            r = r
                    End Select
                Next
                'Data
                For r = 0 To Resultset.numRows - 1
                    Row = DT.NewRow
                    For c = 0 To Resultset.numCols - 1
                        Select Case Resultset.columnTypes(c)
                            Case "DATE"
                                If IsNothing(Resultset.records(r).data(c)) Then
                                    Row(c) = DBNull.Value
                                Else
                                    Datotekst = Resultset.records(r).data(c)
                                    ' The same fixed character positions are used here as in the
                                    ' other fetchers.
                                    Datoen = DateSerial(CInt(Mid(Datotekst, 1, 4)), CInt(Mid(Datotekst, 6, 2)), CInt(Mid(Datotekst, 9, 2)))
                                    Datoen = DateAdd(DateInterval.Hour, CInt(Mid(Datotekst, 12, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Minute, CInt(Mid(Datotekst, 15, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Second, CInt(Mid(Datotekst, 18, 2)), Datoen)
                                    Row(c) = Datoen
                                End If
                            Case Else
                                Row(c) = nulv(Resultset.records(r).data(c), "")
                        End Select
                    Next
                    DT.Rows.Add(Row)
                Next

                Data = New DataSet
                Data.Tables.Add(DT)
                Data.AcceptChanges()

                If Resultset.numRows > 9999 Then
                    MsgBox(SConn & ": Grænse for udtræk nået (10000 rækker)")
                End If

            End If
            ' The fetch time goes into ExtendedProperties so that callers and the cache both see
            ' when the data was read.
            Data.ExtendedProperties.Add("TimeStamp", Now)

            'Tilrettet 20140203
            'Start tilføj cache i tilfælde af lokal kørsel
            If HttpContext.Current Is Nothing Then
                If Cache Is Nothing Then Cache = New dbCache
                Cache.PutDataSet(SConn & SelectString, Data)
                ' The local cache is closed after storing, but the variable is not reset.
                Cache.Close()
            Else
                PutWebCache(SConn, SelectString, Data, MaxCacheTime)
            End If
            'Slut tilrettelse 20140203

        Catch ert As Exception
            ErrMessage = ert.ToString
        End Try
        Return Data
    End Function
    ''' <summary>
    ''' Reads through the live read client, which is reached for all live queries without a username
    ''' or without PCJUPITERXL. in the text. It follows the same cache, build and store steps as the
    ''' test read fetcher.
    ''' </summary>
    Function JupiterGetDataSetLiveRead12(SConn As String, Username As String, Password As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As DataSet 'Tilrettet 20130822
        Dim Jupiter As New JupiterRead12.JupiterReadClient
        Dim JSvar As JupiterRead12.selectResult
        Dim Resultset As JupiterRead12.selectResultSet
        Dim DT As New DataTable
        Dim Data As DataSet
        Dim Cache As dbCache

        Try

            If Not Reload Then
                'Tjek cache
                If HttpContext.Current Is Nothing Then
                    'Tilrettet 20140203
                    'Start tjek cache i tilfælde af lokal kørsel
                    Cache = New dbCache
                    If Cache.GetDataSet(SConn & SelectString, Data) Then
                        Data.AcceptChanges()
                        Return Data
                    End If
                    'Slut tilrettelse 20140203
                Else
                    'Kør fra webserver
                    If GetWebCache(SConn, SelectString, Data) Then
                        Data.AcceptChanges()
                        Return Data
                    End If
                End If
            End If

            'dataene er ikke cachet
            Dim Row As DataRow
            Dim Datotekst As String
            Dim Datoen As DateTime
            Dim c, r As Integer

            ' Any service-reported error is joined into ErrMessage, and processing continues with
            ' whatever result set came back.
            JSvar = Jupiter.[select](SelectString)
            If IsNothing(JSvar.error) Then
                ErrMessage = ""
            Else
                ErrMessage = JSvar.error.elementName.ToString() + vbCrLf + JSvar.error.errorMesage.ToString()
            End If
            Resultset = JSvar.resultset

            'Datastruktur
            If IsNothing(Resultset) Then
                Data = New DataSet
                Data.Tables.Add()
            Else
                For c = 0 To Resultset.numCols - 1
                    For r = 0 To c - 1
                        ' Column names are made distinct in the same way as in the other fetchers.
                        If Resultset.columnNames(c) = Resultset.columnNames(r) Then 'Der må ikke være samme navn i datatabellen
                            Resultset.columnNames(c) = Resultset.columnNames(c) & "Dupl"
                            Exit For
                        End If
                    Next
                    Select Case Resultset.columnTypes(c)
                        Case "CHAR"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(String))
                        Case "VARCHAR2"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(String))
                        Case "NUMBER"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(Double))
                        Case "FLOAT"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(Double))
                        Case "INTEGER"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(Int64))
                        Case "DATE"
                            DT.Columns.Add(Resultset.columnNames(c), GetType(DateTime))
                        Case Else
                            r = r
                    End Select
                Next
                'Data
                For r = 0 To Resultset.numRows - 1
                    Row = DT.NewRow
                    For c = 0 To Resultset.numCols - 1
                        Select Case Resultset.columnTypes(c)
                            Case "DATE"
                                If IsNothing(Resultset.records(r).data(c)) Then
                                    Row(c) = DBNull.Value
                                Else
                                    Datotekst = Resultset.records(r).data(c)
                                    ' Dates use the same fixed-position parsing as the other
                                    ' fetchers.
                                    Datoen = DateSerial(CInt(Mid(Datotekst, 1, 4)), CInt(Mid(Datotekst, 6, 2)), CInt(Mid(Datotekst, 9, 2)))
                                    Datoen = DateAdd(DateInterval.Hour, CInt(Mid(Datotekst, 12, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Minute, CInt(Mid(Datotekst, 15, 2)), Datoen)
                                    Datoen = DateAdd(DateInterval.Second, CInt(Mid(Datotekst, 18, 2)), Datoen)
                                    Row(c) = Datoen
                                End If
                            Case Else
                                Row(c) = nulv(Resultset.records(r).data(c), "")
                        End Select
                    Next
                    DT.Rows.Add(Row)
                Next

                Data = New DataSet
                Data.Tables.Add(DT)
                Data.AcceptChanges()

                ' The row-count message is shown here too, before the result is stamped and
                ' cached.
                If Resultset.numRows > 9999 Then
                    MsgBox(SConn & ": Grænse for udtræk nået (10000 rækker)")
                End If

            End If
            Data.ExtendedProperties.Add("TimeStamp", Now)

            'Tilrettet 20140203
            'Start tilføj cache i tilfælde af lokal kørsel
            If HttpContext.Current Is Nothing Then
                If Cache Is Nothing Then Cache = New dbCache
                Cache.PutDataSet(SConn & SelectString, Data)
                Cache.Close()
            Else
                ' Inside a web request, MaxCacheTime is passed on to the web cache.
                PutWebCache(SConn, SelectString, Data, MaxCacheTime)
            End If
            'Slut tilrettelse 20140203

        Catch ert As Exception
            ErrMessage = ert.ToString
        End Try
        Return Data
    End Function

    ''' <summary>
    ''' Splits the credentials out of the connect string and forwards the whole string as SConn.
    ''' </summary>
    Function JupiterGetVal(Connect As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As Object 'Tilrettet 20130822
        Dim Username As String = ConnectGetUsername(Connect)
        Dim Password As String = ConnectGetPassword(Connect)
        Return JupiterGetVal(Connect, Username, Password, SelectString, Reload, MaxCacheTime, ErrMessage)
    End Function
    ''' <summary>
    ''' Reads a single value through dbJupiter3 in its "GetVal" mode rather than through
    ''' JupiterGetDataSet. It returns DBNull when there are no rows or when an exception occurs.
    ''' </summary>
    Function JupiterGetVal(SConn As String, Username As String, Password As String, SelectString As String, Reload As Boolean, MaxCacheTime As Integer, ByRef ErrMessage As String) As Object 'Tilrettet 20130822
        ' ErrMessage is cleared first, so a value read without problems never carries a message
        ' from an earlier call.
        ErrMessage = ""
        Dim Returnvalue As Object = DBNull.Value
        Try
            ' Reload and MaxCacheTime are passed to dbJupiter3 unchanged, so its caching is
            ' controlled by the same two arguments.
            Dim J3 As New dbJupiter3(SConn, Username, Password, SelectString, "GetVal", Reload, MaxCacheTime)
            J3.Read()
            ErrMessage = J3.ErrMessage
            Dim DT As DataTable = J3.DataTableRemoved()
            ' Only the first column of the first row is used; any further rows or columns are
            ' ignored.
            If DT.Rows.Count > 0 Then
                Returnvalue = DT.Rows(0).Item(0)
            End If
        Catch ert As Exception
            ErrMessage = ert.ToString
            ' Exceptions are logged with the code -2 as well as being returned as text in
            ' ErrMessage.
            ErrorLog.LogError(-2, ert)
        End Try
        Return Returnvalue
    End Function

End Module
