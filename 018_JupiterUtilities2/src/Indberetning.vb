' Rebuilds a municipality's annual reporting table, Indberetning, from the Jupiter database for
' two consecutive years. The public sub first reads the local list of company types selected for
' import and the municipality's settings rows, marks those settings with the year span and deletes
' the municipality's existing report rows. It then reads abstraction, supply, permit, postal-code,
' contact and plant tables from Jupiter once and filters them per plant in memory. For each active
' plant of a selected type it adds one row for year Aar-1 filled from Jupiter and a second row for
' year Aar that copies the master data but starts with empty quantities. Each plant's access code
' comes from NyAdgangskode, which draws on the module's shared random generator.
Imports DBUtilities
Imports Utilities

Module Indberetning

    ''' <summary>
    ''' Shared cryptographic random source, created once with the module and used only by
    ''' NyAdgangskode.
    ''' </summary>
    Private ReadOnly KodeGenerator As New System.Security.Cryptography.RNGCryptoServiceProvider()

    ''' <summary>
    ''' Returns a random access code from 0 to 10000: four random bytes are read as an unsigned
    ''' 32-bit number and reduced modulo 10001. For example, 20003 gives 1 and 10000 gives 10000.
    ''' </summary>
    Private Function NyAdgangskode() As Integer
        ' bytes(3) declares indices 0 to 3, which is exactly the four bytes ToUInt32 reads from
        ' offset 0.
        Dim bytes(3) As Byte
        KodeGenerator.GetBytes(bytes)
        Return CInt(BitConverter.ToUInt32(bytes, 0) Mod 10001UI)
    End Function

    ''' <summary>
    ''' ConnectJupiter serves the Jupiter source queries, and ConnectData the local tables
    ''' Virksomhedstyper, Opsætning and Indberetning. KommuneNr filters every query. Aar is the
    ''' later of the two years written, and the figures come from year Aar-1.
    ''' </summary>
    Public Sub Jupiter2Indberetning(ByVal ConnectJupiter As String, _
                                    ByVal ConnectData As String, _
                                    ByVal KommuneNr As Integer, _
                                    ByVal Aar As Integer)


        Try
            ' s collects the codes of company types marked for import, each wrapped in dashes,
            ' e.g. -V01--V02-. Plants are later matched against it by substring search.
            Dim s As String = ""
            Dim Msg As String = ""
            ' Only the Importer and Virksomhedstype columns of these rows are used.
            Dim dtType As DataTable = New dbTable(ConnectData, _
                                                  "SELECT * FROM Virksomhedstyper " & _
                                                  "WHERE [KommuneNr] = " & KommuneNr, _
                                                  "Virksomhedstyper",
                                                  , , Msg).DataTable

            For Each rType As DataRow In dtType.Rows
                ' Importer is used as a Boolean flag, so a False value leaves the type out of s.
                If rType.Item("Importer") Then
                    s = s + "-" + rType.Item("Virksomhedstype") + "-"

                End If
            Next

            ' The settings rows are kept as a dbTable so each changed row can be saved back with
            ' Save.
            Dim dtOpsaet As dbTable = New dbTable(ConnectData, _
                                             "SELECT * FROM Opsætning " & _
                                             "WHERE [KommuneNr] = " & KommuneNr, _
                                             "Opsætning", , , Msg)

            ' The whole rebuild runs once per settings row of the municipality. Each pass starts
            ' by deleting the municipality's Indberetning rows, so the rows left in the database
            ' are those saved by the last pass.
            For Each rOpsaet As Object In dtOpsaet.DataTable.Rows
                ' Records the span being built: StartÅr is the data year Aar-1 and SlutÅr the new
                ' year Aar. This is saved before the delete and the import, so it stays even if a
                ' later step throws.
                rOpsaet("StartÅr") = Aar - 1
                rOpsaet("SlutÅr") = Aar
                dtOpsaet.Save(Msg)

                ' Clears the municipality's old report rows so the rows added below do not sit
                ' beside them. It must run before Indberetning is loaded below, so the loaded
                ' table starts with no rows for this municipality.
                ExecuteSQL(ConnectData, _
                           "Delete From Indberetning " & _
                           "Where [KommuneNr] = " & KommuneNr, Msg)

                ' A non-empty Msg after the delete, or after loading Indberetning, stops the whole
                ' run with a warning.
                If Msg <> "" Then MsgBox(Msg, MsgBoxStyle.Exclamation) : Exit Sub


                ' dbTableIndb is kept so its Save can write the added rows after the plant loop.
                ' dtIndb is its DataTable, used for NewRow and Rows.Add.
                Dim dbTableIndb As dbTable = New dbTable(ConnectData, _
                                                         "Select * From Indberetning " & _
                                                         "Where [KommuneNr] = " & KommuneNr, _
                                                          "Indberetning", , , Msg)

                Dim dtIndb As DataTable = dbTableIndb.DataTable

                If Msg <> "" Then MsgBox(Msg, MsgBoxStyle.Exclamation) : Exit Sub

                'ÅLEGRAV
                Dim sql14Aalegrav As String = ""
                ' Only catchment rows of plants in this municipality are kept, through the join to
                ' DRWPLANT.
                sql14Aalegrav += "SELECT WRRCATCHMENT.* " & vbCrLf
                sql14Aalegrav += "FROM WRRCATCHMENT INNER JOIN DRWPLANT ON WRRCATCHMENT.PLANTID = DRWPLANT.PLANTID " & vbCrLf
                sql14Aalegrav += "WHERE DRWPLANT.MUNICIPALITYNO2007 = " & KommuneNr
                ' The window covers exactly the data year. For Aar = N it keeps STARTDATE from 1
                ' January of N-1 up to, but not including, 1 January of N.
                sql14Aalegrav += " AND (WRRCATCHMENT.STARTDATE >= to_date('01-JAN-" & (Aar - 1) & "','dd-MON-yyyy') and WRRCATCHMENT.STARTDATE < to_date('01-JAN-" & Aar & "','dd-MON-yyyy'))"

                ' Each Jupiter table is read once per pass and then filtered per plant with
                ' DataTable.Select. A failure here only shows the message, and the run continues.
                Dim dt14Aalegrav As DataTable = New dbTable(ConnectJupiter, sql14Aalegrav, "WRRCATCHMENT", , , Msg).DataTable
                If Msg <> "" Then MsgBox(Msg, MsgBoxStyle.Exclamation)

                'UDPUMPNING
                Dim sql14BUdpumpning As String = ""
                ' Supply rows use the same one-year window as the catchment rows. The plant loop
                ' picks single rows from this table by SUPPLYTYPE code.
                sql14BUdpumpning += "SELECT WRRSUPPLY.* " & vbCrLf
                sql14BUdpumpning += "FROM WRRSUPPLY INNER JOIN DRWPLANT ON WRRSUPPLY.PLANTID = DRWPLANT.PLANTID " & vbCrLf
                sql14BUdpumpning += "WHERE DRWPLANT.MUNICIPALITYNO2007 = " & KommuneNr
                sql14BUdpumpning += " AND (WRRSUPPLY.STARTDATE >= to_date('01-JAN-" & (Aar - 1) & "','dd-MON-yyyy') and WRRSUPPLY.STARTDATE < to_date('01-JAN-" & Aar & "','dd-MON-yyyy'))"

                Dim dt14BUdpumpning As DataTable = New dbTable(ConnectJupiter, sql14BUdpumpning, "WRRSUPPLY", , , Msg).DataTable
                If Msg <> "" Then MsgBox(Msg, MsgBoxStyle.Exclamation)

                'TILLADELSER
                Dim sql09 As String = ""
                ' Permits are not limited by date, only to those not revoked (REVOKED null or
                ' '0'). The order by STARTDATE matters because the plant loop keeps the last
                ' permit it visits.
                sql09 += "SELECT CATCHPERM.*" & vbCr
                sql09 += "FROM CATCHPERM INNER JOIN DRWPLANT ON CATCHPERM.PLANTID = DRWPLANT.PLANTID " & vbCrLf
                sql09 += "WHERE DRWPLANT.MUNICIPALITYNO2007 = " & KommuneNr
                sql09 += " AND (CATCHPERM.REVOKED IS NULL or CATCHPERM.REVOKED = '0')"
                sql09 += "ORDER BY CATCHPERM.PLANTID, CATCHPERM.STARTDATE"

                Dim dtTilladelse As DataTable = New dbTable(ConnectJupiter, sql09, "CATCHPERM", False, , Msg).DataTable

                'POSTNR
                Dim sql18 As String = ""
                sql18 += "SELECT " & vbCrLf
                ' CODE is cast to a number so POSTALNO can be compared with the plants' and firms'
                ' postal codes, which are read as numbers, in the plant loop.
                sql18 += " CAST(CODE.CODE AS NUMBER(4,0)) AS POSTALNO, CODE.LONGTEXT AS POSTALNAME" & vbCrLf
                sql18 += "FROM" & vbCrLf
                sql18 += " CODE" & vbCrLf
                sql18 += "WHERE" & vbCrLf
                sql18 += " CODETYPE = 80" & vbCrLf
                sql18 += "ORDER BY" & vbCrLf
                sql18 += " CODE"

                ' Unlike the other Jupiter queries, a failed postal-code query stops the run.
                Dim dtPostNr As DataTable = New dbTable(ConnectJupiter, sql18, "POSTAL", , , Msg).DataTable

                If Msg <> "" Then MsgBox(Msg, MsgBoxStyle.Exclamation) : Exit Sub


                'Kontaktperson CONTACTTYPE_ID 4=Kommunekontakt OR 10=Kommuneoperatør Kommune OR 12=Kommuneoperatør pumpestation
                ' OR 11=Driftsoperatør Kommune OR 14=Driftsdata OR 5=Driftsoperatør pumpestation
                sql18 = "SELECT PCJUPITERXL.DRWFIRMREF.*, " & _
                         " PCJUPITERXL.DRWFIRM.FIRMNAME, PCJUPITERXL.DRWFIRM.ADDRESS1, PCJUPITERXL.DRWFIRM.ADDRESS2, PCJUPITERXL.DRWFIRM.POSTALNO, " & _
                         " TO_CHAR(PCJUPITERXL.DRWFIRM.PHONE) AS PHONE, PCJUPITERXL.DRWFIRM.MOBILE, PCJUPITERXL.DRWFIRM.PARTICIPANTVATNO, " & _
                         "PCJUPITERXL.DRWFIRM.EMAIL, PCJUPITERXL.DRWFIRM.CONTACTNAME,  " & _
                         " PCJUPITERXL.DRWFIRM.DEBITORNO " & _
                         "FROM(PCJUPITERXL.DRWFIRM) " & _
                         " INNER JOIN PCJUPITERXL.DRWPLANT  " & _
                         " INNER JOIN PCJUPITERXL.DRWFIRMREF ON PCJUPITERXL.DRWPLANT.PLANTID = PCJUPITERXL.DRWFIRMREF.PLANTID ON PCJUPITERXL.DRWFIRM.FIRMID = PCJUPITERXL.DRWFIRMREF.FIRMID " & _
                         "WHERE  PCJUPITERXL.DRWPLANT.MUNICIPALITYNO2007 = " & KommuneNr & _
                         " AND  PCJUPITERXL.DRWFIRMREF.CONTACTTYPEID IN (4,5,10,11,12,14)" & _
                         " ORDER BY PCJUPITERXL.DRWFIRMREF.CONTACTTYPEID"


                ' The contact query reuses sql18. It returns one row per plant-firm link with the
                ' firm's name, address, phone, VAT and contact fields, limited to the listed
                ' contact types and sorted by CONTACTTYPEID.
                Dim dtDRWFIRMREF As DataTable = New dbTable(ConnectJupiter, sql18, "DRWFIRMREF", , , Msg).DataTable
                If Msg <> "" Then MsgBox(Msg, MsgBoxStyle.Exclamation)

                'PCJUPITERXL.DRWPLANT   
                Dim sql01 As String = ""
                sql01 += "SELECT "
                ' Only active plants of the municipality are read, with the type text from CODE
                ' codetype 852 as COMPANYTYPEDESCR.
                sql01 += " PCJUPITERXL.DRWPLANT.*, PCJUPITERXL.DRWPLANTCOMPANYTYPE.COMPANYTYPE, PCJUPITERXL.CODE.LONGTEXT AS COMPANYTYPEDESCR "
                sql01 += "FROM "
                sql01 += " PCJUPITERXL.DRWPLANT INNER JOIN "
                ' The join to DRWPLANTCOMPANYTYPE yields one row per plant and company type, so a
                ' plant with several types is handled once per type.
                sql01 += " PCJUPITERXL.DRWPLANTCOMPANYTYPE ON PCJUPITERXL.DRWPLANT.PLANTID = PCJUPITERXL.DRWPLANTCOMPANYTYPE.PLANTID INNER JOIN "
                sql01 += " PCJUPITERXL.CODE ON PCJUPITERXL.DRWPLANTCOMPANYTYPE.COMPANYTYPE = PCJUPITERXL.CODE.CODE "
                sql01 += "WHERE "
                sql01 += "  (PCJUPITERXL.CODE.CODETYPE = 852) AND (PCJUPITERXL.DRWPLANT.MUNICIPALITYNO2007 = " & KommuneNr & ") AND (PCJUPITERXL.DRWPLANT.ACTIVE = 1) "
                sql01 += "ORDER BY "
                sql01 += " PCJUPITERXL.DRWPLANT.MUNICIPALITYNO2007, PCJUPITERXL.DRWPLANTCOMPANYTYPE.COMPANYTYPE, PCJUPITERXL.DRWPLANT.SERIALNO, PCJUPITERXL.DRWPLANT.SUBNO"

                Dim dtDRWPLANT As DataTable = New dbTable(ConnectJupiter, sql01, "DRWPLANT", , True, Msg).DataTable
                If Msg <> "" Then MsgBox(Msg, MsgBoxStyle.Exclamation)

                ' Each plant row yields either no report rows or exactly two.
                For i = 0 To dtDRWPLANT.Rows.Count - 1

                    Dim rDRWPLANT As DataRow = dtDRWPLANT.Rows(i)

                    ' Skips plants whose company type does not occur in s. A null type is searched
                    ' as XxXx, so it is skipped unless that text occurs in s. GoTo jumps straight
                    ' to Next i.
                    If InStr(s, nz(rDRWPLANT.Item("COMPANYTYPE"), "XxXx")) = 0 Then GoTo LoopRGA

                    Dim bLoc As String

                    ' bLoc is the plant's location key. When the settings row's bBenytPlantId is
                    ' set, it is the PlantId itself. Otherwise it is municipality-type-serial-sub,
                    ' with MUNICIPALITYNO falling back to MUNICIPALITYNO2007 and serial and sub
                    ' padded to 4 and 2 digits, e.g. 101, V01, 12, 3 gives 101-V01-0012-03.
                    If rOpsaet("bBenytPlantId") Then bLoc = rDRWPLANT.Item("PlantId") Else _
                    bLoc = nz(rDRWPLANT.Item("MUNICIPALITYNO"), rDRWPLANT.Item("MUNICIPALITYNO2007")) & "-" & _
                           nz(rDRWPLANT.Item("COMPANYTYPE"), "") & "-" & _
                           Format(nz(rDRWPLANT.Item("SerialNo"), 0), "0000") & "-" & _
                           Format(nz(rDRWPLANT.Item("SubNo"), 0), "00")


                    ' PostName is the plant's postal district and PostNameKontakt the chosen
                    ' contact's. Each stays empty when no postal code matches.
                    Dim PostName As String = ""
                    Dim PostNameKontakt As String = ""

                    With dtDRWFIRMREF
                        Dim rDRWFIRMREF As DataRow = Nothing

                        ' All contacts of this plant, in ascending CONTACTTYPEID order, so row 0
                        ' has the lowest type.
                        Dim riDrwFirmref As DataRow() = .Select("Plantid=" & rDRWPLANT("PlantId"), _
                                                                      "CONTACTTYPEID")
                        '4=Kommunekontakt 
                        ' OR 10=Kommuneoperatør Kommune 
                        ' OR 12=Kommuneoperatør pumpestation
                        ' OR 11=Driftsoperatør Kommune 
                        ' OR 14=Driftsdata 
                        ' OR 5=Driftsoperatør pumpestation

                        If riDrwFirmref.Length > 0 Then rDRWFIRMREF = riDrwFirmref(0)

                        ' rDRWFIRMREF starts as the lowest-type contact, if there is one. The
                        ' blocks below each look for one CONTACTTYPEID, in the order they appear,
                        ' and take the first contact that is current and has an ADDRESS1; the last
                        ' block accepts any type. If nothing qualifies, the lowest-type contact is
                        ' kept even if it is out of date or has no address.
                        Dim bContFound As Boolean = False

                        If Not bContFound Then
                            For Each rKontakt As DataRow In riDrwFirmref
                                If rKontakt.Item("CONTACTTYPEID") = 14 Then
                                    ' nz turns a null Startdate into a far-past bound and a null
                                    ' Enddate into a far-future one, so open-ended contacts count
                                    ' as current.
                                    If nz(rKontakt.Item("Startdate"), #1/1/1901#) < Now() And nz(rKontakt.Item("Enddate"), #1/1/2100#) > Now() And
                                 Not IsDBNull(rKontakt.Item("ADDRESS1")) Then
                                        rDRWFIRMREF = rKontakt
                                        bContFound = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        If Not bContFound Then
                            For Each rKontakt As DataRow In riDrwFirmref
                                If rKontakt.Item("CONTACTTYPEID") = 12 Then
                                    If nz(rKontakt.Item("Startdate"), #1/1/1901#) < Now() And nz(rKontakt.Item("Enddate"), #1/1/2100#) > Now() And
                                  Not IsDBNull(rKontakt.Item("ADDRESS1")) Then
                                        rDRWFIRMREF = rKontakt
                                        bContFound = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        If Not bContFound Then
                            For Each rKontakt As DataRow In riDrwFirmref
                                If rKontakt.Item("CONTACTTYPEID") = 2 Then
                                    If nz(rKontakt.Item("Startdate"), #1/1/1901#) < Now() And nz(rKontakt.Item("Enddate"), #1/1/2100#) > Now() And
                               Not IsDBNull(rKontakt.Item("ADDRESS1")) Then
                                        rDRWFIRMREF = rKontakt
                                        bContFound = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        If Not bContFound Then
                            For Each rKontakt As DataRow In riDrwFirmref
                                If rKontakt.Item("CONTACTTYPEID") = 5 Then
                                    If nz(rKontakt.Item("Startdate"), #1/1/1901#) < Now() And nz(rKontakt.Item("Enddate"), #1/1/2100#) > Now() And
                                   Not IsDBNull(rKontakt.Item("ADDRESS1")) Then
                                        rDRWFIRMREF = rKontakt
                                        bContFound = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                        ' Last fallback: the first current contact with an address, whatever its
                        ' type, in CONTACTTYPEID order.
                        If Not bContFound Then
                            For N = 0 To riDrwFirmref.Count - 1
                                Dim rKontakt As DataRow = riDrwFirmref(N)
                                If nz(rKontakt.Item("Startdate"), #1/1/1901#) < Now() And nz(rKontakt.Item("Enddate"), #1/1/2100#) > Now() And
                               Not IsDBNull(rKontakt.Item("ADDRESS1")) Then
                                    rDRWFIRMREF = rKontakt
                                    bContFound = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' When the chosen contact has no VAT number, VATNo takes the first one
                        ' found on any current contact of the same plant, without the address
                        ' test. It is used only as the fallback for CVRNummer.
                        Dim VATNo As String = ""

                        If Not rDRWFIRMREF Is Nothing Then
                            If IsDBNull(rDRWFIRMREF.Item("PARTICIPANTVATNO")) Then
                                For N = 0 To riDrwFirmref.Count - 1
                                    Dim rKontakt As DataRow = riDrwFirmref(N)
                                    If nz(rKontakt.Item("Startdate"), #1/1/1901#) < Now() And
                               nz(rKontakt.Item("Enddate"), #1/1/2100#) > Now() Then
                                        If Not IsDBNull(rKontakt.Item("PARTICIPANTVATNO")) Then
                                            VATNo = rKontakt.Item("PARTICIPANTVATNO")
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' Linear scan of the postal table for both the plant's code and the
                        ' contact's code, with a null code compared as 0. It stops early only once
                        ' both names are found, so without a contact it always runs to the end. A
                        ' null name in the table becomes ??.
                        For r = 0 To dtPostNr.Rows.Count - 1
                            Dim rPostNr As DataRow = dtPostNr.Rows(r)
                            If rPostNr.Item("POSTALNO") = nz(rDRWPLANT.Item("PLANTPOSTALCODE"), 0) Then
                                PostName = nz(rPostNr.Item("POSTALNAME"), "??")
                            End If

                            If Not rDRWFIRMREF Is Nothing Then
                                If rPostNr.Item("POSTALNO") = nz(rDRWFIRMREF.Item("POSTALNO"), 0) Then
                                    PostNameKontakt = nz(rPostNr.Item("POSTALNAME"), "??")
                                End If
                            End If

                            If PostName <> "" And PostNameKontakt <> "" Then Exit For
                        Next r

                        'Indsættelse i tabel

                        Dim rIndb As DataRow = dtIndb.NewRow

                        'NY
                        rIndb("År") = Aar - 1
                        ' This first row is the data-year row, with År set to Aar-1, and holds the
                        ' Jupiter figures.
                        rIndb("Loc") = bLoc
                        rIndb("KommuneNr") = KommuneNr
                        rIndb("PlantId") = rDRWPLANT.Item("PlantId")
                        rIndb("BType") = rDRWPLANT.Item("COMPANYTYPE")
                        rIndb("Virksomhedstype") = rDRWPLANT.Item("COMPANYTYPEDESCR")

                        ' Enkelt is False only for company types V01, V02 and V03, and True for
                        ' every other type.
                        If rIndb("BType") = "V01" Or rIndb("BType") = "V02" Or rIndb("BType") = "V03" Then
                            rIndb("Enkelt") = False
                        Else
                            rIndb("Enkelt") = True
                        End If

                        ' The Aar copy below inherits this same code through ItemArray, so both
                        ' rows of a plant share it.
                        rIndb("Adgangskode") = NyAdgangskode()
                        rIndb("Beskrivelse") = rDRWPLANT.Item("PLANTNAME")
                        rIndb("Beliggenhed") = rDRWPLANT.Item("PLANTADDRESS")

                        ' The postal district is appended only when a contact exists and the
                        ' plant's code matched. For example, an address A with code 8000 becomes
                        ' A, 8000 followed by the district name.
                        If Not rDRWFIRMREF Is Nothing And PostName <> "" Then
                            rIndb("Beliggenhed") = rIndb("Beliggenhed") + ", " + CStr(nz(rDRWPLANT.Item("PLANTPOSTALCODE"), 0)) + " " + PostName
                        End If

                        rIndb("Journalnummer") = nulv(rDRWPLANT.Item("COUNTYJOURNALNO"))
                        rIndb("KommuneNr2") = rDRWPLANT.Item("MUNICIPALITYNO2")

                        ' With no contact rows for the plant, these columns keep the new row's
                        ' defaults.
                        If Not rDRWFIRMREF Is Nothing Then
                            rIndb("KontaktType") = rDRWFIRMREF.Item("CONTACTTYPEID")
                            rIndb("Navn") = rDRWFIRMREF.Item("FIRMNAME")
                            rIndb("Kontakt") = rDRWFIRMREF.Item("CONTACTNAME")
                            rIndb("Adresse1") = rDRWFIRMREF.Item("ADDRESS1")
                            rIndb("Adresse2") = rDRWFIRMREF.Item("ADDRESS2")
                            rIndb("Telefonnummer") = rDRWFIRMREF.Item("PHONE")
                            rIndb("EMail") = rDRWFIRMREF.Item("EMail")
                            rIndb("Postnummer") = rDRWFIRMREF.Item("POSTALNO")
                            rIndb("Postdistrikt") = PostNameKontakt
                            ' The contact's own VAT number wins, and VATNo is used only when it is
                            ' null.
                            rIndb("CVRNummer") = nulv(nz(rDRWFIRMREF.Item("PARTICIPANTVATNO"), VATNo))
                        End If

                        'TILLADELSER
                        Dim rTilladelse As DataRow() = dtTilladelse.Select("Plantid=" & rDRWPLANT.Item("PlantId"), "STARTDATE")

                        ' Each permit overwrites the same five fields, and permits arrive sorted
                        ' by STARTDATE, so the one with the latest start date is what remains.
                        ' With no permit, the fields stay unset.
                        For Each rTill As DataRow In rTilladelse
                            rIndb("Tilladelsesdato") = rTill.Item("STARTDATE")
                            rIndb("UdløbsDato") = rTill.Item("ENDDATE")
                            rIndb("M3ÅR") = rTill.Item("AMOUNTPERYEAR")
                            rIndb("M3Time") = rTill.Item("AMOUNTPERHOUR")
                            rIndb("TilladelseKommentar") = rTill.Item("REMARK")
                        Next

                        'INDVINDING
                        Dim riIndv As DataRow() = dt14Aalegrav.Select("Plantid=" & rDRWPLANT.Item("PlantId"))

                        ' Only the first catchment row of the data year is used, and any further
                        ' rows for the plant are ignored.
                        If riIndv.Length > 0 Then

                            Dim rIndv As DataRow = riIndv(0)

                            rIndb("MåleraflæsningPrimo") = rIndv.Item("FLOWMETERSTART")
                            rIndb("MåleraflæsningUltimo") = rIndv.Item("FLOWMETEREND")
                            rIndb("Målemetode") = rIndv.Item("METHOD")
                            rIndb("Målerfaktor") = rIndv.Item("CONVERSIONFACTOR")
                            rIndb("Indvinding") = rIndv.Item("AMOUNT")
                        End If

                        'Filterskyl
                        Dim riUdp As DataRow() = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '94'")

                        ' Each SUPPLYTYPE code, compared as text, fills its own fields from the
                        ' first matching supply row. Codes with no row leave their fields unset.
                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("Filterskyl") = rUdp.Item("VOLUME")
                        End If

                        'Drivhus
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '65'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("Drivhus") = rUdp.Item("RECIPIENTNUMBER")
                        End If

                        'Container
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '66'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("Container") = rUdp.Item("RECIPIENTNUMBER")
                        End If

                        'Friland
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '69'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("Friland") = rUdp.Item("RECIPIENTNUMBER")
                        End If

                        'AntalParcelhuse
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '68'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalParcelhuse") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugParcelhuse") = rUdp.Item("VOLUME")
                        End If

                        'AntalEtageboliger
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '70'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalEtageboliger") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugEtageboliger") = rUdp.Item("VOLUME")
                        End If

                        'AntalLandhuse
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '71'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalLandhuse") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugLandhuse") = rUdp.Item("VOLUME")
                        End If

                        'AntalFritidshuse
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '76'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalFritidshuse") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugFritidshuse") = rUdp.Item("VOLUME")
                        End If

                        'AntalLandbrugsdrift
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '77'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalLandbrugsdrift") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugLandbrugsdrift") = rUdp.Item("VOLUME")
                        End If

                        'AntalGartneriDrift
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '80'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalGartneridrift") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugGartneridrift") = rUdp.Item("VOLUME")
                        End If

                        'AntalInstitutioner
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '87'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalInstitutioner") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugInstitutioner") = rUdp.Item("VOLUME")
                        End If

                        'AntalHotel
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '88'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalHotel") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugHotel") = rUdp.Item("VOLUME")
                        End If

                        'AntalPersoner
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '79'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("AntalPersoner") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("ForbrugPersoner") = rUdp.Item("VOLUME")
                        End If

                        'VandetAreal
                        riUdp = dt14BUdpumpning.Select("Plantid=" & rDRWPLANT.Item("PlantId") & " and SUPPLYTYPE= '63'")

                        If riUdp.Length > 0 Then
                            Dim rUdp As DataRow = riUdp(0)

                            rIndb("VandetAreal") = rUdp.Item("RECIPIENTNUMBER")
                            rIndb("VandetArealBemærkning") = rUdp.Item("REMARK")
                        End If

                        ' The data-year row is added before it is copied, so the copy takes all of
                        ' its values.
                        dtIndb.Rows.Add(rIndb)

                        Dim rIndbAar As DataRow = dtIndb.NewRow

                        ' ItemArray copies every column value, giving the Aar row the same plant,
                        ' contact, permit, location and access-code fields.
                        rIndbAar.ItemArray = rIndb.ItemArray

                        rIndbAar("År") = Aar
                        ' Chains the meter readings: the closing reading of year Aar-1 becomes the
                        ' opening reading of year Aar. For example, 12345 at the end of the data
                        ' year is where the Aar row starts.
                        rIndbAar("MåleraflæsningPrimo") = rIndb("MåleraflæsningUltimo")
                        rIndbAar("MåleraflæsningUltimo") = System.DBNull.Value

                        ' Every quantity, count and consumption field is cleared, so the Aar row
                        ' starts empty for new figures. CVRNummer and EMail are cleared as well.
                        ' Names, addresses, permit data, meter method and factor are kept.
                        rIndbAar("Indvinding") = System.DBNull.Value
                        rIndbAar("Filterskyl") = System.DBNull.Value
                        rIndbAar("TilEgenKom") = System.DBNull.Value
                        rIndbAar("FraEgenKom") = System.DBNull.Value
                        rIndbAar("TilAndreKom") = System.DBNull.Value
                        rIndbAar("FraAndreKom") = System.DBNull.Value
                        rIndbAar("Udpumpning") = System.DBNull.Value

                        rIndbAar("AntalParcelhuse") = System.DBNull.Value
                        rIndbAar("AntalEtageboliger") = System.DBNull.Value
                        rIndbAar("AntalLandhuse") = System.DBNull.Value
                        rIndbAar("AntalFritidshuse") = System.DBNull.Value
                        rIndbAar("AntalLandbrugsdrift") = System.DBNull.Value
                        rIndbAar("AntalLandbrugsdriftUDyr") = System.DBNull.Value
                        rIndbAar("AntalLandbrugsdriftMDyr") = System.DBNull.Value
                        rIndbAar("AntalGartneriDrift") = System.DBNull.Value
                        rIndbAar("AntalAndreErhverv") = System.DBNull.Value
                        rIndbAar("AntalSvømmehal") = System.DBNull.Value
                        rIndbAar("AntalInstitutioner") = System.DBNull.Value
                        rIndbAar("AntalDøgnInstitutioner") = System.DBNull.Value
                        rIndbAar("AntalHotel") = System.DBNull.Value
                        rIndbAar("AntalAndet") = System.DBNull.Value
                        rIndbAar("AntalPersoner") = System.DBNull.Value
                        rIndbAar("AntalTotalt") = System.DBNull.Value

                        rIndbAar("ForbrugParcelhuse") = System.DBNull.Value
                        rIndbAar("ForbrugEtageboliger") = System.DBNull.Value
                        rIndbAar("ForbrugLandhuse") = System.DBNull.Value
                        rIndbAar("ForbrugFritidshuse") = System.DBNull.Value
                        rIndbAar("ForbrugLandbrugsdrift") = System.DBNull.Value
                        rIndbAar("ForbrugLandbrugsdriftUDyr") = System.DBNull.Value
                        rIndbAar("ForbrugLandbrugsdriftMDyr") = System.DBNull.Value
                        rIndbAar("ForbrugGartneriDrift") = System.DBNull.Value
                        rIndbAar("ForbrugAndreErhverv") = System.DBNull.Value
                        rIndbAar("ForbrugSvømmehal") = System.DBNull.Value
                        rIndbAar("ForbrugInstitutioner") = System.DBNull.Value
                        rIndbAar("ForbrugDøgnInstitutioner") = System.DBNull.Value
                        rIndbAar("ForbrugHotel") = System.DBNull.Value
                        rIndbAar("ForbrugPersoner") = System.DBNull.Value
                        rIndbAar("ForbrugAndet") = System.DBNull.Value
                        rIndbAar("ForbrugTotalt") = System.DBNull.Value

                        rIndbAar("Drivhus") = System.DBNull.Value
                        rIndbAar("Container") = System.DBNull.Value
                        rIndbAar("Friland") = System.DBNull.Value
                        rIndbAar("VandetAreal") = System.DBNull.Value
                        rIndbAar("VandetArealBemærkning") = System.DBNull.Value
                        rIndbAar("CVRNummer") = System.DBNull.Value
                        rIndbAar("EMail") = System.DBNull.Value

                        ' The Aar row is added directly after its data-year row.
                        dtIndb.Rows.Add(rIndbAar)

                    End With

' Target of the type skip above, so unselected plants add no rows.
LoopRGA:
                Next i

                ' All rows added in this pass are written in one save after every plant has been
                ' handled. An exception earlier in the pass leaves them unwritten, while the
                ' delete has already run.
                dbTableIndb.Save(Msg)

            Next

        Catch ex As Exception
            ' Any exception ends the whole run here. It is passed to LogError and not rethrown, so
            ' the caller sees a normal return.
            LogError(ex)
        End Try


    End Sub

End Module
