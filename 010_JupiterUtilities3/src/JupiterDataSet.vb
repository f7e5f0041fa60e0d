' Builds comma-separated lists of quoted GUIDs for localities, plants, boreholes and sample sites
' from a semicolon-separated search string and optional coordinate lists, then hands them to
' LoadDataByGuids to fill the dataset. The constructor splits the search string into one fragment
' per entity and calls a list loader for each. The borehole and sample-site loaders strip the
' fragment's label and look up GUIDs by number or id, and by a small box around each coordinate
' pair, appending them to the shared list fields. A fresh random GUID stands in for a list when
' nothing else fills it. Exceptions are caught and shown in message boxes, not rethrown, and
' Option Compare Text makes string comparisons case-insensitive.
Option Compare Text
Imports DBUtilities
Imports LogUtilities
Imports Utilities
Imports MetaDataUtilities2
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.reflection
Imports System.Data.Common

Partial Public Class JupiterDataSet

    ''' <summary>
    ''' ConnectData is passed to every dbTable query in the shown loaders.
    ''' </summary>
    Public ConnectData As String,
           DSet As New DataSet           'DATA DEFINED AND LOADED

    'MAIN
    Public LocalityDataTable As dbTable, LocalityDataTab As DataTable                               'MAIN
    'DRWPLANT DATA
    Public LocalityPlantDataTable As dbTable, LocalityPlantDataTab As DataTable                     'MAIN
    Public LocalityBorholeDataTable As dbTable, LocalityBorholeDataTab As DataTable                 'MAIN
    Public LocalitySampleSiteDataTable As dbTable, LocalitySampleSiteDataTab As DataTable           'MAIN
    Public LocalityGeotechdocDataTable As dbTable, LocalityGeotechdocDataTab As DataTable           'MAIN
    'BOREDATA
    Public ProjectPhaseDataTable As dbTable, ProjectPhaseDataTab As DataTable
    ''' <summary>
    ''' Each entity has a dbTable and a DataTable field; the shown loaders fill the Borehole and
    ''' SampleSite pairs with GUID-only lookup results, and set the DataTab field from the dbTable's
    ''' DataTable after a successful query.
    ''' </summary>
    Public BoreholeDataTable As dbTable, BoreholeDataTab As DataTable                               'BOREDATA
    Public BorhRemaDataTable As dbTable, BorhRemaDataTab As DataTable                               'BOREDATA
    Public BoreDocDataTable As dbTable, BoreDocDataTab As DataTable                               'BOREDATA
    Public DrilMethDataTable As dbTable, DrilMethDataTab As DataTable                               'BOREDATA
    Public BorhDiamDataTable As dbTable, BorhDiamDataTab As DataTable                               'BOREDATA
    Public CasingDataTable As dbTable, CasingDataTab As DataTable                                   'BOREDATA
    Public LithSampDataTable As dbTable, LithSampDataTab As DataTable                               'BOREDATA
    Public LithStraDataTable As dbTable, LithStraDataTab As DataTable                               'BOREDATA
    Public ChroStraDataTable As dbTable, ChroStraDataTab As DataTable                               'BOREDATA
    Public ClimStraDataTable As dbTable, ClimStraDataTab As DataTable                               'BOREDATA
    Public DeposEnvDataTable As dbTable, DeposEnvDataTab As DataTable                               'BOREDATA
    Public BioStraDataTable As dbTable, BioStraDataTab As DataTable                                 'BOREDATA
    Public IntakeDataTable As dbTable, IntakeDataTab As DataTable                                   'BOREDATA
    Public ScreenDataTable As dbTable, ScreenDataTab As DataTable                                   'BOREDATA
    Public WatlevmpDataTable As dbTable, WatlevmpDataTab As DataTable                               'BOREDATA
    Public WatlevelDataTable As dbTable, WatlevelDataTab As DataTable                               'BOREDATA
    Public PumpingDataTable As dbTable, PumpingDataTab As DataTable                                 'BOREDATA
    Public DischargDataTable As dbTable, DischargDataTab As DataTable                               'BOREDATA
    Public OuttakeDataTable As dbTable, OuttakeDataTab As DataTable                                 'BOREDATA
    Public GravpackDataTable As dbTable, GravpackDataTab As DataTable                               'BOREDATA
    Public GroutDataTable As dbTable, GroutDataTab As DataTable                                     'BOREDATA
    Public GrwChemSampleDataTable As dbTable, GrwChemSampleDataTab As DataTable                     'BOREDATA
    Public GrwChemAnalysisDataTable As dbTable, GrwChemAnalysisDataTab As DataTable                 'BOREDATA
    Public GrwSampleRemarkDataTable As dbTable, GrwSampleRemarkDataTab As DataTable                 'BOREDATA
    Public GrwChemSampledocDataTable As dbTable, GrwChemSampledocDataTab As DataTable               'BOREDATA
    Public GrwAirSampleDataTable As dbTable, GrwAirSampleDataTab As DataTable                       'BOREDATA
    Public GrwAirAnalysisDataTable As dbTable, GrwAirAnalysisDataTab As DataTable                   'BOREDATA
    Public GrwAirSampleRemarkDataTable As dbTable, GrwAirSampleRemarkDataTab As DataTable           'BOREDATA
    Public GrwAirSampledocDataTable As dbTable, GrwAirSampledocDataTab As DataTable                 'BOREDATA
    Public GrwSoilSampleDataTable As dbTable, GrwSoilSampleDataTab As DataTable                     'BOREDATA
    Public GrwSoilAnalysisDataTable As dbTable, GrwSoilAnalysisDataTab As DataTable                 'BOREDATA
    Public GrwSoilSampleRemarkDataTable As dbTable, GrwSoilSampleRemarkDataTab As DataTable         'BOREDATA
    Public GrwSoilSampledocDataTable As dbTable, GrwSoilSampledocDataTab As DataTable               'BOREDATA
    Public AbandGroutDataTable As dbTable, AbandGroutDataTab As DataTable                           'BOREDATA

    Public AbandParamDataTable As dbTable, AbandParamDataTab As DataTable                           'OWC/OWP
    'DRWPLANT DATA
    Public DrwplantDataTable As dbTable, DrwplantDataTab As DataTable
    Public DrwplantCompanyTypeDataTable As dbTable, DrwplantCompanyTypeDataTab As DataTable
    Public PlantDocDataTable As dbTable, PlantDocDataTab As DataTable                               'DRWPLANT
    Public CatchPermDataTable As dbTable, CatchPermDataTab As DataTable                             'DRWPLANT
    Public BoreCatchCondDataTable As dbTable, BoreCatchCondDataTab As DataTable                     'DRWPLANT
    Public WrrCatchmentDataTable As dbTable, WrrCatchmentDataTab As DataTable                       'DRWPLANT
    Public WrrExportDataTable As dbTable, WrrExportDataTab As DataTable                             'DRWPLANT
    Public WrrSupplyDataTable As dbTable, WrrSupplyDataTab As DataTable                             'DRWPLANT
    Public DrwplantIntakeDataTable As dbTable, DrwplantIntakeDataTab As DataTable                   'DRWPLANT
    Public IntakecatchmentDataTable As dbTable, IntakecatchmentDataTab As DataTable                 'DRWPLANT
    Public MeasuringstationDataTable As dbTable, MeasuringstationDataTab As DataTable               'DRWPLANT
    Public PltChemSampleDataTable As dbTable, PltChemSampleDataTab As DataTable                     'DRWPLANT
    Public PltChemAnalysisDataTable As dbTable, PltChemAnalysisDataTab As DataTable                 'DRWPLANT
    Public PltChemSampleRemarkDataTable As dbTable, PltChemSampleRemarkDataTab As DataTable         'DRWPLANT
    Public PltChemSampledocDataTable As dbTable, PltChemSampledocDataTab As DataTable               'DRWPLANT
    Public PltAirSampleDataTable As dbTable, PltAirSampleDataTab As DataTable                       'DRWPLANT
    Public PltAirAnalysisDataTable As dbTable, PltAirAnalysisDataTab As DataTable                   'DRWPLANT
    Public PltAirSampleRemarkDataTable As dbTable, PltAirSampleRemarkDataTab As DataTable           'DRWPLANT
    Public PltAirSampledocDataTable As dbTable, PltAirSampledocDataTab As DataTable                 'DRWPLANT
    'POI DATA
    Public SampleSiteDataTable As dbTable, SampleSiteDataTab As DataTable                           'POI
    Public PoiWaterSampleDataTable As dbTable, PoiWaterSampleDataTab As DataTable                   'POI
    Public PoiWaterAnalysisDataTable As dbTable, PoiWaterAnalysisDataTab As DataTable               'POI
    Public PoiWaterSampleRemarkDataTable As dbTable, PoiWaterSampleRemarkDataTab As DataTable       'POI
    Public PoiWaterSampledocDataTable As dbTable, PoiWaterSampledocDataTab As DataTable             'POI
    Public PoiSoilSampleDataTable As dbTable, PoiSoilSampleDataTab As DataTable                     'POI
    Public PoiSoilAnalysisDataTable As dbTable, PoiSoilAnalysisDataTab As DataTable                 'POI
    Public PoiSoilSampleRemarkDataTable As dbTable, PoiSoilSampleRemarkDataTab As DataTable         'POI
    Public PoiSoilSampledocDataTable As dbTable, PoiSoilSampledocDataTab As DataTable               'POI
    Public PoiAirSampleDataTable As dbTable, PoiAirSampleDataTab As DataTable                       'POI
    Public PoiAirAnalysisDataTable As dbTable, PoiAirAnalysisDataTab As DataTable                   'POI
    Public PoiAirSampleRemarkDataTable As dbTable, PoiAirSampleRemarkDataTab As DataTable           'POI
    Public PoiAirSampledocDataTable As dbTable, PoiAirSampledocDataTab As DataTable                 'POI
    'DOCDATA        
    Public StoredocDataTable As dbTable, StoredocDataTab As DataTable

    Public MetaDB As metaDB
    ''' <summary>
    ''' Late-bound: the code calls ProgressBegin, ProgressIncrement, ProgressEnd, Abort and Msg.Text
    ''' on it, so any object passed in must expose those members or the calls fail at run time.
    ''' </summary>
    Public ParentForm As Object                     'dataWindow

    ''' <summary>
    ''' In the shown code it is set only at construction and when the sample-site id query reports a
    ''' message; other failures leave it False.
    ''' </summary>
    Public HasError As Boolean = False

    ''' <summary>
    ''' The Id lists first hold the raw search fragments picked out by the constructor; the loaders
    ''' then rewrite them as SQL IN-list contents, and the Coord lists hold "(x y)" pairs separated
    ''' by commas.
    ''' </summary>
    Public LocalityNoList As String = "", PlantIdList As String = "", BoreholeNoList As String = "",
             BoreholeCoordList As String = "",
           SampleSiteIdList As String = "",
             SampleSiteCoordList As String = ""
    ''' <summary>
    ''' GUID lists in the form '{guid}','{guid}' that the loaders append to and the dataset load
    ''' uses.
    ''' </summary>
    Public LocalityList As String = "", PlantList As String = "",
          BoreholeList As String = "", SampleSiteList As String = ""

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The list arguments seed the GUID lists, so loaders append to them rather than replace them.
    ''' When a fragment and its seed list are both empty and AllData is True, the list becomes one
    ''' new random GUID; otherwise the loader runs, even on empty input when AllData is False.
    ''' PlantList is loaded only when a PlantId fragment was found.
    ''' </summary>
    Public Sub New(ConnectData As String, SearchString As String,
                   LocalityList As String, PlantList As String, BoreholeList As String, BoreholeCoordList As String,
                   SampleSiteList As String, SampleSiteCoordList As String,
                   ByRef MetaDB As metaDB,
                   Optional AllData As Boolean = True, Optional AllPoints As Boolean = False,
                   Optional SyncDataOnly As Boolean = True, Optional ParentForm As Object = Nothing)

        Try

            Me.ConnectData = ConnectData
            Me.LocalityList = LocalityList
            Me.PlantList = PlantList
            Me.BoreholeList = BoreholeList
            Me.BoreholeCoordList = BoreholeCoordList
            Me.SampleSiteList = SampleSiteList
            Me.SampleSiteCoordList = SampleSiteCoordList
            Me.ParentForm = ParentForm
            Me.MetaDB = MetaDB

            ' Reset so a reused instance does not carry an error flag from an earlier load.
            HasError = False

            ' Double quotes become single quotes so values can go straight into SQL IN lists, and
            ' doubled single quotes then collapse, e.g. ""A"" becomes ''A'' and then 'A'.
            Change(SearchString, Chr(34), "'") 'Chr(34) = " AND Chr(39) = '
            Change(SearchString, "''", "'")

            ' Each semicolon-separated fragment keeps its label, e.g. "BoreholeNo: 1, 2"; the
            ' loaders later strip everything up to the colon.
            Dim Dis() As String = SearchString.Split(";")
            Dim It As String
            For Each It In Dis

                It = Trim(It)
                ' The tests run in this order, so a fragment naming both Localities and PlantId
                ' counts as a locality fragment, and a later fragment of the same kind overwrites
                ' an earlier one.
                If InStr(It, "Localities", CompareMethod.Text) > 0 OrElse InStr(It, "ProjectNo", CompareMethod.Text) > 0 Then
                    LocalityNoList = It
                ElseIf InStr(It, "PlantId", CompareMethod.Text) > 0 Then
                    PlantIdList = It
                ElseIf InStr(It, "BoreholeNo", CompareMethod.Text) > 0 OrElse InStr(It, "PointNo", CompareMethod.Text) > 0 Then
                    BoreholeNoList = It
                ElseIf InStr(It, "SampleSiteId", CompareMethod.Text) > 0 Then
                    SampleSiteIdList = It
                End If
            Next

            ' Progress reporting is optional; an Abort seen here exits before any list is built,
            ' and the Finally block still closes the progress display.
            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressBegin("Loading Jupiter Data", 0, 42)
                ParentForm.ProgressIncrement("Loading: Lists")
                If ParentForm.Abort Then
                    Exit Sub
                End If
            End If
            'CREATES LocalityList
            If LocalityNoList = "" AndAlso Me.LocalityList = "" AndAlso AllData Then Me.LocalityList = "'{" + System.Guid.NewGuid.ToString + "}'" Else LoadLocalityList(LocalityNoList)
            'CREATES PlantList
            If PlantIdList <> "" Then LoadPlantList(PlantIdList)
            'CREATES BoreholeList
            If BoreholeNoList = "" AndAlso Me.BoreholeList = "" AndAlso AllData Then Me.BoreholeList = "'{" + System.Guid.NewGuid.ToString + "}'" Else LoadBoreholeList(BoreholeNoList, Me.BoreholeCoordList)
            'CREATES SampleSiteList
            If SampleSiteIdList = "" AndAlso Me.SampleSiteList = "" AndAlso AllData Then Me.SampleSiteList = "'{" + System.Guid.NewGuid.ToString + "}'" Else LoadSampleSiteList(SampleSiteIdList, Me.SampleSiteCoordList)
            'CREATES THE DATA SET
            LoadDataByGuids(AllData, AllPoints, SyncDataOnly)

        Catch ex As Exception
            ' The error is only shown, so the caller gets a partly filled object and HasError is
            ' not set by this path.
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Either argument may be empty, in which case the matching field is used. The number search
    ''' runs first, then the coordinate search; both append GUIDs to BoreholeList, which may already
    ''' hold values passed to the constructor.
    ''' </summary>
    Public Sub LoadBoreholeList(Optional ByVal BoreholeNoList As String = "", Optional BoreholeCoordList As String = "")

        Dim A As String, Dis() As String
        Dim Msg As String = ""
        Try
            'BoreholeList IS READ OUT OF THE ALL BoreholeList 
            A = nz(BoreholeNoList, Me.BoreholeNoList)
            ' Drops the label before the first colon, e.g. "BoreholeNo: 1, 2" leaves "1, 2".
            Dim D = InStr(A, ":")
            If D > 0 Then A = Trim(Mid(A, D + 1))

            ' An empty input still splits into one empty item, so the rebuilt list is '' and the
            ' query below always runs.
            Dis = A.Split(",")
            Me.BoreholeNoList = ""
            For Each It As String In Dis
                It = Trim(It)
                ' All single quotes are removed before requoting, so items already quoted in the
                ' search string are not quoted twice.
                change(It, "'", "")
                It = Trim(It)
                If Me.BoreholeNoList <> "" Then Me.BoreholeNoList += ","

                ' When IsDGUNr accepts the item, the value from GetDGUNr is quoted instead of the
                ' raw text.
                If IsDGUNr(It) Then
                    Me.BoreholeNoList += "'" & GetDGUNr(It) & "'"
                Else
                    Me.BoreholeNoList += "'" & It & "'"
                End If
            Next
            If Me.BoreholeNoList <> "" Then
                BoreholeDataTable = New dbTable(ConnectData, "SELECT Borehole.GUID FROM Borehole WHERE (Borehole.BoreholeNo IN (" & Me.BoreholeNoList & ")) ORDER BY Borehole.BoreholeNo", "BOREHOLE", True, 0, False, Msg, Nothing)
                ' A non-empty Msg is treated as failure: the list is replaced by one random GUID,
                ' discarding earlier entries, and the coordinate search is skipped.
                If Msg <> "" Then
                    BoreholeList = "'{" + System.Guid.NewGuid.ToString + "}'"
                    MsgBox("LoadBoreholeList:" & vbCrLf & vbCrLf & Msg)
                    Exit Sub
                End If
                BoreholeDataTab = BoreholeDataTable.DataTable

                For Each B0 In BoreholeDataTab.Rows
                    If Not IsDBNull(B0("Guid")) Then
                        ' The text comparison skips a GUID already present anywhere in the list,
                        ' including one seeded from the constructor.
                        If InStr(BoreholeList, B0("Guid").ToString, CompareMethod.Text) = 0 Then
                            If BoreholeList <> "" Then BoreholeList += ","
                            BoreholeList += "'{" + B0("Guid").ToString + "}'"
                        End If
                    End If
                Next
            End If

            'BoreholeList IS READ OUT OF THE ALL BoreholeList 
            A = nz(BoreholeCoordList, Me.BoreholeCoordList)
            ' Each comma-separated item must be an X and Y pair separated by spaces; an item
            ' without a second number throws on SubDis(1), which the Catch below shows, ending the
            ' method.
            If A <> "" Then
                Dim Border As String = "", Cnt As Integer = 0
                Dis = A.Split(",")
                For Each It1 As String In Dis
                    Cnt += 1
                    ' At most 50 pairs are used; later pairs are ignored.
                    If Cnt > 50 Then Exit For
                    change(It1, "(", "")
                    change(It1, ")", "")
                    It1 = Trim(It1)
                    change(It1, "  ", " ")
                    Dim SubDis() As String = It1.Split(" ")
                    Dim X1 = Val(SubDis(0))
                    Dim Y1 = Val(SubDis(1))
                    If Border <> "" Then Border += " OR "

                    ' Each point becomes a box 0.6 units either side, e.g. X 512345.2 gives
                    ' BETWEEN 512344.6 AND 512345.8. Str always writes a period as the decimal
                    ' separator, which keeps the SQL independent of the user's culture, and the
                    ' boxes are joined with OR.
                    Border += "(XUTM32EUREF89 BETWEEN " + Str(X1 - 0.6) + " AND " + Str(X1 + 0.6) +
                                " AND YUTM32EUREF89 BETWEEN " + Str(Y1 - 0.6) + " AND " + Str(Y1 + 0.6) + ")"
                Next

                BoreholeDataTable = New dbTable(ConnectData, "SELECT Borehole.GUID FROM Borehole WHERE " + Border + " ORDER BY Borehole.BoreholeNo", "BOREHOLE", True, 0, False, Msg, Nothing)
                ' A failing coordinate query is ignored without a message.
                If Msg = "" Then
                    BoreholeDataTab = BoreholeDataTable.DataTable
                    For Each B0 In BoreholeDataTab.Rows
                        If Not IsDBNull(B0("Guid")) Then
                            If InStr(BoreholeList, B0("Guid").ToString, CompareMethod.Text) = 0 Then
                                If BoreholeList <> "" Then BoreholeList += ","
                                BoreholeList += "'{" + B0("Guid").ToString + "}'"
                            End If
                        End If
                    Next
                End If
            End If

            ' Because the number list is never empty after the loop above, this fires whenever no
            ' GUID was found, leaving one random GUID in place of an empty list.
            If Me.BoreholeNoList <> "" AndAlso BoreholeList = "" Then BoreholeList = "'{" + System.Guid.NewGuid.ToString + "}'"

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors LoadBoreholeList, but numeric ids stay unquoted, failure sets HasError, and an empty
    ''' id list ends the method before the coordinate search.
    ''' </summary>
    Public Sub LoadSampleSiteList(Optional ByVal SampleSiteIdList As String = "", Optional SampleSiteCoordList As String = "")

        Dim A As String, Dis() As String
        Dim Msg As String = ""
        Try

            A = nz(SampleSiteIdList, Me.SampleSiteIdList)
            Dim D = InStr(A, ":")
            ' Drops the label before the first colon, as for boreholes.
            If D > 0 Then A = Trim(Mid(A, D + 1))
            ' Spaces around commas are removed before splitting, so empty items can then be
            ' skipped.
            change(A, ", ", ",")
            change(A, " ,", ",")
            Me.SampleSiteIdList = ""
            For Each It As String In A.Split(",")
                It = Trim(It)
                If It = "" Then Continue For
                If Me.SampleSiteIdList <> "" Then Me.SampleSiteIdList += ","
                Dim Id As Long
                ' Numeric items are parsed with the invariant culture and written unquoted, e.g. "
                ' 12 " becomes 12.
                If Long.TryParse(It, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, Id) Then
                    Me.SampleSiteIdList += Id.ToString(System.Globalization.CultureInfo.InvariantCulture)
                Else
                    ' Other items lose one pair of surrounding quotes and have inner quotes
                    ' doubled, e.g. 'A1' becomes 'A1' and O'B becomes 'O''B'.
                    If It.Length >= 2 AndAlso It.StartsWith("'") AndAlso It.EndsWith("'") Then It = It.Substring(1, It.Length - 2)
                    Me.SampleSiteIdList += "'" & It.Replace("'", "''") & "'"
                End If
            Next

            ' With no ids, the method returns here, so SampleSiteCoordList is not searched and
            ' SampleSiteList keeps whatever it already had.
            If Me.SampleSiteIdList = "" Then Exit Sub

            SampleSiteDataTable = New dbTable(ConnectData, "SELECT SampleSite.Guid FROM SampleSite WHERE (SampleSite.SampleSiteId IN (" & Me.SampleSiteIdList & ")) ORDER BY SampleSite.SampleSiteId", "SampleSite", True, 0, False, Msg, Nothing)
            ' Unlike the borehole loader, a query message here also sets HasError.
            If Msg <> "" Then
                SampleSiteList = "'{" + System.Guid.NewGuid.ToString + "}'"
                MsgBox("LoadSampleSiteList:" & vbCrLf & vbCrLf & Msg)
                HasError = True
                Exit Sub
            End If
            SampleSiteDataTab = SampleSiteDataTable.DataTable
            ' Every non-null GUID is appended; unlike the coordinate pass below, this loop does
            ' not test whether it is already in the list.
            For Each B0 In SampleSiteDataTab.Rows
                If Not IsDBNull(B0("Guid")) Then
                    If SampleSiteList <> "" Then SampleSiteList += ","
                    SampleSiteList += "'{" + B0("Guid").ToString + "}'"
                End If
            Next

            'SampleSiteList IS READ OUT OF THE ALL SampleSiteList 
            A = nz(SampleSiteCoordList, Me.SampleSiteCoordList)
            ' Same coordinate format, 50-pair limit and 0.6 box as in LoadBoreholeList.
            If A <> "" Then
                Dim Border As String = "", Cnt As Integer = 0
                Dis = A.Split(",")
                For Each It1 As String In Dis
                    Cnt += 1
                    If Cnt > 50 Then Exit For
                    change(It1, "(", "")
                    change(It1, ")", "")
                    It1 = Trim(It1)
                    change(It1, "  ", " ")
                    Dim SubDis() As String = It1.Split(" ")
                    Dim X1 = Val(SubDis(0))
                    Dim Y1 = Val(SubDis(1))
                    If Border <> "" Then Border += " OR "

                    Border += "(XUTM32EUREF89 BETWEEN " + Str(X1 - 0.6) + " AND " + Str(X1 + 0.6) +
                                " AND YUTM32EUREF89 BETWEEN " + Str(Y1 - 0.6) + " AND " + Str(Y1 + 0.6) + ")"
                Next

                SampleSiteDataTable = New dbTable(ConnectData, "SELECT SampleSite.Guid FROM SampleSite WHERE " + Border + " ORDER BY SampleSite.SampleSiteId", "SampleSite", True, 0, False, Msg, Nothing)
                ' A failing coordinate query is ignored without a message.
                If Msg = "" Then
                    SampleSiteDataTab = SampleSiteDataTable.DataTable
                    For Each B0 In SampleSiteDataTab.Rows
                        If Not IsDBNull(B0("Guid")) Then
                            If InStr(SampleSiteList, B0("Guid").ToString, CompareMethod.Text) = 0 Then
                                If SampleSiteList <> "" Then SampleSiteList += ","
                                SampleSiteList += "'{" + B0("Guid").ToString + "}'"
                            End If
                        End If
                    Next
                End If
            End If

            ' Reached only when ids were given, so an id search that found nothing leaves one
            ' random GUID in the list.
            If Me.SampleSiteIdList <> "" AndAlso SampleSiteList = "" Then SampleSiteList = "'{" + System.Guid.NewGuid.ToString + "}'"

        Catch ex As Exception
            ' Exceptions, including a coordinate item with no Y value, end the method and are only
            ' shown; HasError stays unchanged.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
