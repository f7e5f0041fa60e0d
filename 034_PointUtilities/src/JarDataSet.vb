' Runs four SQL queries that share one WHERE clause built from the search string and loads each
' result through a dbTable into one DataSet. It then links the tables with DataRelations, so a
' Lokaliteter row can reach its GISFlader, Projekter and Projektfaser rows, and a Projekter row
' its Projektfaser rows. The Lokaliteter query runs first; if it yields no table, the constructor
' stops with the others unloaded. Option Compare Text makes the InStr tests on the search string
' case-insensitive, so " like " is recognised as well as " LIKE ".
Option Compare Text

Imports DBUtilities
Imports LogUtilities
Imports Utilities

''' <summary>
''' All work happens in the constructor. Callers read DSet or the public table fields afterwards.
''' </summary>
Public Class JarDataSet
    Public ConnectData As String
    Public DSet As DataSet

    ''' <summary>
    ''' Each pair keeps the dbTable that ran the query and the DataTable it produced. Only the
    ''' DataTable is added to DSet.
    ''' </summary>
    Public LokaliteterDataTable As dbTable
    Public LokaliteterDataTab As DataTable

    Public GISFladerDataTable As dbTable
    Public GISFladerDataTab As DataTable

    Public ProjekterDataTable As dbTable
    Public ProjekterDataTab As DataTable

    Public ProjektfaserDataTable As dbTable
    Public ProjektfaserDataTab As DataTable

    Public Sub New(
            ByVal ConnectData As String,
            ByVal SearchString As String)

        Try

            'SQL-tekst
            Dim SQLText As String
            Dim SQLTekstWhere As String = ""

            Dim ErrorText As String = ""

            ' The four WHERE forms are tested in this order. For example, "efv.kommune_id = X"
            ' contains "=" and is used as it stands. "101*" becomes ekstern_identifikation LIKE
            ' '101*'. "'101-1','101-2'" becomes IN ('101-1','101-2'). "101-1" becomes = '101-1'.
            ' Because the "=" test comes first, a wildcard value containing "=" is taken verbatim.
            If InStr(SearchString, "=") > 0 Or
                InStr(SearchString, " LIKE ") > 0 Or
                InStr(SearchString, " IN ") > 0 Then
                ' A caller-written condition is spliced into all four queries. It may therefore
                ' use only aliases that every query defines, such as tLokalitet, efv and
                ' klEllersGk.
                SQLTekstWhere = SearchString
            ElseIf InStr(SearchString, "*") > 0 Or InStr(SearchString, "%") > 0 Then
                SQLTekstWhere = " tLokalitet.ekstern_identifikation LIKE '" & SearchString & "' "
            ElseIf InStr(SearchString, "','") > 0 Or InStr(SearchString, "', '") > 0 Then
                ' Only the parentheses are added here, so the caller must supply the outer quotes
                ' of the list as well as the inner ones.
                SQLTekstWhere = " tLokalitet.ekstern_identifikation IN (" & SearchString & ")"
            Else
                SQLTekstWhere = " tLokalitet.ekstern_identifikation = '" & SearchString & "'"
            End If

            ' A value that arrives already quoted, e.g. 'ABC' at the last branch, ends up as
            ' ''ABC''. That doubled quote pair is the text handed to change here.
            change(SQLTekstWhere, "''", "'")

            Me.ConnectData = ConnectData
            ' Each instance gets a fresh DataSet, so nothing is shared between searches.
            DSet = New DataSet()

            '---------------- LOKALITETER ----------------
            '------------------------------------------------
            SQLText = ""
            ' Lokaliteter returns one row per matched Lokalitet, with address, postal code, status
            ' and municipality.
            SQLText &= "SELECT" & vbCrLf
            SQLText &= " efm.pkid AS UnikLokalitetId," & vbCrLf
            SQLText &= " tLokalitet.ekstern_identifikation AS Lokalitet," & vbCrLf
            SQLText &= " tBeskrivelse.ekstern_identifikation AS Beskrivelse," & vbCrLf
            SQLText &= " ea.vejnavn + ' ' + ea.hus_nr AS Adresse1," & vbCrLf
            SQLText &= " ea.sup_adresse AS Adresse2," & vbCrLf
            SQLText &= " RePostnr.Postnr," & vbCrLf
            SQLText &= " RePostnr.Postby AS Bynavn," & vbCrLf
            SQLText &= " ELStatus.kode AS Status," & vbCrLf
            SQLText &= " ELStatus.tekst AS StatusBeskrivelse," & vbCrLf
            SQLText &= " efm.registreringsdato AS RegDato," & vbCrLf
            SQLText &= " Elkommune.kode AS Kommunenr," & vbCrLf
            SQLText &= " Elkommune.tekst AS Kommune" & vbCrLf
            SQLText &= "FROM" & vbCrLf
            SQLText &= "  e_forurening_master AS efm INNER JOIN" & vbCrLf
            ' The address joins are LEFT OUTER, so a Lokalitet without an address row is still
            ' returned, with NULL Adresse1, Adresse2, Postnr and Bynavn. The fixed kode_id limits
            ' rfa to one kind of address link.
            SQLText &= "  e_forurening_version AS efv ON efm.pkid = efv.forurening_id LEFT OUTER JOIN" & vbCrLf
            SQLText &= "  r_forurening_adresse AS rfa ON rfa.forurening_id = efv.pkid AND rfa.kode_id = '9FD955D3-2964-4AE1-BEB0-A0900E7A4144' LEFT OUTER JOIN" & vbCrLf
            SQLText &= "  e_adresse AS ea ON ea.pkid = rfa.adresse_id LEFT OUTER JOIN" & vbCrLf
            ' Postnr keeps the last four characters of the postal list code, e.g. a kode of
            ' 'X-8000' gives '8000'.
            SQLText &= "(SELECT rAdr.adresse_id, RIGHT(Epostnr.kode, 4) AS Postnr, Epostnr.tekst AS Postby" & vbCrLf
            SQLText &= " FROM  e_liste AS Epostnr INNER JOIN  r_adresse_liste AS rAdr ON Epostnr.pkid = rAdr.kode_id" & vbCrLf
            SQLText &= " WHERE (Epostnr.kode_type = 'postnr')) AS RePostnr ON RePostnr.adresse_id = ea.pkid INNER JOIN" & vbCrLf
            ' The remaining joins are INNER, so a Lokalitet that lacks a municipality, a status,
            ' or a current (aktuel = 1) Lokalitet or Beskrivelse identification with the fixed
            ' kode is dropped. If a version has several matching status rows, the Lokalitet
            ' appears once per row.
            SQLText &= "  e_liste AS Elkommune ON Elkommune.pkid = efv.kommune_id INNER JOIN" & vbCrLf
            SQLText &= "  r_forurening_identifikation AS tLokalitet ON tLokalitet.forurening_id = efv.pkid AND tLokalitet.aktuel = 1 AND tLokalitet.kode = '0000.001' INNER JOIN" & vbCrLf
            SQLText &= "  r_forurening_liste AS rfl ON rfl.forurening_id = efv.pkid INNER JOIN" & vbCrLf
            SQLText &= "  e_liste AS ELStatus ON rfl.kode_id = ELStatus.pkid AND ELStatus.kode_type = 'LokalitetsStatus' INNER JOIN" & vbCrLf
            SQLText &= "  r_forurening_identifikation AS tBeskrivelse ON efv.pkid = tBeskrivelse.forurening_id AND tBeskrivelse.aktuel = 1 AND tBeskrivelse.kode = '0000.002' INNER JOIN" & vbCrLf
            ' klEllersGk holds the highest version per forurening_id. Matching on both id and
            ' version keeps only the newest version, e.g. versions 1, 2 and 3 of one master leave
            ' only version 3's row. The other three queries use the same subquery.
            SQLText &= "(SELECT  e_forurening_version.forurening_id AS Forurening_idMaster, MAX( e_forurening_version.version) AS VersionKlellersGK" & vbCrLf
            SQLText &= " FROM  e_forurening_version INNER JOIN  e_forurening_master ON  e_forurening_version.forurening_id =  e_forurening_master.pkid" & vbCrLf
            SQLText &= " GROUP BY  e_forurening_version.forurening_id) AS klEllersGk ON klEllersGk.Forurening_idMaster = efm.pkid AND klEllersGk.VersionKlellersGK = efv.version" & vbCrLf
            SQLText &= "WHERE" & vbCrLf
            ' The shared condition follows WHERE directly, so it must be a complete condition on
            ' its own.
            SQLText &= SQLTekstWhere & vbCrLf
            SQLText &= "ORDER BY" & vbCrLf
            ' Rows are sorted by the Lokalitet text, which is also the key of every relation made
            ' from this table.
            SQLText &= " Lokalitet"

            LokaliteterDataTable = New dbTable(ConnectData, SQLText,
                                               "Lokaliteter", True, False,
                                               ErrorText, Nothing)
            LokaliteterDataTab = LokaliteterDataTable.DataTable
            ' If the first query yields no DataTable, the constructor returns here. DSet then
            ' stays empty and the other three table fields stay Nothing, so callers must check
            ' them before use.
            If IsNothing(LokaliteterDataTab) Then Exit Sub
            DSet.Tables.Add(LokaliteterDataTab)

            '---------------- GISFLADER ----------------
            '------------------------------------------------

            SQLText = ""
            ' GISFlader returns the GIS areas reached from each phase through its sagsforloeb
            ' (flade_id = gis_ref_nr), with bounding box MinX..MaxY and WKT text.
            SQLText &= "SELECT" & vbCrLf
            SQLText &= " efv.forurening_id AS UnikLokalitetId," & vbCrLf
            SQLText &= " ef.toggle_id AS UnikFaseId," & vbCrLf
            SQLText &= " ef.pkid AS FaseId," & vbCrLf
            SQLText &= " eg.pkid AS FladeId," & vbCrLf
            SQLText &= " eg.gis_ref_nr," & vbCrLf
            SQLText &= " tLokalitet.ekstern_identifikation AS Lokalitet," & vbCrLf
            SQLText &= " el.tekst AS FladeType," & vbCrLf
            SQLText &= " el.kode AS fladeTypeK," & vbCrLf
            SQLText &= " eg.min_x AS MinX," & vbCrLf
            SQLText &= " eg.max_x AS MaxX," & vbCrLf
            SQLText &= " eg.min_y AS MinY," & vbCrLf
            SQLText &= " eg.max_y AS MaxY," & vbCrLf
            SQLText &= " eg.WKT_Streng AS WKT" & vbCrLf
            SQLText &= "FROM" & vbCrLf
            SQLText &= "  e_fase AS ef INNER JOIN" & vbCrLf
            SQLText &= "  e_sagsforloeb AS es ON ef.sagsforloeb_id = es.pkid INNER JOIN" & vbCrLf
            SQLText &= "  e_gis AS eg ON es.flade_id = eg.gis_ref_nr INNER JOIN" & vbCrLf
            ' FladeType is looked up by matching both kode_type and kode in e_liste, so an area
            ' whose pair has no list entry is left out.
            SQLText &= "  e_liste AS el ON eg.kode_type = el.kode_type AND eg.kode = el.kode INNER JOIN" & vbCrLf
            SQLText &= "  e_forurening_version AS efv ON es.forurening_id = efv.pkid INNER JOIN" & vbCrLf
            SQLText &= "(SELECT  e_forurening_version.forurening_id AS Forurening_idMaster, MAX( e_forurening_version.version) AS VersionKlellersGK" & vbCrLf
            SQLText &= " FROM    e_forurening_version INNER JOIN  e_forurening_master ON  e_forurening_version.forurening_id =  e_forurening_master.pkid" & vbCrLf
            SQLText &= " GROUP BY  e_forurening_version.forurening_id) AS klEllersGk ON klEllersGk.Forurening_idMaster = efv.forurening_id AND klEllersGk.VersionKlellersGK = efv.version INNER JOIN" & vbCrLf
            SQLText &= "  r_forurening_identifikation AS tLokalitet ON tLokalitet.forurening_id = efv.pkid AND tLokalitet.aktuel = 1 AND tLokalitet.kode = '0000.001'" & vbCrLf
            SQLText &= "WHERE" & vbCrLf
            SQLText &= SQLTekstWhere & vbCrLf
            SQLText &= "ORDER BY" & vbCrLf
            SQLText &= " Lokalitet, FladeType"

            GISFladerDataTable = New dbTable(ConnectData, SQLText,
                                             "GISFlader", True, False,
                                             ErrorText, Nothing)
            GISFladerDataTab = GISFladerDataTable.DataTable
            DSet.Tables.Add(GISFladerDataTab)

            '---------------- PROJEKTER ----------------
            '------------------------------------------------

            SQLText = ""
            SQLText &= "SELECT" & vbCrLf
            ' LokalitetId here is tLokalitet.forurening_id, which the joins match to a version
            ' pkid. In Lokaliteter, UnikLokalitetId is the master pkid, so these id columns do not
            ' line up; the relations use the Lokalitet text instead.
            SQLText &= " tLokalitet.forurening_id AS LokalitetId," & vbCrLf
            SQLText &= " tLokalitet.ekstern_identifikation AS Lokalitet," & vbCrLf
            SQLText &= " tProjekt.toggle_id AS ProjektUnikId," & vbCrLf
            SQLText &= " tProjekt.pkid AS ProjektId," & vbCrLf
            SQLText &= " tProjekt.navn AS ProjektNavn," & vbCrLf
            SQLText &= " ELprojekttype.tekst AS ProjektType," & vbCrLf
            SQLText &= " tProjekt.start_dato," & vbCrLf
            SQLText &= " tProjekt.slut_dato" & vbCrLf
            SQLText &= "FROM" & vbCrLf
            SQLText &= "  e_projekt AS tProjekt INNER JOIN" & vbCrLf
            ' Identification rows point at version pkids. Here both tVersion and efv resolve the
            ' project's forurening_id, and efv is tied to the newest version through klEllersGk.
            SQLText &= "  r_forurening_identifikation AS tLokalitet ON tProjekt.forurening_id = tLokalitet.forurening_id INNER JOIN" & vbCrLf
            SQLText &= "  e_forurening_version AS tVersion ON tLokalitet.forurening_id = tVersion.pkid INNER JOIN" & vbCrLf
            SQLText &= "(SELECT  e_liste.kode, rpl.projekt_id,  e_liste.tekst" & vbCrLf
            SQLText &= " FROM  r_projekt_liste AS rpl INNER JOIN  e_liste ON rpl.kode_id =  e_liste.pkid" & vbCrLf
            ' ELprojekttype supplies ProjektType from the project's 'Projekt_Type' list entries. A
            ' project with none is dropped, and one with several appears once per entry.
            SQLText &= " WHERE ( e_liste.kode_type = 'Projekt_Type')) AS ELprojekttype ON ELprojekttype.projekt_id = tProjekt.pkid INNER JOIN  e_forurening_version AS efv ON efv.pkid = tProjekt.forurening_id INNER JOIN" & vbCrLf
            SQLText &= "(SELECT  e_forurening_version.forurening_id AS Forurening_idMaster, MAX( e_forurening_version.version) AS VersionKlellersGK" & vbCrLf
            SQLText &= " FROM  e_forurening_version INNER JOIN  e_forurening_master ON  e_forurening_version.forurening_id =  e_forurening_master.pkid" & vbCrLf
            SQLText &= " GROUP BY  e_forurening_version.forurening_id) AS klEllersGk ON klEllersGk.Forurening_idMaster = efv.forurening_id AND klEllersGk.VersionKlellersGK = efv.version" & vbCrLf
            SQLText &= "WHERE" & vbCrLf
            ' The search condition is ANDed with fixed filters, so the Lokalitet identification
            ' must again be current and carry the fixed kode.
            SQLText &= SQLTekstWhere & " AND" & vbCrLf
            SQLText &= "(tLokalitet.kode = '0000.001') AND" & vbCrLf
            ' EXISTS keeps a project only if at least one of its phases has a 'Projekt_Type' entry
            ' outside the two listed codes. For example, a project whose phases all carry
            ' '0003.000' is dropped.
            SQLText &= "(tLokalitet.aktuel = 1) AND EXISTS" & vbCrLf
            SQLText &= "(SELECT     1 AS Expr1" & vbCrLf
            SQLText &= " FROM  e_fase AS efa INNER JOIN" & vbCrLf
            SQLText &= "(SELECT e_liste_1.kode, rfl.fase_id, e_liste_1.tekst" & vbCrLf
            SQLText &= " FROM  r_fase_liste AS rfl INNER JOIN  e_liste AS e_liste_1 ON rfl.kode_id = e_liste_1.pkid" & vbCrLf
            SQLText &= " WHERE (e_liste_1.kode_type = 'Projekt_Type') AND (e_liste_1.kode NOT IN ('0003.000', '0003.100'))) AS ELfasetype ON ELfasetype.fase_id = efa.pkid" & vbCrLf
            SQLText &= " WHERE (efa.projekt_id = tProjekt.pkid))" & vbCrLf
            SQLText &= "ORDER BY" & vbCrLf
            ' Within each Lokalitet, the newest projects come first.
            SQLText &= " Lokalitet, tProjekt.start_dato DESC, tProjekt.slut_dato DESC"

            ProjekterDataTable = New dbTable(ConnectData, SQLText,
                                             "Projekter", True, False,
                                             ErrorText, Nothing)
            ProjekterDataTab = ProjekterDataTable.DataTable
            DSet.Tables.Add(ProjekterDataTab)

            '---------------- PROJEKTFASER ----------------
            '------------------------------------------------

            SQLText = ""
            SQLText &= "SELECT" & vbCrLf
            ' As in Projekter, this id is a version pkid, not the master pkid used in Lokaliteter.
            SQLText &= " tLokalitet.forurening_id AS UnikLokalitetId," & vbCrLf
            SQLText &= " tLokalitet.ekstern_identifikation AS Lokalitet," & vbCrLf
            SQLText &= " tProjekt.pkid AS ProjektId," & vbCrLf
            SQLText &= " tProjekt.toggle_id AS UnikProjektId," & vbCrLf
            SQLText &= " tProjekt.navn AS ProjektNavn," & vbCrLf
            SQLText &= " tFase.pkid AS FaseId," & vbCrLf
            SQLText &= " tFase.toggle_id AS UnikFaseId," & vbCrLf
            SQLText &= " tFase.navn AS FaseNavn," & vbCrLf
            SQLText &= " ELfasetype.tekst AS FaseType," & vbCrLf
            SQLText &= " tFase.start_dato AS StartDato," & vbCrLf
            SQLText &= " tFase.slut_dato AS SlutDato" & vbCrLf
            SQLText &= "FROM" & vbCrLf
            SQLText &= "  e_projekt AS tProjekt INNER JOIN" & vbCrLf
            SQLText &= "  e_fase AS tFase ON tProjekt.pkid = tFase.projekt_id INNER JOIN" & vbCrLf
            SQLText &= "  r_forurening_identifikation AS tLokalitet ON tProjekt.forurening_id = tLokalitet.forurening_id INNER JOIN" & vbCrLf
            SQLText &= "  e_forurening_version AS tVersion ON tLokalitet.forurening_id = tVersion.pkid INNER JOIN" & vbCrLf
            SQLText &= "(SELECT  e_liste.kode, rfl.fase_id,  e_liste.tekst" & vbCrLf
            SQLText &= " FROM    r_fase_liste AS rfl INNER JOIN  e_liste ON rfl.kode_id =  e_liste.pkid" & vbCrLf
            ' A phase listed here passes the same type test as the EXISTS filter. Its project can
            ' still be absent from Projekter, though, if the project has no 'Projekt_Type' entry
            ' of its own.
            SQLText &= " WHERE ( e_liste.kode_type = 'Projekt_Type') AND ( e_liste.kode NOT IN ('0003.000', '0003.100'))) AS ELfasetype ON ELfasetype.fase_id = tFase.pkid INNER JOIN" & vbCrLf
            SQLText &= "  e_forurening_version AS efv ON efv.pkid = tProjekt.forurening_id INNER JOIN" & vbCrLf
            SQLText &= "(SELECT  e_forurening_version.forurening_id AS Forurening_idMaster, MAX( e_forurening_version.version) AS VersionKlellersGK" & vbCrLf
            SQLText &= " FROM    e_forurening_version INNER JOIN  e_forurening_master ON  e_forurening_version.forurening_id =  e_forurening_master.pkid" & vbCrLf
            SQLText &= " GROUP BY  e_forurening_version.forurening_id) AS klEllersGk ON klEllersGk.Forurening_idMaster = efv.forurening_id AND klEllersGk.VersionKlellersGK = efv.version" & vbCrLf
            SQLText &= "WHERE" & vbCrLf
            SQLText &= SQLTekstWhere & " AND" & vbCrLf
            SQLText &= "(tLokalitet.kode = '0000.001') AND" & vbCrLf
            SQLText &= "(tLokalitet.aktuel = 1)" & vbCrLf
            SQLText &= "ORDER BY" & vbCrLf
            ' Within each Lokalitet, phases come in date order, oldest start first.
            SQLText &= " Lokalitet, tFase.start_dato, tFase.slut_dato"

            ProjektfaserDataTable = New dbTable(ConnectData, SQLText,
                                                "Projektfaser", True, False,
                                                ErrorText, Nothing)
            ProjektfaserDataTab = ProjektfaserDataTable.DataTable
            DSet.Tables.Add(ProjektfaserDataTab)

            ' createConstraints is False, so no unique key is forced on Lokaliteter.Lokalitet, and
            ' child rows whose Lokalitet has no parent are allowed. GetChildRows on a Lokaliteter
            ' row returns the matching rows of each child table.
            DSet.Relations.Add("LokaliteterGISFlader",
                               LokaliteterDataTab.Columns("Lokalitet"),
                               GISFladerDataTab.Columns("Lokalitet"), False)

            DSet.Relations.Add("LokaliteterProjekter",
                               LokaliteterDataTab.Columns("Lokalitet"),
                               ProjekterDataTab.Columns("Lokalitet"), False)

            DSet.Relations.Add("LokaliteterProjektfaser",
                               LokaliteterDataTab.Columns("Lokalitet"),
                               ProjektfaserDataTab.Columns("Lokalitet"), False)

            ' Links phases to their project by ProjektId, which both queries take from
            ' tProjekt.pkid. A phase whose project was dropped from Projekter simply has no parent
            ' row.
            DSet.Relations.Add("ProjekterProjektfaser",
                               ProjekterDataTab.Columns("ProjektId"),
                               ProjektfaserDataTab.Columns("ProjektId"), False)

        Catch ex As Exception
            ' Any failure, whether from a query or a relation, is shown and swallowed. The object
            ' then holds whatever tables were loaded before it.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
