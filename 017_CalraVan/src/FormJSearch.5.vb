' Turns text typed into a search form into pieces of a SQL WHERE clause and runs the resulting
' query. Helpers split comma-separated input into quoted SQL value lists, put borehole numbers
' into a fixed-width form, read two coordinate pairs from text in brackets, and add AND joiners
' between conditions. bExecute_Click passes the finished SQL, with DB, PageId and the chosen
' export, to the main form's OpenPage. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports System
Imports Telerik.WinControls.UI

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' An empty clause gives back an empty string, so the first condition gets no leading AND.
    ''' Otherwise a line break and " AND " are added so the caller can append the next condition
    ''' directly.
    ''' </summary>
    Private Function GetAND(ByVal WSQL As String) As String
        Try
            If WSQL = "" Then
                GetAND = ""
            Else
                GetAND = WSQL & vbCrLf & " AND "
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            GetAND = ""
        End Try
    End Function
    Private Function GetDGUNrList() As String
        Try
            Dim S As String

            ' The selected plant id goes into the SQL text as it is, without quotes.
            Dim SQL As String = "SELECT DRWPLANTINTAKE.BOREHOLENO FROM DRWPLANTINTAKE WHERE DRWPLANTINTAKE.PlantId = " & DRWPlantList.SelectedValue & " ORDER BY DRWPLANTINTAKE.BOREHOLENO"
            Dim DBT As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, SQL, "Borehole", True, False, "", Nothing)
            Dim DT As DataTable = DBT.DataTable

            ' When the table is Nothing, nothing is assigned, so the function returns Nothing
            ' rather than an empty string.
            If Not DT Is Nothing Then

                Dim Nrs As String = ""
                For Each row As Object In DT.Rows
                    If Nrs <> "" Then Nrs = Nrs & ","
                    Nrs = Nrs + row("BoreholeNo")
                Next

                ' The one-argument overload then pads and quotes each borehole number in the
                ' joined list.
                GetDGUNrList = GetDGUNrList(Nrs)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            GetDGUNrList = ""
        End Try
    End Function
    Private Function GetDGUNrList(ByVal fldv As String) As String
        Try
            Dim S As String
            Dim Nrs() As String
            Dim StrValues As String = ""

            GetDGUNrList = ""

            S = (fldv)
            ' Empty input splits into one empty element, which comes out as '' after GetDGUNr and
            ' QuoteLiteral.
            Nrs = S.Split(",")
            For I = 0 To Nrs.Length - 1
                S = Nrs(I)
                S = GetDGUNr(S)
                S = QuoteLiteral(S)

                If StrValues <> "" Then StrValues = StrValues & ","

                StrValues = StrValues & S
            Next
            Return StrValues
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return ""
        End Try
    End Function
    Private Function GetStringList(ByVal fldv As String) As String
        Try
            Dim S As String
            Dim Strngs() As String
            Dim StrValues As String = ""

            GetStringList = ""

            S = (fldv)
            Strngs = S.Split(",")
            For I = 0 To Strngs.Length - 1
                S = Trim(Strngs(I))
                ' Blank entries and a lone quote are skipped, so "a, ,b" yields 'a','b'.
                If S <> "" AndAlso S <> "'" Then
                    S = QuoteLiteral(S)
                    If StrValues <> "" Then StrValues = StrValues & ","
                    StrValues = StrValues & S
                End If
            Next
            Return StrValues
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return ""
        End Try
    End Function
    Private Function GetIntegerList(ByVal fldv As String) As String
        Try
            Dim S As String
            Dim Strngs() As String
            Dim StrValues As String = ""

            GetIntegerList = ""
            Utilities.Strings.change(fldv, "'", "")
            S = (fldv)
            Strngs = S.Split(",")
            For I = 0 To Strngs.Length - 1
                S = Trim(Strngs(I))
                If S <> "" AndAlso S <> "'" Then
                    ' Integer values are quoted as well, so "5,7" gives '5','7'.
                    S = QuoteLiteral(S)
                    If StrValues <> "" Then StrValues = StrValues & ","
                    StrValues = StrValues & S
                End If
            Next
            Return StrValues
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' At most one quote is stripped from each end, then any inner quotes are doubled. For example,
    ''' 'abc' gives 'abc', O'Neil gives 'O''Neil', and a lone ' gives ''.
    ''' </summary>
    Private Function QuoteLiteral(ByVal S As String) As String
        If S.StartsWith("'") Then S = S.Substring(1)
        If S.EndsWith("'") Then S = S.Substring(0, S.Length - 1)
        Return "'" & S.Replace("'", "''") & "'"
    End Function
    Private Function GetParameters(ByVal Text As String) As String
        Try
            Dim I As Integer
            ' Everything up to the first colon is treated as a label and dropped, so "Nr:1,2"
            ' leaves "1,2".
            I = InStr(Text, ":")
            If I > 0 Then Text = Mid(Text, I + 1)
            Utilities.Strings.change(Text, ";", ",")
            Utilities.Strings.change(Text, ", ", ",")
            Utilities.Strings.change(Text, " ,", ",")
            Return Text
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return ""
        End Try
    End Function
    Private Function GetDGUNr(ByVal fldv As String) As String
        Dim I As Integer
        ' Text without a dot is returned unchanged. Otherwise the area and borehole parts are
        ' padded to 3 and 5 characters with rpad. A trailing non-digit on the borehole part is cut
        ' off before padding and added back after it, so "12.5A" keeps "A" at the end, while
        ' "12.34" keeps its last digit inside the padded part.
        I = InStr(fldv, ".")
        If I > 0 Then
            Dim AreaNr As Object = Trim(Mid(fldv, 1, I - 1))
            Dim BoreholeNr As Object = Trim(Mid(fldv, I + 1))
            Dim T As Object = Mid(BoreholeNr, Len(BoreholeNr))
            If IsNumeric(T) Then
                T = ""
            Else
                BoreholeNr = Mid(BoreholeNr, 1, Len(BoreholeNr) - 1)
            End If
            fldv = Utilities.Strings.rpad(AreaNr, 3) + "." + Utilities.Strings.rpad(BoreholeNr, 5) + T
        End If
        Return fldv
    End Function

    ''' <summary>
    ''' Expects two bracketed groups of the form "x y", so "(10 20) (30 40)" gives X1=10, Y1=20,
    ''' X2=30, Y2=40. A group without two parts leaves its ByRef values as passed in, and any
    ''' exception is swallowed, keeping whatever was already assigned.
    ''' </summary>
    Private Sub GetCoordinates(ByVal Strg As String, ByRef X1 As Double, ByRef Y1 As Double, ByRef X2 As Double, ByRef Y2 As Double)
        Try
            Dim SX2 As String
            Dim S As String
            Dim Xs() As String
            Dim I As Integer, J As Integer
            Utilities.Strings.change(Strg, " (", "(")
            Utilities.Strings.change(Strg, ") ", ")")
            Utilities.Strings.change(Strg, "  ", " ")
            Utilities.Strings.change(Strg, ",", ".")

            I = InStr(Strg, "(")
            J = InStr(Strg, ")")
            S = Mid(Strg, I + 1, J - I - 1)
            ' The second search starts after the first closing bracket, so it finds the second
            ' group.
            I = InStr(J + 1, Strg, "(")
            J = InStr(J + 1, Strg, ")")
            SX2 = Mid(Strg, I + 1, J - I - 1)

            Xs = S.Split(" ")
            If Xs.Length > 1 Then
                ' Val reads the leading number with a period as the decimal point and gives 0 for
                ' text that is not numeric.
                X1 = Val(Xs(0))
                Y1 = Val(Xs(1))
            End If
            Xs = SX2.Split(" ")
            If Xs.Length > 1 Then
                X2 = Val(Xs(0))
                Y2 = Val(Xs(1))
            End If
        Catch

        End Try
    End Sub
    Private Sub bExecute_Click(sender As Object, e As EventArgs) Handles bExecute.Click
        Try

            ' The built condition is kept in SQL, and any exception from building or opening the
            ' page is ignored.
            SQL = WSQL()
            GlobalSettings.cFormMain.OpenPage(DB, PageId, ExportList.SelectedValue, SQL, False, False)
        Catch
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' A form with no parent closes itself. A docked form closes its hosting HostWindow
        ' instead.
        If IsNothing(Parent) Then
            Close()
            Exit Sub
        End If
        CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()

    End Sub
End Class
