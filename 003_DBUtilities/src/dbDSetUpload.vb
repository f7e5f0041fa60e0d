Option Compare Text

Imports LogUtilities.ErrorLog

''' <summary>
''' Holds the parameters for uploading a DataSet into the DB
''' </summary>
''' <remarks>This code is taken from the old WebService that used to do uploads. 
''' Now uploads happen directly to the database and so we can do them without the Indiv class. 
''' The advantages are that we don't have to maintain code and the properties (versioning and cacheing) in indiv
''' </remarks>

Public Class dbDSetUpload

    Public Connect As String
    Public DBUsername As String
    Public DBPassword As String
    Public HasError As Boolean = False
    Public DataSet As System.Data.DataSet

    Sub New()
        DataSet = New System.Data.DataSet
    End Sub

    Sub New(Connect As String, DSet As DataSet)
        Me.Connect = Connect
        Me.DataSet = DSet
    End Sub

    Public Sub Upload(Optional ErrMessage As String = "")
        'This works with a self hosted Web Service that cannot be affected by FW changes. That is not working right now
        Try
            'Insert into the database
            If InStr(Me.Connect, "WS=", CompareMethod.Text) Then
                'It is a Web Service
                'connect via web service
                Dim WebService As New wwwDBServer.Service
                Dim URL As String = ""
                Dim DBName As String = ""
                Dim Domain As String = ""
                Dim UserName As String = ""
                Dim Password As String = ""
                Dim CrossDatabase As String = ""
                Dim WSUseThisConnectOnly As String = ""

                GetWS(Me.Connect, URL, DBName, UserName, Password, CrossDatabase, WSUseThisConnectOnly)

                WebService.Url = URL
                WebService.Proxy = System.Net.WebRequest.DefaultWebProxy
                WebService.Credentials = System.Net.CredentialCache.DefaultCredentials
                WebService.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials

                If UserName.Contains("\") Then
                    Dim DStrings() = UserName.Split(CChar("\"))
                    Domain = DStrings(0)
                    UserName = DStrings(1)
                    WebService.Credentials = New System.Net.NetworkCredential(UserName, Password, Domain)
                End If

                WebService.PutDS3(DBName, UserName, Password, CrossDatabase, Me.DataSet, ErrMessage)
            Else
                'It is the database directly
                PutDS3(Me.Connect, Me.DataSet, ErrMessage)
            End If

        Catch ex As Exception
            ErrMessage &= vbCrLf & vbCrLf & Me.DataSet.DataSetName & ": " & vbCrLf & ex.ToString
        Finally
            If ErrMessage <> "" Then Me.HasError = True
        End Try
    End Sub

    ''' <summary>
    ''' Adds/updates records in a database table based on the record in the dataset. 
    ''' The records are updated based on the primary keys.
    ''' </summary>
    ''' <param name="Connect">DB Connect to the database</param>
    ''' <param name="DS">The dataset coming in</param>

    Public Function PutDS3(ByVal Connect As String, ByVal DS As DataSet, ByRef ErrMessage As String) As Boolean

        For Each DTable As DataTable In DS.Tables
            Dim HasPrimes As Boolean = False
            If Not IsNothing(DTable.PrimaryKey) Then
                If DTable.PrimaryKey.Length > 0 Then
                    HasPrimes = True
                End If
            End If


            For Each DRow1 As DataRow In DTable.Rows
                'find the record in the database (use table.PrimaryKeys if necessary)
                Dim PKeys As String = ""
                If HasPrimes Then
                    For Each DCol As DataColumn In DTable.PrimaryKey
                        If PKeys <> "" Then PKeys &= " AND "
                        If DCol.DataType Is GetType(Guid) Then
                            PKeys &= DCol.ColumnName & " = '" & DRow1(DCol.ColumnName).ToString & "'"
                        ElseIf DCol.DataType Is GetType(Int16) OrElse DCol.DataType Is GetType(Int32) OrElse DCol.DataType Is GetType(Int64) Then
                            PKeys &= DCol.ColumnName & " = " & DRow1(DCol.ColumnName).ToString
                        ElseIf DCol.DataType Is GetType(String) Then
                            PKeys &= DCol.ColumnName & " = '" & DRow1(DCol.ColumnName).ToString.Replace("'", "''") & "'"
                        End If
                    Next DCol
                End If

                Dim DTable2 As New dbTable(Connect, "SELECT * FROM " & DTable.TableName & " WHERE " & PKeys, DTable.TableName, False, True, ErrMessage, Nothing)
                Dim DRow2 As DataRow
                Dim RowUpdated As Boolean = False
                If DTable2.RowCount > 0 Then
                    DRow2 = DTable2.DataTable.Rows(0)
                    'Overwrite with changes
                    RowUpdated = Me.RowUpdated(DRow1, DRow2, False)
                    If RowUpdated Then
                        CopyDataRow(DRow1, DRow2, False)
                    End If
                Else
                    'insert the record
                    DRow2 = DTable2.DataTable.NewRow
                    CopyDataRow(DRow1, DRow2, False)
                    DTable2.DataTable.Rows.Add(DRow2)
                End If

                'Save the row using the dbTable object
                DTable2.Save(ErrMessage)
            Next DRow1
        Next DTable


        'Determine if there is an error or not
        If Not ErrMessage Is Nothing Then
            If ErrMessage.Length > 0 Then
                Return False
            End If
        End If

        Return True
    End Function

    Private Function RowUpdated(DRow1 As DataRow, DRow2 As DataRow, Optional OverwriteIfNull As Boolean = False) As Boolean
        'This routine checks to see if a datarow is different from an older version. By different,
        'is means that DRow1 is "Newer" than DRow2 and if DRow1 was older, it would have been skipped.
        Try
            If IsNothing(DRow1) OrElse IsNothing(DRow2) Then Return False

            Dim DTable1 As DataTable = DRow1.Table
            Dim DTable2 As DataTable = DRow2.Table
            Dim Index1 As Integer
            Dim Index2 As Integer
            'DRow2 is the data row that came in and was added to the database
            For Index1 = 0 To DTable1.Columns.Count - 1
                Index2 = DTable2.Columns.IndexOf(DTable1.Columns(Index1).ColumnName)
                If Index2 < 0 Then Continue For 'New column

                If DTable1.Columns(Index1).DataType.Name = "SqlGeometry" Then
                    'Skip
                    Continue For
                End If

                'Some columns should be skipped from processing even though the values may differ
                ' Fix 5785 Skip Status column. It causes recommits when saving back
                ' Fix 6316 Currently we only push out Pending(E), Active(A), Path(P), Inactive(I), Temporary(T) records. So it will be either 
                '          Pending or Active or Inactive. On the PmPushEngine side and GeoGIS paged edit side we check if the soure record is 
                '          Pending or Inactive or Active. If it is Inactive we do an Insert into the GeoGIS ParcelHist table, but DO NO UPDATE the
                '          GeoGIS Parcel table. Assumption is that if the source was Inactive then the target is already Inactive. So we do not need to
                '          consider the case where the target is Active and we need to mark it as Inacive. But we also need to take care of the case
                '          where the user changes the parcel on the standalone PmViewer and the target is Active and needs to be changed to Inactive.
                '          Note that personal parcels/inactive parcels are NEVER pushed back to GeoGIS even if they are Active - they can be modified on PmViewer 
                '          too, but they are not marked as Inactive - we need to exclude these from pushing back to PmViewer in dbDSet) 

                If DTable1.Columns(Index1).ColumnName = "LinkId" OrElse
                   DTable1.Columns(Index1).ColumnName = "Status" OrElse
                   DTable1.Columns(Index1).ColumnName = "Geom" OrElse
                   DTable1.Columns(Index1).ColumnName = "InsertUserId" OrElse
                   DTable1.Columns(Index1).ColumnName = "InsertDate" OrElse
                   DTable1.Columns(Index1).ColumnName = "UpdateUserId" OrElse
                   DTable1.Columns(Index1).ColumnName = "UpdateDate" OrElse
                   DTable1.Columns(Index1).ColumnName = "DataSourceId" Then
                    Continue For
                End If

                If IsDBNull(DRow1(Index1)) And IsDBNull(DRow2(Index2)) Then
                    'Skip to the next field
                    Continue For
                End If

                If IsDBNull(DRow1(Index1)) And Not IsDBNull(DRow2(Index2)) Then
                    'Was db null before but then got filled with data, return that it changed
                    If OverwriteIfNull = False Then
                        'Quit
                    ElseIf TypeOf DRow2(Index2) Is String Then
                        If DRow2(Index2) <> "" Then Return True
                    ElseIf TypeOf DRow2(Index2) Is DateTime Then
                        If DRow2(Index2) <> #1/1/1900# Then Return True
                    ElseIf TypeOf DRow2(Index2) Is Boolean Then
                        If CBool(DRow2(Index2)) Then Return True
                    Else
                        Return True
                    End If
                ElseIf Not IsDBNull(DRow1(Index1)) And IsDBNull(DRow2(Index2)) Then
                    If TypeOf DRow1(Index1) Is String Then
                        If DRow1(Index1) <> "" Then Return True
                    ElseIf TypeOf DRow1(Index1) Is DateTime Then
                        If DRow1(Index1) <> #1/1/1900# Then Return True
                    ElseIf TypeOf DRow1(Index1) Is Boolean Then
                        If CBool(DRow1(Index1)) Then Return True
                    Else
                        Return True
                    End If
                ElseIf DTable1.Columns(Index1).DataType.Name = "DateTime" Then
                    'Special dates are used in this program for "blank" dates.
                    'Null dates are "blank" and are equal to 1/1/1900, so check them too
                    If DRow1(Index1) < #1/1/1900# And DRow2(Index2) > #1/1/1900# Then
                        Return True
                    ElseIf DRow1(Index1) > #1/1/1900# And DRow2(Index2) < #1/1/1900# Then
                        Return True
                    End If
                ElseIf Index2 > -1 AndAlso DRow1(Index1) <> DRow2(Index2) Then
                    'If the value is differnt...
                    If TypeOf DRow1(Index1) Is Single OrElse TypeOf DRow1(Index1) Is Double Then
                        'Comparing floating point variables is not always reliable and may go back and forth. 
                        'If the difference is really big, then return True. If not, ignore.
                        If Math.Abs(DRow2(Index2) - DRow1(Index1)) > 0.0011 Then
                            'Values differ by more than the tolerance
                            Return True
                        End If
                    Else
                        'It was different but you can't compare them with math
                        'The change is that the value switched from whatever it used to be
                        ' to what it is now .. which might be blank or null. So obviously it changed.
                        Return True
                    End If
                End If
            Next Index1

            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

End Class
