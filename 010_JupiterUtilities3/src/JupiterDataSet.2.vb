' Turns a list of plant or locality keys into a comma-separated list of quoted, brace-wrapped
' GUIDs by querying DRWPlant or Locality through dbTable. Each loader cleans its key list, stores
' it back on the data set, runs an IN query and appends each non-null Guid to PlantList or
' LocalityList. If the query reports an error, the target list becomes one newly generated GUID
' and HasError is set.
Option Compare Text
Imports DBUtilities
Imports LogUtilities.LogFile
Imports Utilities.Strings
''' <summary>
''' Data set class specific to Jupiter.  Contains database connection strings and parameters
''' Also DBUtilities.dbtable tables and Datatable data members for various Jupiter media data tables and views
''' </summary>
''' <remarks></remarks>
Partial Public Class JupiterDataSet


    ''' <summary>
    ''' Input a list of PlantID key values and
    ''' Return a Plant guid list
    ''' </summary>
    ''' <param name="PlantIdList"></param>
    ''' <remarks></remarks>
    Public Sub LoadPlantList(Optional ByVal PlantIdList As String = "")
        Dim sql, temp As String
        Dim i As Integer

        sql = ""
        temp = ""
        Try
            sql = nz(PlantIdList, Me.PlantIdList)
            ' Anything up to and including the first colon is treated as a label and dropped, so
            ' "Plants: 1,2" becomes "1,2".
            i = InStr(sql, ":")
            If i > 0 Then
                sql = Trim$(Mid$(sql, i + 1))
            End If
            change(sql, ", ", ",")
            change(sql, " ,", ",")
            Me.PlantIdList = sql
            ' The cleaned list is stored before this check, so an empty input also empties the
            ' stored list.
            If Me.PlantIdList = "" Then Exit Sub
            DrwplantDataTable = New dbTable(ConnectData,
                "SELECT DRWPlant.Guid FROM DRWPlant" &
                " WHERE (DRWPlant.PlantId IN (" & FormatPlantIdValues(Me.PlantIdList) & "))" &
                " ORDER BY DRWPlant.PlantId", "DRWPlant", True, 0, False, temp, Nothing)
            If temp <> "" Then
                ' A new random GUID keeps the list non-empty, so a later IN filter built from it
                ' should match no rows.
                PlantList = "'{" & System.Guid.NewGuid.ToString & "}'"
                MsgBox("LoadPlantList:" & vbCrLf & vbCrLf & temp)
                HasError = True
                Exit Sub
            End If
            DrwplantDataTab = DrwplantDataTable.DataTable
            ' Guids are appended to whatever PlantList already holds, each as '{guid}' with a
            ' comma between entries.
            For Each id In DrwplantDataTab.Rows
                If Not IsDBNull(id("Guid")) Then
                    If PlantList <> "" Then
                        PlantList = PlantList & ","
                    End If
                    PlantList = PlantList & "'{" & id("Guid").ToString & "}'"
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the IN clause values. Numbers stay bare and everything else is single-quoted with
    ''' embedded quotes doubled. For example, 12, 'A''B', x'y gives 12,'A''B','x''y'. The list is
    ''' split on every comma, including commas inside quotes.
    ''' </summary>
    Private Shared Function FormatPlantIdValues(ByVal idList As String) As String
        Dim parts() As String = idList.Split(","c)
        Dim number As Decimal
        For k As Integer = 0 To parts.Length - 1
            Dim v As String = Trim(parts(k))
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                ' An already quoted value is unquoted and its doubled quotes are undone before it
                ' is quoted again, so it is not escaped twice.
                v = v.Substring(1, v.Length - 2).Replace("''", "'")
                parts(k) = "'" & v.Replace("'", "''") & "'"
            ElseIf Decimal.TryParse(v, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint,
                                    Globalization.CultureInfo.InvariantCulture, number) Then
                parts(k) = v
            Else
                parts(k) = "'" & v.Replace("'", "''") & "'"
            End If
        Next
        Return String.Join(",", parts)
    End Function

    ''' <summary>
    ''' Input a list of one or more LocalityNo key values and
    ''' Return a Collection Locality guid list
    ''' </summary>
    ''' <param name="LocalityNoList"></param>
    ''' <remarks></remarks>
    Public Sub LoadLocalityList(Optional ByVal LocalityNoList As String = "")
        Dim sql, temp As String
        Dim i As Integer
        Dim idlist() As String
        Dim idString As String

        sql = ""
        temp = ""
        Try
            sql = nz(LocalityNoList, Me.LocalityNoList)
            i = InStr(sql, ":")
            If i > 0 Then
                sql = Trim$(Mid$(sql, i + 1))
            End If
            'Remove leading and trailing spaces and single quotes before analyzing the string
            idlist = sql.Split(CChar(","))
            Me.LocalityNoList = ""
            For Each idString In idlist
                idString = Trim(idString)
                change(idString, "'", "")
                idString = Trim(idString)
                If Me.LocalityNoList <> "" Then Me.LocalityNoList &= ","
                Me.LocalityNoList &= "'" & idString & "'"
            Next
            ' This test reads the parameter, not the rebuilt Me.LocalityNoList.
            If LocalityNoList = "" Then Exit Sub
            LocalityDataTable = New dbTable(ConnectData,
                "SELECT Locality.Guid FROM Locality" &
                " WHERE (Locality.LocalityIdent IN (" & Me.LocalityNoList & "))" &
                " ORDER BY Locality.LocalityIdent", "Locality", True, 0, False, temp, Nothing)
            If temp <> "" Then
                LocalityList = "'{" & System.Guid.NewGuid.ToString & "}'"
                MsgBox("LoadLocalityList:" & vbCrLf & vbCrLf & temp)
                HasError = True
                Exit Sub
            End If
            LocalityDataTab = LocalityDataTable.DataTable
            For Each id In LocalityDataTab.Rows
                If Not IsDBNull(id("Guid")) Then
                    If LocalityList <> "" Then
                        LocalityList = LocalityList & ","
                    End If
                    LocalityList = LocalityList & "'{" & id("Guid").ToString & "}'"
                End If
            Next
            ' If keys were given but no row matched, a new random GUID is used so that dependent
            ' filters still get a value that matches nothing.
            If Me.LocalityNoList <> "" AndAlso LocalityList = "" Then
                LocalityList = "'{" & System.Guid.NewGuid.ToString & "}'"
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
'End of JupiterDataSet.vb
