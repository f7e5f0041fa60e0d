Option Compare Text

Imports Utilities

Partial Public Module dbJupiter

    ''' <summary>
    ''' Brug en boreholeno til at udregne et DGU-nr
    ''' </summary>
    ''' <param name="boreholeno">En boringsnummerstreng - f.eks. "1.256a"</param>
    ''' <returns>DGU-Nummer formateret til DB</returns>
    ''' <remarks>Denne rutine reagerer måske sjovt på at modtage en streng a la "1.1.37a". Skal det være muligt?</remarks>
    Public Function JupiterDGUNr(ByVal boreholeno As String) As Object
        Try
            ' Input without a dot, or any exception, returns DBNull.
            JupiterDGUNr = DBNull.Value
            Dim noBorn As String
            Dim noPunkt As String
            Dim noBogstav As String
            Dim noPointPos As Integer = InStr(boreholeno, ".")

            If noPointPos > 0 Then
                noBorn = Trim(Mid(boreholeno, 1, noPointPos - 1))
                noPunkt = Trim(Mid(boreholeno, noPointPos + 1))
                ' The last character is treated as a letter suffix only if it is not numeric, e.g.
                ' "1.256a" gives "a" and "1.256" gives "".
                noBogstav = Mid(noPunkt, Len(noPunkt))
                If IsNumeric(noBorn) Then
                    ' Val drops leading zeros before padding, so "001" and "1" give the same
                    ' identifier.
                    noBorn = Val(noBorn)
                End If
                If IsNumeric(noBogstav) Then
                    noBogstav = ""
                Else
                    noPunkt = Mid(noPunkt, 1, Len(noPunkt) - 1)
                End If
                If IsNumeric(noPunkt) Then
                    noPunkt = Val(noPunkt)
                End If
                Return Utilities.Strings.rpad(noBorn, 3) & "." & Utilities.Strings.rpad(noPunkt, 5) & noBogstav
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Utilities.ErrorLog.LogError(LogUtilities.FileResourceType.OtherResource, ex)
        End Try
    End Function

    ''' <summary>
    ''' Check if original data has been changed in B5 since this edit was loaded in J5.
    ''' Important - B5 should be the current data set and that J5 contains the original data (original data is not compared with the current data in J5).
    ''' </summary>
    ''' <param name="DSetGeus"></param>
    ''' <param name="DRow">Datarow in j5 containing original data</param>
    ''' <param name="ErrMessage">If errors occur then an error message is returned. If empty - no errors</param>
    ''' <returns></returns>
    Private Function OriginalDataIsValid(ByRef DSetGeus As DataSet, ByRef DRow As DataRow, ByRef ErrMessage As String) As Boolean
        Dim DTable As DataTable = DSetGeus.Tables(0)
        Try
            Dim row As DataRow
            'Assume no update errors
            Dim DataHasChanged As Boolean = False
            'Compare original data with tableedits data

            If DTable.Rows.Count = 0 Then
                DataHasChanged = False
            ElseIf DTable.Rows.Count = 1 Then
                row = DTable.Rows(0)
                'Skip updateuser, updatedate, insertuser, insertdate
                For n As Integer = 0 To DTable.Columns.Count - 1
                    If DTable.Columns(n).ColumnName = "UPDATEDATE" Then
                        'Use original table updatedate for comparison with updatedate in DSetGeus and also assign this value to the updated datarow
                        DRow("UPDATEDATE") = row("UPDATEDATE")
                    ElseIf DTable.Columns(n).ColumnName = "INSERTDATE" Then
                        'Use original table insertdate for comparison with insertdate in DSetGeus and also assign this value to the updated datarow
                        DRow("INSERTDATE") = row("INSERTDATE")
                    Else
                        ' User columns are never compared, so another user's edit is seen only
                        ' through the data columns.
                        If DTable.Columns(n).ColumnName = "UPDATEUSER" Or DTable.Columns(n).ColumnName = "INSERTUSER" Then
                            'Go to next column
                        Else
                            ' Reading the Original version needs DRow to have one, so it must come
                            ' from a loaded row, not a newly added one. Two DBNulls count as
                            ' equal, and exactly one DBNull counts as a change.
                            If IsDBNull(row.Item(n)) And IsDBNull(DRow(DTable.Columns(n).ColumnName, DataRowVersion.Original)) Then
                                'Go to next column
                            ElseIf IsDBNull(row.Item(n)) And Not IsDBNull(DRow(DTable.Columns(n).ColumnName, DataRowVersion.Original)) Then
                                DataHasChanged = True
                                Exit For
                            ElseIf Not IsDBNull(row.Item(n)) And IsDBNull(DRow(DTable.Columns(n).ColumnName, DataRowVersion.Original)) Then
                                DataHasChanged = True
                                Exit For
                            Else
                                ' With Option Compare Text this late-bound comparison of two
                                ' strings ignores case. Only when it finds a difference are the
                                ' values compared again, as text with line breaks removed.
                                If row.Item(n) <> DRow(DTable.Columns(n).ColumnName, DataRowVersion.Original) Then
                                    Dim tabelValue As String = row.Item(n).ToString
                                    Dim geusValue As String = DRow(DTable.Columns(n).ColumnName, DataRowVersion.Original).ToString
                                    Utilities.Strings.change(tabelValue, vbCrLf, "")
                                    Utilities.Strings.change(tabelValue, vbCr, "")
                                    Utilities.Strings.change(tabelValue, vbLf, "")
                                    Utilities.Strings.change(geusValue, vbCrLf, "")
                                    Utilities.Strings.change(geusValue, vbCr, "")
                                    Utilities.Strings.change(geusValue, vbLf, "")
                                    'Compare the two values ignoring linefeed characters
                                    If tabelValue <> geusValue Then
                                        DataHasChanged = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next n
            End If
            If DataHasChanged Then
                ' RowError marks this row so the caller can find which rows were refused.
                DRow.RowError = "Der kunne ikke opdateres fordi data i Jupiter er ændret. Vælg Opfrisk Data og indtast rettelserne igen."
                If ErrMessage = "" Then
                    ErrMessage = "Der kunne ikke opdateres fordi data i Jupiter er ændret. Vælg Opfrisk Data og indtast rettelserne igen."
                Else
                    ' Full messages are added only while the text is under 1024 characters; after
                    ' that each failed row adds just ".".
                    If ErrMessage.Length < 1024 Then
                        ErrMessage = ErrMessage & vbCrLf & "Der kunne ikke opdateres fordi data i Jupiter er ændret. Vælg Opfrisk Data og indtast rettelserne igen."
                    Else
                        ErrMessage = ErrMessage & "."
                    End If
                End If
                Return False
            End If
            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function

    Private Function RowString(ByVal DRow As DataRow, Optional ByVal Version As DataRowVersion = DataRowVersion.Current) As String
        Dim DTable As DataTable = DRow.Table
        Dim columncount As Integer
        RowString = ""
        columncount = DTable.Columns.Count
        ' At most 5 columns of up to 40 characters each, so at most 5*40 + 4*2 = 208 characters.
        If columncount > 5 Then columncount = 5
        For n As Integer = 0 To columncount - 1
            If RowString <> "" Then
                RowString &= ", "
            End If
            RowString &= Mid(Utilities.Strings.nz(DRow.Item(n, Version).ToString, "null"), 1, 40)
        Next n
    End Function

End Module
