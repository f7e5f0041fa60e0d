Option Compare Text

Imports System.IO
Imports LogUtilities.ErrorLog
Imports Utilities

''' <summary>
''' Handles the lifetime of stored datasets in the cache. 
''' The cache overall will be shared among all users of a single machine.
''' </summary>

Public Class dbCache
    Private CacheList As String 'The name of the cache list file for the machine
    Private CachePath As String 'The path where the cache lives
    Private CacheDataSet As DataSet 'The cacheList that contains metadata for the cached files
    Private MaxCacheTime As Integer = 24 * 60 / 3 'maximum age of a cached dataset in minutes

    'Constructor
    Sub New()
        CacheDataSet = New System.Data.DataSet
        CachePath = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), "CalraVan\Cache")
        CacheInit()
    End Sub

    ''' <summary>
    ''' Ensures the cache is set up and loads into memory
    ''' </summary>

    Private Sub CacheInit()
        Try

            'exit if the cachelist has already been initialized
            If CacheDataSet.Tables.Count > 0 Then Exit Sub

            Dim CacheList As String

            'define the cachepath 
            CacheList = IO.Path.Combine(CachePath, "CacheList.xml")

            Dim DIndex As Integer
            'load the list file if it exists
            While True
                If Dir(CacheList) = "" Then
                    'if the cachelist file doesn't exist, create the file
                    Try
                        If Not System.IO.Directory.Exists(CachePath) Then System.IO.Directory.CreateDirectory(CachePath)
                    Catch ex As Exception

                    End Try

                    'create a new dataset and save it, then exit
                    CacheDataSet.Tables.Clear()
                    CacheDataSet.Tables.Add("DSList")
                    CacheDataSet.Tables("DSList").Columns.Add("SQL", GetType(String))
                    CacheDataSet.Tables("DSList").Columns.Add("Filename", GetType(String))
                    CacheDataSet.Tables("DSList").Columns.Add("DT", GetType(Date))
                    CacheDataSet.WriteXml(CacheList, XmlWriteMode.WriteSchema)

                    Exit While
                Else
                    'if the list file exists, try to open it
                    If CacheDataSet.Tables.Count = 0 Then CacheDataSet.ReadXml(CacheList, XmlReadMode.ReadSchema)

                    'if the data was loaed, exit
                    If CacheDataSet.Tables.Count <> 0 Then Exit While

                    'if the data set wasn't loaded, kill the cache list file and try again...
                    Kill(CacheList)
                    Continue While
                End If
            End While

            'make sure the number of items in the cache is smaller than 400. If there are more than 400 files in the 
            'cache, delete the first ones (the oldest ones).
            While CacheDataSet.Tables(0).Rows.Count > 400
                Dim DRow As DataRow = CacheDataSet.Tables(0).Rows(0)
                CacheList = DRow("Filename")
                If Dir(CacheList) <> "" Then Kill(CacheList)
                DRow.Delete()
            End While

            'delete any cache files older than 7 days
            Dim FileList As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(CachePath, FileIO.SearchOption.SearchTopLevelOnly, "DS*.xml")
            For DIndex = 0 To FileList.Count - 1
                CacheList = FileList(DIndex)
                Dim DaysOld As Integer = Math.Abs(DateDiff(DateInterval.Day, Now, FileDateTime(FileList(DIndex))))
                If DaysOld > 7 Then
                    Kill(FileList(DIndex))
                End If
            Next
            FileList = Nothing

            'now check for cache entries that do not have files
            Dim FirstRow As Integer = 0
            Dim DRow2 As DataRow
            'need to restart the loop every time I delete a row, since storing the reference does not keep the row here
            While True
                For DIndex = FirstRow To CacheDataSet.Tables(0).Rows.Count - 1
                    DRow2 = CacheDataSet.Tables(0).Rows(DIndex)
                    CacheList = DRow2("Filename")
                    'does the file still exist?
                    If Dir(CacheList) = "" Then
                        'no, remove from cache list
                        DRow2.Delete()
                        FirstRow = DIndex
                        Continue While
                    End If
                Next DIndex
                Exit While
            End While

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a dataset if it already exists in the dbcache. Returns false if it does not. 
    ''' If a dataset is returned, a value for "TimeStamp" will also be set that returns the 
    ''' datetime at which the data was retrieved.
    ''' </summary>

    Public Function GetDataSet(ByVal SQLSelect As String, ByRef DSet As DataSet) As Boolean
        Dim BuildDataSet As New DataSet

        Try

            'strip out spaces and other unwanted characters from SQL string
            change(SQLSelect, "'", "¤")
            change(SQLSelect, vbCrLf, " ")
            remov(SQLSelect, " ")

            'find the dataset in the CacheList
            Dim DRows() As DataRow = Me.CacheDataSet.Tables("DSList").Select("SQL='" & SQLSelect & "'")

            'was it found?
            If DRows.Length = 0 Then
                Return False
            Else
                'yes, now check to see if the cache file is still within the maximum cache time
                Dim DRow As DataRow = DRows(0)
                If DateDiff(DateInterval.Minute, DRow("DT"), Now) < Me.MaxCacheTime Then
                    If Dir(DRow("Filename")) = "" Then
                        'no file
                        Return False
                    Else
                        'file exists. 
                        'read the dbcache file and return it
                        BuildDataSet.ReadXml(DRow("Filename"), XmlReadMode.ReadSchema)
                        DSet = BuildDataSet 'The data set now holds the answer to the SQL

                        'set extended properties with the time the data was cached
                        If DSet.ExtendedProperties.ContainsKey("TimeStamp") Then
                            DSet.ExtendedProperties("TimeStamp") = DRow("DT")
                        Else
                            DSet.ExtendedProperties.Add("TimeStamp", DRow("DT"))
                        End If

                        'Are there any rows?
                        If DSet.Tables(0).Rows.Count = 0 Then
                            Return False 'do not return the data set if there are no rows in it
                        Else
                            Return True
                        End If
                    End If
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Places the DSet indicated in the cache
    ''' </summary>

    Public Function PutDataSet(ByVal SQLSelect As String, ByVal DSet As DataSet) As Boolean
        Try

            'if nothing then set up the dbcache
            If IsNothing(Me.CacheDataSet) Or CacheDataSet.Tables.Count = 0 Then CacheInit()

            'make sure the number of items in the cache is smaller than 400. If there are more than 400 files in the 
            'cache, delete the first (the oldest one).
            While CacheDataSet.Tables(0).Rows.Count > 400
                Me.CacheDataSet.Tables(0).Rows(0).Delete()
                Me.CacheDataSet.AcceptChanges()
            End While

            'strip out spaces and other unwanted characters from SQL string
            change(SQLSelect, "'", "¤")
            change(SQLSelect, vbCrLf, " ")
            remov(SQLSelect, " ")

            'delete from the dbcache dataset if it already exists there
            Dim DRows() As DataRow = Me.CacheDataSet.Tables(0).Select("SQL='" & SQLSelect & "'")
            If DRows.Length = 0 Then
                'no previous record
            Else
                'previous record exists. Delete it
                DRows(0).Delete()
                Me.CacheDataSet.AcceptChanges()
            End If

            'add the dataset into the dbcache and add a new entry in the dbcache dataset
            Dim CPath As String
            Dim DRow As DataRow

            'create new filename
            CPath = IO.Path.Combine(Me.CachePath, "DS" & Format(Now, "yyMMdd_hhmmss_") & CInt(1000 * Rnd()) & ".xml")

            ' Start a new record
            DRow = Me.CacheDataSet.Tables(0).NewRow

            'add values into dbcache dataset
            DRow("SQL") = SQLSelect
            DRow("Filename") = CPath
            DRow("DT") = Now

            'create the cache file
            DSet.WriteXml(CPath, XmlWriteMode.WriteSchema)
            'add new row the dbcache dataset in memory
            Me.CacheDataSet.Tables(0).Rows.Add(DRow)

        Catch ex As Exception
            LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Writes the CacheList file and other clean up activities for the cache.
    ''' </summary>

    Public Function Close() As Boolean
        Try
            'write the cache list if it exists
            If FileExists(IO.Path.Combine(CachePath, "CacheList.xml")) Then
                Kill(IO.Path.Combine(CachePath, "CacheList.xml"))
            End If
            Me.CacheDataSet.WriteXml(IO.Path.Combine(Me.CachePath, "CacheList.xml"), XmlWriteMode.WriteSchema)


        Catch ex As Exception
            LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Clears the cache and cache list of all files
    ''' </summary>

    Public Function Clear()
        Try

            Dim CacheList As String

            'define the cachehandle 
            CacheList = IO.Path.Combine(CachePath, "CacheList.xml")

            Dim DIndex As Integer
            'delete the list file if it exists
            If Dir(CacheList) <> "" Then
                Kill(CacheList)
            End If

            ' delete any cache files
            Dim FileList As ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(CachePath, FileIO.SearchOption.SearchTopLevelOnly, "DS*.xml")
            For DIndex = 0 To FileList.Count - 1
                Kill(FileList(DIndex))
            Next
            FileList = Nothing

        Catch ex As Exception
            LogError(ex)
        End Try
    End Function

End Class
