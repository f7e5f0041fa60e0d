Option Compare Text

Imports DBUtilities
Imports LogUtilities
Imports Utilities.Strings

Imports System.Data


Public Class JarDataSet2

    Public ConnectData As String
    Public DSet As DataSet
    Public LokaliteterDataTable As dbTable
    Public LokaliteterDataTab As DataTable
    Public LokalitetFladerDataTable As dbTable
    Public LokalitetFladerDataTab As DataTable
    Public ProjekterDataTable As dbTable
    Public ProjekterDataTab As DataTable
    Public ProjektFaserDataTable As dbTable
    Public ProjektFaserDataTab As DataTable
    Public ProjektFaseFladerDataTable As dbTable
    Public ProjektFaseFladerDataTab As DataTable

    Public Sub New(ConnectData As String,
                   ByVal SearchString As String)
        '** Inddataler valgte sager til dataset
        Dim SQLstring As String
        Dim WhereString As String = ""
        Dim Haps As String = ""

        Try
            '** Tag kun data efter ":"
            change(SearchString, """", "'")
            change(SearchString, "''", "'")
            Dim i As Integer = InStr(SearchString, ":")
            If i > 0 Then SearchString = Trim(Mid(SearchString, i + 1))

            '** Splejs WhereString
            If InStr(SearchString, "=") > 0 Or
               InStr(SearchString, " LIKE ") > 0 Or
               InStr(SearchString, " IN ") > 0 Then
                WhereString = SearchString
            Else
                If InStr(SearchString, "*") > 0 Or
                   InStr(SearchString, "%") > 0 Then
                    WhereString = " Lokalitet LIKE '" + SearchString + "' "
                ElseIf InStr(SearchString, "','") > 0 Or
                       InStr(SearchString, "', '") > 0 Then
                    WhereString = " Lokalitet IN (" + SearchString + ")"
                Else
                    WhereString = " Lokalitet = '" + SearchString + "'"
                End If

            End If
            change(WhereString, "''", "'")

            Me.ConnectData = ConnectData
            DSet = New DataSet

            '** Inddataer JAR Lokaliteter
            SQLstring = "SELECT DORROTIA.CALRAVAN_JAR_Lokalitet.* " +
                        "FROM DORROTIA.CALRAVAN_JAR_Lokalitet " +
                        "WHERE " + WhereString +
                        "ORDER BY Lokalitet"

            LokaliteterDataTable = New dbTable(ConnectData, SQLstring, "Lokaliteter", True, False, Haps, Nothing)
            LokaliteterDataTab = LokaliteterDataTable.DataTable
            If IsNothing(LokaliteterDataTab) Then Exit Try
            DSet.Tables.Add(LokaliteterDataTab)

            '** Inddataer JAR LokalitetsFlader
            SQLstring = "SELECT DORROTIA.CALRAVAN_JAR_LokalitetFlade.* " +
                        "FROM DORROTIA.CALRAVAN_JAR_LokalitetFlade " +
                        "WHERE " + WhereString +
                        "ORDER BY Lokalitet, FladeType"

            LokalitetFladerDataTable = New dbTable(ConnectData, SQLstring, "LokalitetFlader", True, False, Haps, Nothing)
            LokalitetFladerDataTab = LokalitetFladerDataTable.DataTable
            DSet.Tables.Add(LokalitetFladerDataTab)

            '** Inddataer JAR Projekter
            SQLstring = "SELECT DORROTIA.CALRAVAN_JAR_Projekt.* " +
                        "FROM DORROTIA.CALRAVAN_JAR_Projekt " +
                        "WHERE " + WhereString +
                        "ORDER BY Lokalitet, ProjektType"

            ProjekterDataTable = New dbTable(ConnectData, SQLstring, "Projekter", True, False, Haps, Nothing)
            ProjekterDataTab = ProjekterDataTable.DataTable
            DSet.Tables.Add(ProjekterDataTab)

            '** Inddataer JAR Projektfaser
            SQLstring = "SELECT DORROTIA.CALRAVAN_JAR_Fase.* " +
                        "FROM DORROTIA.CALRAVAN_JAR_Fase " +
                        "WHERE " + WhereString +
                        "ORDER BY Lokalitet, FaseType"

            ProjektFaserDataTable = New dbTable(ConnectData, SQLstring, "Projektfaser", True, False, Haps, Nothing)
            ProjektFaserDataTab = ProjektFaserDataTable.DataTable
            DSet.Tables.Add(ProjektFaserDataTab)

            '** Inddataer JAR Faseflader
            SQLstring = "SELECT DORROTIA.CALRAVAN_JAR_FaseFlade.* " +
                        "FROM DORROTIA.CALRAVAN_JAR_FaseFlade " +
                        "WHERE " + WhereString +
                        "ORDER BY Lokalitet, FladeType"

            ProjektFaseFladerDataTable = New dbTable(ConnectData, SQLstring, "ProjektFaseFlader", True, False, Haps, Nothing)
            ProjektFaseFladerDataTab = ProjektFaseFladerDataTable.DataTable
            DSet.Tables.Add(ProjektFaseFladerDataTab)

            '** Opret relationer
            DSet.Relations.Add("LokaliteterFlader", LokaliteterDataTab.Columns("Lokalitet"),
                                LokalitetFladerDataTab.Columns("Lokalitet"), False)
            DSet.Relations.Add("LokaliteterProjekter", LokaliteterDataTab.Columns("Lokalitet"),
                                ProjekterDataTab.Columns("Lokalitet"), False)
            DSet.Relations.Add("LokaliteterProjektFaser", LokaliteterDataTab.Columns("Lokalitet"),
                                ProjektFaserDataTab.Columns("Lokalitet"), False)
            DSet.Relations.Add("ProjekterProjektFaser", ProjekterDataTab.Columns("ProjektId"),
                               ProjektFaserDataTab.Columns("ProjektId"), False)
            DSet.Relations.Add("ProjektFaserFlader", ProjektFaserDataTab.Columns("FaseId"),
                               ProjektFaseFladerDataTab.Columns("FaseId"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

End Class
