' Wraps one borehole record held on a remote borehole web service, with a test endpoint and a
' production endpoint chosen by UseTestServices, and keeps content, construction, geology and
' reports in memory as BBoringProd20 types. Load reads content first and then, unless PointsOnly,
' construction, geology and optionally reports and water levels into the public fields. Save
' writes content before construction and geology, because a create in the first step sets
' BoreholeNo, which the later steps stamp onto their data. On the test endpoint, data is
' translated between BBoringProd20 and BBoringTest20 shapes by the reflection-based Convert
' functions at the end, which copy properties by name, and the borehole service clients are built
' on first need and then reused. The functions report failure as False with a message in a ByRef
' ErrMessage rather than by throwing, and Option Compare Text makes every string = and <> here
' case-insensitive, including the property-name matching in the converters.
Option Compare Text

Imports System.ServiceModel.Channels
Imports DMPUtilities.JupiterWriteTest12
Imports DMPUtilities.JupiterWrite12

Public Class JBorehole
    ''' <summary>
    ''' Leaves BoreholeNo empty, so Load returns False until a number is set, and UseTestServices
    ''' False, so calls go to the production endpoint.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Only stores the number, the credentials and the endpoint choice; no service is contacted
    ''' until a Load, Save or other call. The credentials are written to DMP rather than to a field
    ''' of this object, and this class declares no Username or Password of its own for the client
    ''' factories it calls later.
    ''' </summary>
    Public Sub New(ByVal BoreholeNo As String, ByVal Username As String, ByVal Password As String, ByVal UseTest As Boolean)
        MyBase.New()

        Try
            Dim ErrMessage As String = ""
            Me.BoreholeNo = BoreholeNo
            DMP.Username = Username
            DMP.Password = Password
            Me.UseTestServices = UseTest
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Key of the borehole on the service. When it is empty, Load, LoadContent, LoadGeology,
    ''' LoadReports, LoadWatlevels and the Clear methods return False at once. Save creates a new
    ''' borehole when this and ContentStruktur.boreholeNo are both empty, and writes the returned
    ''' number back here.
    ''' </summary>
    Public BoreholeNo As String
    ''' <summary>
    ''' Set True only at the end of a successful Load. Set False when Load fails on content,
    ''' construction or geology, or throws. SaveGeology reads it to decide whether the stored
    ''' lithSamp rows must be deleted before its create.
    ''' </summary>
    Public Exist As Boolean

    ''' <summary>
    ''' General borehole data, always held in the production type. LoadContent replaces it, and Save
    ''' and SaveContent send it, converting it to the test type first when UseTestServices is set.
    ''' Its boreholeNo decides between create and update in Save.
    ''' </summary>
    Public ContentStruktur As New BBoringProd20.boreholeContentStruktur

    ''' <summary>
    ''' Filled by LoadConstruction with the stored construction. SaveConstruction never sends this
    ''' object, so changes meant for the service must go into ConstructionInserted or
    ''' ConstructionUpdated.
    ''' </summary>
    Public ConstructionStruktur As New BBoringProd20.boreholeConstructionStruktur
    ''' <summary>
    ''' Construction rows to be created on the next SaveConstruction. It starts empty and is skipped
    ''' while all seven checked arrays are Nothing. Load stamps its boreholeNo, and SaveConstruction
    ''' stamps it again just before the create.
    ''' </summary>
    Public ConstructionInserted As New BBoringProd20.boreholeConstructionStruktur
    ''' <summary>
    ''' Construction rows to be sent as an update. SaveConstruction does not set its boreholeNo, so
    ''' the key comes from Load or from the caller.
    ''' </summary>
    Public ConstructionUpdated As New BBoringProd20.boreholeConstructionStruktur


    ''' <summary>
    ''' Geology loaded by LoadGeology and written back whole by SaveGeology, which first deletes the
    ''' stored lithSamp rows when Exist is True.
    ''' </summary>
    Public Geology As New BBoringProd20.boreholeGeologyStruktur

    ''' <summary>
    ''' Upload entries paired by index with BoreholeReports: SaveReports sends element i and stores
    ''' the returned fileId in BoreholeReports(i). LoadReports only sizes this array to match and
    ''' leaves every slot Nothing, so the caller must fill each slot before saving.
    ''' </summary>
    Public BoreholeReportFiles() As BBoringProd20.boreholeGeotechReportCreateStruktur
    ''' <summary>
    ''' Report entries from LoadReports. Its length drives the SaveReports loop, so it and
    ''' BoreholeReportFiles must have the same length.
    ''' </summary>
    Public BoreholeReports() As BBoringProd20.boreholeGeotechReportStruktur
    ''' <summary>
    ''' Water levels read by LoadWatlevels. They are already copied into the production write type,
    ''' so entries can be moved into WatlevelsAdded or WatlevelsUpdated and sent.
    ''' </summary>
    Public Watlevels() As DMPUtilities.JupiterWrite12.watlevel
    ''' <summary>
    ''' Water levels to insert. SaveWatLevel passes each one to AddWatLevel, and Nothing means there
    ''' is nothing to add.
    ''' </summary>
    Public WatlevelsAdded() As DMPUtilities.JupiterWrite12.watlevel
    ''' <summary>
    ''' Water levels to update. SaveWatLevel passes each one to UpdateWatLevel after all the adds,
    ''' and Nothing means there is nothing to update.
    ''' </summary>
    Public WatlevelsUpdated() As DMPUtilities.JupiterWrite12.watlevel

    Public SoilSamples As New List(Of SoilSample)
    Public WaterSamples As New List(Of WaterSample)
    Public AirSamples As New List(Of AirSample)

    ''' <summary>
    ''' Checked by every service call, so changing it between calls sends later calls to the other
    ''' endpoint. Data already loaded stays in the production types either way.
    ''' </summary>
    Public UseTestServices As Boolean
    ''' <summary>
    ''' Set True by Load when a step after its guards returns False. Nothing in this class sets it
    ''' back to False, so once True it stays True for this object.
    ''' </summary>
    Public HasError As Boolean = False

    ''' <summary>
    ''' Reads the borehole in a fixed order. Content must succeed first, then construction and
    ''' geology follow, then reports and water levels if requested. Example: PointsOnly False,
    ''' IncludeReports True and IncludeWaterLevels False make four reads (content, construction,
    ''' geology and the report list), and the call returns True with Exist True only if all four
    ''' succeed. ErrMessage holds the message of the first step that failed.
    ''' </summary>
    Public Function Load(ByRef ErrMessage As String, ByVal PointsOnly As Boolean, ByVal IncludeReports As Boolean, ByVal IncludeWaterLevels As Boolean) As Boolean
        Try
            ' An empty number returns False without touching Exist, HasError or ErrMessage, so the
            ' state left by an earlier Load survives.
            If BoreholeNo = "" Then
                Return False
            End If

            ' Load BBoring content, hvis pointonly; returner True
            If Not LoadContent(ErrMessage) Then
                ' Exist is cleared as well as HasError, because without content the borehole
                ' counts as absent. A later SaveGeology then skips deleting lithSamp rows.
                HasError = True
                Exist = False
                Return False
            End If

            ' PointsOnly stops after the content read. Construction, geology, reports and water
            ' levels keep whatever they held before.
            If Not PointsOnly Then
                ' Load construction
                If Not LoadConstruction(ErrMessage) Then
                    HasError = True
                    Exist = False
                    Return False
                End If

                ' Load geology
                If Not LoadGeology(ErrMessage) Then
                    HasError = True
                    Exist = False
                    Return False
                End If

                ' Load reports
                If IncludeReports Then
                    ' A report failure leaves Exist at its previous value, unlike the three steps
                    ' above, and the content, construction and geology just loaded stay in their
                    ' fields.
                    If Not LoadReports(ErrMessage) Then
                        HasError = True
                        Return False
                    End If
                End If

                ' Load waterlevels
                If IncludeWaterLevels Then
                    ' Water levels come from a separate read client in LoadWatlevels, not from the
                    ' borehole service used by the steps above.
                    If Not LoadWatlevels(ErrMessage) Then
                        HasError = True
                        Return False
                    End If
                End If
            End If

            ' Both change sets get the borehole number here. SaveConstruction never sets
            ' boreholeNo on ConstructionUpdated itself, so this is how an update after a Load
            ' carries the right key.
            ConstructionInserted.boreholeNo = BoreholeNo
            ConstructionUpdated.boreholeNo = BoreholeNo

            ' Exist turns True only on this path. With PointsOnly it is True after the content
            ' read alone.
            Exist = True
            Return True
        Catch ex As Exception
            ' ToString keeps the stack trace in the message, while most methods below keep only
            ' ex.Message. HasError is not changed on this path.
            ErrMessage = ex.ToString
            Exist = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes content, then construction, then geology, in that order, because a create in the
    ''' first step sets BoreholeNo and the later two steps stamp that number onto their data. When
    ''' the service rejects the content, the later steps still run and their messages are appended,
    ''' so the result is False if any step failed. Reports and water levels are not saved here;
    ''' SaveReports and SaveWatLevel must be called on their own.
    ''' </summary>
    Public Function Save(Optional ByRef ErrMessage As String = "") As Boolean
        ' ErrMess receives the messages of the construction and geology saves, so ErrMessage can
        ' hold them all, separated by a blank line.
        Dim ErrMess As String = ""
        Dim RetVal As Boolean = True
        Try
            ' Cleared first because the joining below adds a separator only when text is already
            ' present.
            ErrMessage = ""

            ' A known number is copied into the content so that the check below picks an update.
            ' Example: BoreholeNo "" and a fresh ContentStruktur with boreholeNo unset gives a
            ' create, because an unset String compares equal to "" in Visual Basic; a set
            ' BoreholeNo gives an update.
            If BoreholeNo <> "" Then ContentStruktur.boreholeNo = BoreholeNo

            If UseTestServices Then
                ' The test client is built on first need and kept in BBServiceTest for later
                ' calls. ErrMessage is handed to the factory ByRef, and a Nothing result ends the
                ' save with False before anything is sent.
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim ContentStruc As BBoringTest20.boreholeContentStruktur = Nothing
                ' The test service takes BBoringTest20 types, so the production content is copied
                ' across by property name. A conversion failure stops the save before any request
                ' is made.
                If Not ConvertContentProdToTest(ContentStruktur, ContentStruc, ErrMessage) Then
                    Return False
                End If

                If ContentStruktur.boreholeNo = "" Then
                    'insert
                    Dim boreholeCreateStruk As New BBoringTest20.boreholeCreateStruktur()
                    boreholeCreateStruk.boreholeContentStruktur = ContentStruc
                    ' The request wraps the create structure, which wraps the converted content.
                    ' The reply's return member carries both a receipt and a read structure
                    ' holding the new borehole number.
                    Dim boreholeCreateRequest As New BBoringTest20.BoreholeCreateRequest(boreholeCreateStruk)
                    Dim boreholeCreateResponse As BBoringTest20.BoreholeCreateResponse1 = BBServiceTest.BoreholeCreate(boreholeCreateRequest)
                    ' A resultCode of 0 means success for every service call in this class. The
                    ' new number becomes BoreholeNo, which the construction and geology saves
                    ' below then use.
                    If boreholeCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                        BoreholeNo = boreholeCreateResponse.[return].boreholeReadStruktur.boreholeNo
                    Else
                        ' The failure is recorded but not returned, so the construction and
                        ' geology saves are still tried with the unchanged BoreholeNo.
                        ErrMessage = boreholeCreateResponse.[return].receiptStruktur.resultDetail
                        RetVal = False
                    End If
                Else
                    Dim boreholeUpdateStruk As New BBoringTest20.boreholeUpdateStruktur
                    boreholeUpdateStruk.boreholeContentStruktur = ContentStruc
                    ' The update is sent without localities; only the create path sends them.
                    boreholeUpdateStruk.boreholeContentStruktur.localities = Nothing
                    Dim boreholeUpdateRequest As New BBoringTest20.BoreholeUpdateRequest(boreholeUpdateStruk)
                    Dim boreholeUpdateResponse As BBoringTest20.BoreholeUpdateResponse1 = BBServiceTest.BoreholeUpdate(boreholeUpdateRequest)
                    If boreholeUpdateResponse.[return].receiptStruktur.resultCode <> 0 Then
                        ErrMessage = boreholeUpdateResponse.[return].receiptStruktur.resultDetail
                        RetVal = False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then RetVal = False
                End If

                ' Same create-or-update choice as in the test branch, but the production content
                ' is sent as it is, with no conversion.
                If ContentStruktur.boreholeNo = "" Then
                    'insert
                    Dim boreholeCreateStruk As New BBoringProd20.boreholeCreateStruktur()
                    boreholeCreateStruk.boreholeContentStruktur = ContentStruktur
                    Dim boreholeCreateRequest As New BBoringProd20.BoreholeCreateRequest(boreholeCreateStruk)
                    Dim boreholeCreateResponse As BBoringProd20.BoreholeCreateResponse1 = BBServiceProd.BoreholeCreate(boreholeCreateRequest)
                    If boreholeCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                        BoreholeNo = boreholeCreateResponse.[return].boreholeReadStruktur.boreholeNo
                    Else
                        ErrMessage = boreholeCreateResponse.[return].receiptStruktur.resultDetail
                        RetVal = False
                    End If
                Else
                    Dim boreholeUpdateStruk As New BBoringProd20.boreholeUpdateStruktur
                    boreholeUpdateStruk.boreholeContentStruktur = ContentStruktur
                    boreholeUpdateStruk.boreholeContentStruktur.localities = Nothing
                    Dim boreholeUpdateRequest As New BBoringProd20.BoreholeUpdateRequest(boreholeUpdateStruk)
                    Dim boreholeUpdateResponse As BBoringProd20.BoreholeUpdateResponse1 = BBServiceProd.BoreholeUpdate(boreholeUpdateRequest)
                    If boreholeUpdateResponse.[return].receiptStruktur.resultCode <> 0 Then
                        ErrMessage = boreholeUpdateResponse.[return].receiptStruktur.resultDetail
                        RetVal = False
                    End If
                End If
            End If

            ' SaveConstruction sends ConstructionInserted and ConstructionUpdated, not
            ' ConstructionStruktur, and its message is appended after a blank line. Example:
            ' content rejected with "A" and construction with "B" gives "A", two line breaks, then
            ' "B".
            If Not SaveConstruction(ErrMess) Then
                If ErrMessage <> "" Then ErrMessage &= vbCrLf & vbCrLf
                ErrMessage &= ErrMess
                RetVal = False
            End If

            ' Geology is also saved after earlier failures. When Exist is True, SaveGeology first
            ' deletes the stored lithSamp rows.
            If Not SaveGeology(ErrMess) Then
                If ErrMessage <> "" Then ErrMessage &= vbCrLf & vbCrLf
                ErrMessage &= ErrMess
                RetVal = False
            End If

            Return RetVal
        Catch ex As Exception
            ' An exception replaces any messages gathered so far, including those from earlier
            ' steps.
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks only that the chosen endpoint answers an isAlive request with resultCode 0. It
    ''' neither reads nor changes borehole data, but it may build the cached service client as a
    ''' side effect.
    ''' </summary>
    Public Function IsAlive(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim isAliveStruct As New BBoringTest20.isAliveRequest
                Dim isAliveResponse As New BBoringTest20.isAliveResponse
                isAliveResponse = BBServiceTest.isAlive(isAliveStruct)
                ' A nonzero code returns the service's resultDetail. Exceptions, such as a failed
                ' connection, return only ex.Message.
                If isAliveResponse.[return].resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = isAliveResponse.[return].resultDetail
                    Return False
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim isAliveStruct As New BBoringProd20.isAliveRequest
                Dim isAliveResponse As New BBoringProd20.isAliveResponse
                isAliveResponse = BBServiceProd.isAlive(isAliveStruct)
                If isAliveResponse.[return].resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = isAliveResponse.[return].resultDetail
                    Return False
                End If
            End If
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the number given as the parameter, which hides the BoreholeNo field, so checking
    ''' another borehole changes neither this object's key nor its loaded data. Any nonzero
    ''' resultCode reads as not existing, so a missing borehole and a service-side error both give
    ''' False, and ErrMessage tells them apart. No empty-number guard is applied.
    ''' </summary>
    Public Function BoreholeExists(ByVal BoreholeNo As String, ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeReadStruk As New BBoringTest20.boreholeReadStruktur
                boreholeReadStruk.boreholeNo = BoreholeNo
                Dim boreholeReadResponse As New BBoringTest20.BoreholeReadResponse1
                ' Only the receipt of the read is inspected; the content in the reply is
                ' discarded.
                boreholeReadResponse = BBServiceTest.BoreholeRead(New BBoringTest20.BoreholeReadRequest(boreholeReadStruk))
                If boreholeReadResponse.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = boreholeReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeReadStruk As New BBoringProd20.boreholeReadStruktur
                boreholeReadStruk.boreholeNo = BoreholeNo
                Dim boreholeReadResponse As New BBoringProd20.BoreholeReadResponse1
                boreholeReadResponse = BBServiceProd.BoreholeRead(New BBoringProd20.BoreholeReadRequest(boreholeReadStruk))
                If boreholeReadResponse.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = boreholeReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

#Region "Load"
    ''' <summary>
    ''' Reads the content record for BoreholeNo into ContentStruktur. On the test endpoint the reply
    ''' is converted into a new production object, and ContentStruktur is replaced only if that
    ''' conversion succeeds.
    ''' </summary>
    Private Function LoadContent(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeReadStruk As New BBoringTest20.boreholeReadStruktur
                boreholeReadStruk.boreholeNo = BoreholeNo
                Dim boreholeReadResponse As New BBoringTest20.BoreholeReadResponse1
                ' The read must come back with resultCode 0 before its content is used.
                boreholeReadResponse = BBServiceTest.BoreholeRead(New BBoringTest20.BoreholeReadRequest(boreholeReadStruk))
                If boreholeReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeContentStruktur = boreholeReadResponse.[return].boreholeContentStruktur
                ' ContentStruktur is passed ByRef and assigned only at the end of a successful
                ' conversion. On an unexpected array property it keeps its old value and
                ' ErrMessage names the property.
                Dim RetVal As Boolean = ConvertContentTestToProd(tempStruk, ContentStruktur, ErrMessage)
                If Not RetVal Then Return False
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeReadStruk As New BBoringProd20.boreholeReadStruktur
                boreholeReadStruk.boreholeNo = BoreholeNo
                Dim boreholeReadResponse As New BBoringProd20.BoreholeReadResponse1
                boreholeReadResponse = BBServiceProd.BoreholeRead(New BBoringProd20.BoreholeReadRequest(boreholeReadStruk))
                ContentStruktur = boreholeReadResponse.[return].boreholeContentStruktur
                If boreholeReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills ConstructionStruktur with the stored construction. Unlike the other loaders it has no
    ''' empty-number guard; Load checks BoreholeNo before it gets here, but a direct caller with an
    ''' empty number sends that empty key to the service.
    ''' </summary>
    Public Function LoadConstruction(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringTest20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringTest20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceTest.BoreholeConstructionRead(New BBoringTest20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                ' The arrays borhDiam, casing, drilMeth, gravPack, grout, intake, screen and
                ' watlevMP are rebuilt element by element into production types. Any other array
                ' property fails the conversion and leaves ConstructionStruktur as it was.
                Dim RetVal As Boolean = ConvertConstructionTestToProd(tempStruk, ConstructionStruktur, ErrMessage)
                If Not RetVal Then Return False
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringProd20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringProd20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceProd.BoreholeConstructionRead(New BBoringProd20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                ' On the production endpoint the reply's structure is stored directly, with no
                ' conversion.
                ConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Reads the stored geology into Geology. On the test endpoint it goes through
    ''' ConvertGeologyTestToProd, which accepts only the lithSamp, analyses, minorComps, fossils and
    ''' minerals arrays and fails on any other array.
    ''' </summary>
    Public Function LoadGeology(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeGeologyReadStruk As New BBoringTest20.boreholeGeologyReadStruktur
                boreholeGeologyReadStruk.boreholeNo = BoreholeNo
                Dim boreholeGeologyReadResponse As New BBoringTest20.BoreholeGeologyReadResponse1
                boreholeGeologyReadResponse = BBServiceTest.BoreholeGeologyRead(New BBoringTest20.BoreholeGeologyReadRequest(boreholeGeologyReadStruk))
                If boreholeGeologyReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeologyReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeGeologyStruktur = boreholeGeologyReadResponse.[return].boreholeGeologyStruktur
                Dim RetVal As Boolean = ConvertGeologyTestToProd(tempStruk, Geology, ErrMessage)
                If Not RetVal Then Return False
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeGeologyReadStruk As New BBoringProd20.boreholeGeologyReadStruktur
                boreholeGeologyReadStruk.boreholeNo = BoreholeNo
                Dim boreholeGeologyReadResponse As New BBoringProd20.BoreholeGeologyReadResponse1
                boreholeGeologyReadResponse = BBServiceProd.BoreholeGeologyRead(New BBoringProd20.BoreholeGeologyReadRequest(boreholeGeologyReadStruk))
                If boreholeGeologyReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeologyReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                ' The production reply is stored as it is, and SaveGeology later stamps BoreholeNo
                ' on it and on its lithSamp rows.
                Geology = boreholeGeologyReadResponse.[return].boreholeGeologyStruktur
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the list of report entries for the borehole into BoreholeReports and resets
    ''' BoreholeReportFiles to the same length with empty slots. The upload payloads themselves are
    ''' not read back; only entries with file id, url and version arrive.
    ''' </summary>
    Public Function LoadReports(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeGeotechReportListStruk As New BBoringTest20.boreholeGeotechReportListStruktur
                ' The list request is keyed on its dgunr field, which is given the same BoreholeNo
                ' used everywhere else.
                boreholeGeotechReportListStruk.dgunr = BoreholeNo
                Dim boreholeGeotechReportResponse As New BBoringTest20.BoreholeGeotechReportListResponse1
                boreholeGeotechReportResponse = BBServiceTest.BoreholeGeotechReportList(New BBoringTest20.BoreholeGeotechReportListRequest(boreholeGeotechReportListStruk))
                If boreholeGeotechReportResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeotechReportResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeGeotechReportStruktur() = boreholeGeotechReportResponse.[return].reports
                ' When the test service returns no list, BoreholeReports and BoreholeReportFiles
                ' keep what they held before on this path.
                If Not IsNothing(tempStruk) Then
                    ' Both arrays get the same length, matching the index pairing that SaveReports
                    ' relies on. Example: 3 entries give indexes 0 to 2 in both arrays, with the
                    ' three file slots left Nothing.
                    ReDim BoreholeReports(tempStruk.Length - 1)
                    ReDim BoreholeReportFiles(tempStruk.Length - 1)
                    For i = 0 To tempStruk.Length - 1
                        ' Six fields are copied by hand, including the Specified flags that tell
                        ' the XML serializer whether fileId and versionNr carry values. Any other
                        ' field of a report entry stays at its default in the production copy.
                        BoreholeReports(i) = New BBoringProd20.boreholeGeotechReportStruktur
                        BoreholeReports(i).dguNr = tempStruk(i).dguNr
                        BoreholeReports(i).fileId = tempStruk(i).fileId
                        BoreholeReports(i).fileIdSpecified = tempStruk(i).fileIdSpecified
                        BoreholeReports(i).url = tempStruk(i).url
                        BoreholeReports(i).versionNr = tempStruk(i).versionNr
                        BoreholeReports(i).versionNrSpecified = tempStruk(i).versionNrSpecified
                    Next
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeGeotechReportListStruk As New BBoringProd20.boreholeGeotechReportListStruktur
                boreholeGeotechReportListStruk.dgunr = BoreholeNo
                Dim boreholeGeotechReportResponse As New BBoringProd20.BoreholeGeotechReportListResponse1
                boreholeGeotechReportResponse = BBServiceProd.BoreholeGeotechReportList(New BBoringProd20.BoreholeGeotechReportListRequest(boreholeGeotechReportListStruk))
                If boreholeGeotechReportResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeotechReportResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                ' Here the list is taken as returned. A reply with no list sets BoreholeReports to
                ' Nothing and leaves BoreholeReportFiles as it was.
                BoreholeReports = boreholeGeotechReportResponse.[return].reports
                If Not IsNothing(BoreholeReports) Then
                    ReDim BoreholeReportFiles(BoreholeReports.Length - 1)
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads water-level records for BoreholeNo through a separate read client that is created anew
    ''' on each call and given no credentials here. Each record is copied into the write-side
    ''' JupiterWrite12.watlevel type, so Watlevels can be edited and sent back through AddWatLevel
    ''' or UpdateWatLevel.
    ''' </summary>
    Public Function LoadWatlevels(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                Dim jupiterReadClient As New DBUtilities.JupiterReadTest12.JupiterReadClient()
                ' getWatlevel takes only the borehole number, and a Nothing result is handled
                ' below.
                Dim tempReports As DBUtilities.JupiterReadTest12.watlevel() = jupiterReadClient.getWatlevel(BoreholeNo)
                If Not IsNothing(tempReports) Then
                    ' The array is reallocated, which drops earlier entries. When no records come
                    ' back, Watlevels keeps its old contents.
                    ReDim Watlevels(tempReports.Length - 1)
                    For i = 0 To tempReports.Length - 1
                        ' A fresh target is needed because ConvertObject copies into an existing
                        ' instance and takes the target's property list from its runtime type.
                        Watlevels(i) = New DMPUtilities.JupiterWrite12.watlevel
                        ConvertObject(tempReports(i), Watlevels(i), ErrMessage)
                    Next
                End If
            Else
                Dim jupiterReadClient As New DBUtilities.JupiterRead12.JupiterReadClient()
                ' Same flow as the test branch, but it uses the production read client; the target
                ' is still the production write type.
                Dim tempReports As DBUtilities.JupiterRead12.watlevel() = jupiterReadClient.getWatlevel(BoreholeNo)
                If Not IsNothing(tempReports) Then
                    ReDim Watlevels(tempReports.Length - 1)
                    For i = 0 To tempReports.Length - 1
                        Watlevels(i) = New DMPUtilities.JupiterWrite12.watlevel
                        ConvertObject(tempReports(i), Watlevels(i), ErrMessage)
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
#End Region

#Region "Create"

    ''' <summary>
    ''' Creates a borehole from ten given values on whichever endpoint UseTestServices selects,
    ''' whatever the method's name suggests, and on success stores the returned number in
    ''' BoreholeNo. It builds its own content object and leaves ContentStruktur untouched. A later
    ''' Save therefore copies the new BoreholeNo into ContentStruktur and updates with
    ''' ContentStruktur's other values, which may overwrite what was created here.
    ''' </summary>
    Public Function CreateTESTBorehole(ByVal KommuneNr As Integer, ByVal DataOwner As String, ByVal Datum As String, _
                                ByVal Driller As String, ByVal LocatMetho As String, ByVal Purpose As String, _
                                ByVal Location As String, ByVal UtmZone As Integer, ByVal XUtm As Double, ByVal YUtm As Double, _
                                ByRef ErrMessage As String) As Boolean

        Try

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeContentStruk As New BBoringTest20.boreholeContentStruktur
                ' KommuneNr goes into borhTownNo2007, and XUtm and YUtm are sent with UtmZone as
                ' given, with no range check before the request.
                boreholeContentStruk.borhTownNo2007 = KommuneNr
                boreholeContentStruk.dataOwner = DataOwner
                boreholeContentStruk.datum = Datum
                boreholeContentStruk.driller = Driller
                boreholeContentStruk.locatMetho = LocatMetho
                boreholeContentStruk.purpose = Purpose
                boreholeContentStruk.location = Location 'Name of the borehole
                boreholeContentStruk.utmZone = UtmZone
                boreholeContentStruk.XUtm = XUtm
                boreholeContentStruk.YUtm = YUtm

                Dim boreholeCreateStruk As New BBoringTest20.boreholeCreateStruktur
                boreholeCreateStruk.boreholeContentStruktur = boreholeContentStruk
                Dim boreholeCreateResponse As BBoringTest20.BoreholeCreateResponse1
                ' Only the receipt and the new number are read from the reply; no other field of
                ' this object changes.
                boreholeCreateResponse = BBServiceTest.BoreholeCreate(New BBoringTest20.BoreholeCreateRequest(boreholeCreateStruk))
                If boreholeCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                    BoreholeNo = boreholeCreateResponse.[return].boreholeReadStruktur.boreholeNo
                    Return True
                Else
                    ErrMessage = boreholeCreateResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeContentStruk As New BBoringProd20.boreholeContentStruktur
                boreholeContentStruk.borhTownNo2007 = KommuneNr
                boreholeContentStruk.dataOwner = DataOwner
                boreholeContentStruk.datum = Datum
                boreholeContentStruk.driller = Driller
                boreholeContentStruk.locatMetho = LocatMetho
                boreholeContentStruk.purpose = Purpose
                boreholeContentStruk.location = Location 'Name of the borehole
                boreholeContentStruk.utmZone = UtmZone
                boreholeContentStruk.XUtm = XUtm
                boreholeContentStruk.YUtm = YUtm

                Dim boreholeCreateStruk As New BBoringProd20.boreholeCreateStruktur
                boreholeCreateStruk.boreholeContentStruktur = boreholeContentStruk
                Dim boreholeCreateResponse As BBoringProd20.BoreholeCreateResponse1
                boreholeCreateResponse = BBServiceProd.BoreholeCreate(New BBoringProd20.BoreholeCreateRequest(boreholeCreateStruk))
                If boreholeCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                    BoreholeNo = boreholeCreateResponse.[return].boreholeReadStruktur.boreholeNo
                    Return True
                Else
                    ErrMessage = boreholeCreateResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If

        Catch ex As Exception
            ' The exception text is appended to any message already present, for example one left
            ' by the client factory, instead of replacing it.
            ErrMessage &= ex.ToString
            Return False
        End Try
    End Function
#End Region

#Region "Save"
    ''' <summary>
    ''' Sends ContentStruktur as an update only and never creates, so BoreholeNo must already exist
    ''' on the service. Unlike Save, it sends the content's localities as they are. Construction and
    ''' geology are not touched.
    ''' </summary>
    Public Function SaveContent(ByRef ErrMessage As String) As Boolean
        Try
            ' The content always takes this object's number, even an empty one, so the key sent
            ' matches BoreholeNo.
            ContentStruktur.boreholeNo = BoreholeNo

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim ContentStruc As BBoringTest20.boreholeContentStruktur = Nothing
                ' The conversion copies localities directly, the only array accepted in content,
                ' so they reach the test service in this update.
                If Not ConvertContentProdToTest(ContentStruktur, ContentStruc, ErrMessage) Then Return False

                Dim boreholeUpdateStruk As New BBoringTest20.boreholeUpdateStruktur
                boreholeUpdateStruk.boreholeContentStruktur = ContentStruc
                Dim boreholeUpdateResponse As BBoringTest20.BoreholeUpdateResponse1 = BBServiceTest.BoreholeUpdate(New BBoringTest20.BoreholeUpdateRequest(boreholeUpdateStruk))
                If boreholeUpdateResponse.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = boreholeUpdateResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeUpdateStruk As New BBoringProd20.boreholeUpdateStruktur
                boreholeUpdateStruk.boreholeContentStruktur = ContentStruktur
                Dim boreholeUpdateResponse As BBoringProd20.BoreholeUpdateResponse1 = BBServiceProd.BoreholeUpdate(New BBoringProd20.BoreholeUpdateRequest(boreholeUpdateStruk))
                If boreholeUpdateResponse.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = boreholeUpdateResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends ConstructionInserted as a create request and then ConstructionUpdated as an update,
    ''' each only if at least one of borhDiam, casing, intake, screen, watlevMP, gravPack or grout
    ''' is set. drilMeth is not among the checked arrays, so a change set holding only drilMeth is
    ''' skipped. A rejected create stops before the update is sent. Example: Inserted with one
    ''' casing row and Updated empty gives exactly one create request and True.
    ''' </summary>
    Public Function SaveConstruction(ByRef ErrMessage As String) As Boolean
        Try
            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim ConstructionStrukCreate As BBoringTest20.boreholeConstructionStruktur = Nothing
                ' Both sets are converted before either request, so a conversion failure sends
                ' nothing. The converter skips Nothing arrays, so they stay Nothing in the copy
                ' and the emptiness checks below still hold.
                If Not ConvertConstructionProdToTest(ConstructionInserted, ConstructionStrukCreate, ErrMessage) Then Return False

                Dim ConstructionStrukUpdate As BBoringTest20.boreholeConstructionStruktur = Nothing
                If Not ConvertConstructionProdToTest(ConstructionUpdated, ConstructionStrukUpdate, ErrMessage) Then Return False

                ' All seven arrays Nothing means there are no rows to create, and the empty Then
                ' branch skips the request. And evaluates every operand, which costs nothing extra
                ' here since each is a plain Nothing test.
                If ConstructionStrukCreate.borhDiam Is Nothing And _
                    ConstructionStrukCreate.casing Is Nothing And _
                    ConstructionStrukCreate.intake Is Nothing And _
                    ConstructionStrukCreate.screen Is Nothing And _
                    ConstructionStrukCreate.watlevMP Is Nothing And _
                    ConstructionStrukCreate.gravPack Is Nothing And _
                    ConstructionStrukCreate.grout Is Nothing Then
                Else
                    Dim boreholeConstructionCreateStruk As New BBoringTest20.boreholeConstructionCreateStruktur
                    boreholeConstructionCreateStruk.boreholeConstructionStruktur = ConstructionStrukCreate
                    ' The create always carries this object's current BoreholeNo, including a
                    ' number just returned by Save's create.
                    boreholeConstructionCreateStruk.boreholeConstructionStruktur.boreholeNo = BoreholeNo

                    Dim boreholeConstructionCreateResponse As BBoringTest20.BoreholeConstructionCreateResponse1
                    ' A rejected create returns at once, so ConstructionUpdated is not sent in
                    ' that case.
                    boreholeConstructionCreateResponse = BBServiceTest.BoreholeConstructionCreate(New BBoringTest20.BoreholeConstructionCreateRequest(boreholeConstructionCreateStruk))
                    If boreholeConstructionCreateResponse.[return].receiptStruktur.resultCode <> 0 Then
                        ErrMessage = boreholeConstructionCreateResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If

                If ConstructionStrukUpdate.borhDiam Is Nothing And _
                    ConstructionStrukUpdate.casing Is Nothing And _
                    ConstructionStrukUpdate.intake Is Nothing And _
                    ConstructionStrukUpdate.screen Is Nothing And _
                    ConstructionStrukUpdate.watlevMP Is Nothing And _
                    ConstructionStrukUpdate.gravPack Is Nothing And _
                    ConstructionStrukUpdate.grout Is Nothing Then
                Else
                    Dim boreholeConstructionUpdateStruk As New BBoringTest20.boreholeConstructionUpdateStruktur
                    ' The update carries whatever boreholeNo ConstructionUpdated had before
                    ' conversion, normally the one Load set.
                    boreholeConstructionUpdateStruk.boreholeConstructionStruktur = ConstructionStrukUpdate

                    Dim boreholeConstructionUpdateResponse As BBoringTest20.BoreholeConstructionUpdateResponse1
                    boreholeConstructionUpdateResponse = BBServiceTest.BoreholeConstructionUpdate(New BBoringTest20.BoreholeConstructionUpdateRequest(boreholeConstructionUpdateStruk))
                    ' When the update succeeds the method ends here; any create above has already
                    ' succeeded.
                    If boreholeConstructionUpdateResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeConstructionUpdateResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If

                Return True
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                ' The production types need no conversion, so the same seven-array checks run on
                ' the change sets themselves.
                If ConstructionInserted.borhDiam Is Nothing And _
                    ConstructionInserted.casing Is Nothing And _
                    ConstructionInserted.intake Is Nothing And _
                    ConstructionInserted.screen Is Nothing And _
                    ConstructionInserted.watlevMP Is Nothing And _
                    ConstructionInserted.gravPack Is Nothing And _
                    ConstructionInserted.grout Is Nothing Then
                Else
                    Dim boreholeConstructionCreateStruk As New BBoringProd20.boreholeConstructionCreateStruktur
                    boreholeConstructionCreateStruk.boreholeConstructionStruktur = ConstructionInserted
                    boreholeConstructionCreateStruk.boreholeConstructionStruktur.boreholeNo = BoreholeNo

                    Dim boreholeConstructionCreateResponse As BBoringProd20.BoreholeConstructionCreateResponse1
                    ' As in the test branch, a rejected create ends the method before the update.
                    boreholeConstructionCreateResponse = BBServiceProd.BoreholeConstructionCreate(New BBoringProd20.BoreholeConstructionCreateRequest(boreholeConstructionCreateStruk))
                    If boreholeConstructionCreateResponse.[return].receiptStruktur.resultCode <> 0 Then
                        ErrMessage = boreholeConstructionCreateResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If

                If ConstructionUpdated.borhDiam Is Nothing And _
                    ConstructionUpdated.casing Is Nothing And _
                    ConstructionUpdated.intake Is Nothing And _
                    ConstructionUpdated.screen Is Nothing And _
                    ConstructionUpdated.watlevMP Is Nothing And _
                    ConstructionUpdated.gravPack Is Nothing And _
                    ConstructionUpdated.grout Is Nothing Then
                Else
                    Dim boreholeConstructionUpdateStruk As New BBoringProd20.boreholeConstructionUpdateStruktur
                    boreholeConstructionUpdateStruk.boreholeConstructionStruktur = ConstructionUpdated

                    Dim boreholeConstructionUpdateResponse As BBoringProd20.BoreholeConstructionUpdateResponse1
                    boreholeConstructionUpdateResponse = BBServiceProd.BoreholeConstructionUpdate(New BBoringProd20.BoreholeConstructionUpdateRequest(boreholeConstructionUpdateStruk))
                    If boreholeConstructionUpdateResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeConstructionUpdateResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If

                Return True
            End If
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes Geology with a single create request after stamping BoreholeNo on it and on every
    ''' lithSamp. When Exist is True the stored lithSamp rows are deleted first, so the create
    ''' writes to a borehole with no lithSamp rows left. With no lithSamp array nothing is sent and
    ''' the result is True, even if other geology arrays are filled.
    ''' </summary>
    Public Function SaveGeology(ByRef ErrMessage As String) As Boolean
        Try
            Geology.boreholeNo = BoreholeNo

            If IsNothing(Geology) Then Return True
            If IsNothing(Geology.lithSamp) Then Return True
            ' Rows added by the caller may carry no key or another key, so each one gets this
            ' borehole's number before sending.
            For Each lithSamp As BBoringProd20.lithSamp In Geology.lithSamp
                lithSamp.boreholeNo = BoreholeNo
            Next

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim geologyStruk As BBoringTest20.boreholeGeologyStruktur = Nothing
                ' The converted copy already holds the stamped numbers, because the stamping above
                ' runs before conversion.
                If Not ConvertGeologyProdToTest(Geology, geologyStruk, ErrMessage) Then Return False

                ' Exist is True only after a Load, so a borehole just created through Save skips
                ' the delete.
                If Exist Then
                    ClearLithSamp(ErrMessage)
                End If

                ' The whole geology, with all of its arrays, goes in one create request.
                Dim geologyCreateStruk As New BBoringTest20.boreholeGeologyCreateStruktur
                geologyCreateStruk.boreholeGeologyStruktur = geologyStruk
                Dim geologyCreateResponse As BBoringTest20.BoreholeGeologyCreateResponse1 = BBServiceTest.BoreholeGeologyCreate(New BBoringTest20.BoreholeGeologyCreateRequest(geologyCreateStruk))
                If geologyCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = geologyCreateResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                If Exist Then
                    ' A failed delete stops the save before the create is sent.
                    If Not ClearLithSamp(ErrMessage) Then Return False
                End If

                Dim geologyCreateStruk As New BBoringProd20.boreholeGeologyCreateStruktur
                geologyCreateStruk.boreholeGeologyStruktur = Geology
                Dim geologyCreateResponse As BBoringProd20.BoreholeGeologyCreateResponse1 = BBServiceProd.BoreholeGeologyCreate(New BBoringProd20.BoreholeGeologyCreateRequest(geologyCreateStruk))
                If geologyCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                    Return True
                Else
                    ErrMessage = geologyCreateResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If
            End If
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uploads each BoreholeReportFiles(i) and stores the returned fileId in BoreholeReports(i).
    ''' Both arrays must have the same length with every file slot filled; LoadReports sizes them
    ''' equally but leaves the slots Nothing. The loop stops at the first rejection, and uploads
    ''' already made stay on the service.
    ''' </summary>
    Public Function SaveReports(ByRef ErrMessage As String) As Boolean
        Try
            If IsNothing(BoreholeReports) Then Return True

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                For i = 0 To BoreholeReports.Length - 1
                    Dim boreholeGeotechReportCreateStruk1 As New BBoringTest20.boreholeGeotechReportCreateStruktur
                    ' Only dgunr and report are carried into the test request; no other property
                    ' of the file entry is sent on this path.
                    boreholeGeotechReportCreateStruk1.dgunr = BoreholeReportFiles(i).dgunr
                    boreholeGeotechReportCreateStruk1.report = BoreholeReportFiles(i).report
                    Dim boreholeGeotechReportCreateResponse As BBoringTest20.BoreholeGeotechReportCreateResponse1 = Nothing
                    boreholeGeotechReportCreateResponse = BBServiceTest.BoreholeGeotechReportCreate(New BBoringTest20.BoreholeGeotechReportCreateRequest(boreholeGeotechReportCreateStruk1))
                    If boreholeGeotechReportCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                        ' The returned fileId is written into the matching entry, so
                        ' BoreholeReports reflects the uploaded files after a full run.
                        BoreholeReports(i).fileId = boreholeGeotechReportCreateResponse.[return].fileId
                    Else
                        ErrMessage = boreholeGeotechReportCreateResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                Next
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                For i = 0 To BoreholeReports.Length - 1
                    ' The production entry is sent as it is, with all of its properties.
                    Dim boreholeGeotechReportCreateStruk1 As BBoringProd20.boreholeGeotechReportCreateStruktur = BoreholeReportFiles(i)
                    Dim boreholeGeotechReportCreateResponse As BBoringProd20.BoreholeGeotechReportCreateResponse1 = Nothing
                    boreholeGeotechReportCreateResponse = BBServiceProd.BoreholeGeotechReportCreate(New BBoringProd20.BoreholeGeotechReportCreateRequest(boreholeGeotechReportCreateStruk1))
                    If boreholeGeotechReportCreateResponse.[return].receiptStruktur.resultCode = 0 Then
                        BoreholeReports(i).fileId = boreholeGeotechReportCreateResponse.[return].fileId
                    Else
                        ErrMessage = boreholeGeotechReportCreateResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends every entry of WatlevelsAdded through AddWatLevel, then every entry of
    ''' WatlevelsUpdated through UpdateWatLevel, without stopping on a failure. Messages are joined
    ''' with one line break, and the result is True only when no message was gathered. Example: two
    ''' adds where the second fails with X, and one update failing with Y, give X and Y on two lines
    ''' and False.
    ''' </summary>
    Public Function SaveWatLevel(ByRef ErrMessage As String) As Boolean
        Dim ErrMess As String = ""
        Try
            ' Cleared first because success is judged at the end by this text being empty.
            ErrMessage = ""

            If Not IsNothing(WatlevelsAdded) Then
                For Each watlevel As DMPUtilities.JupiterWrite12.watlevel In WatlevelsAdded
                    ' AddWatLevel clears its ErrMessage at the start, so reusing ErrMess across
                    ' iterations never carries an older message into a later one.
                    If Not AddWatLevel(watlevel, ErrMess) Then
                        If ErrMessage <> "" Then ErrMessage &= vbCrLf
                        ErrMessage &= ErrMess
                    End If
                Next
            End If

            If Not IsNothing(WatlevelsUpdated) Then
                For Each watlevel As DMPUtilities.JupiterWrite12.watlevel In WatlevelsUpdated
                    ' Updates are sent after all adds have been tried, whatever the adds returned.
                    If Not UpdateWatLevel(watlevel, ErrMess) Then
                        If ErrMessage <> "" Then ErrMessage &= vbCrLf
                        ErrMessage &= ErrMess
                    End If
                Next
            End If


            If ErrMessage = "" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one water level. A write client is fetched on every call rather than cached. Success
    ''' is decided by ErrMessage being empty at the end, so any text left by the client factory, the
    ''' conversion or the reply counts as failure.
    ''' </summary>
    Public Function AddWatLevel(ByVal WatLevel As DMPUtilities.JupiterWrite12.watlevel, ByRef ErrMessage As String) As Boolean
        Try
            ErrMessage = ""
            If UseTestServices Then
                Dim jw As DMPUtilities.JupiterWriteTest12.JupiterWrite = DMPUtilities.DMP.GetJupiterServiceTest12(Username, Password, ErrMessage)
                If jw Is Nothing Then Return False

                Dim WLevel As New DMPUtilities.JupiterWriteTest12.watlevel
                ' On the test endpoint the production write record is copied by property name into
                ' the test write type before it is sent.
                ConvertObject(WatLevel, WLevel, ErrMessage)
                Dim RetStruk As DMPUtilities.JupiterWriteTest12.elementError() = jw.insertWatLevelPw(New DMPUtilities.JupiterWriteTest12.insertWatLevelPwRequest(WLevel)).[return]
                ' The reply lists element errors. Only the first error's text is kept, and an
                ' empty list means the insert was accepted.
                If RetStruk.Length > 0 Then
                    ErrMessage = RetStruk(0).errorMesage
                End If
            Else
                Dim jw As DMPUtilities.JupiterWrite12.JupiterWrite = DMPUtilities.DMP.GetJupiterServiceProd12(Username, Password, ErrMessage)
                If jw Is Nothing Then Return False

                ' insertWatLevelPw on the production client takes the production write type, so
                ' the record is sent without conversion.
                Dim RetStruk As DMPUtilities.JupiterWrite12.elementError() = jw.insertWatLevelPw(New DMPUtilities.JupiterWrite12.insertWatLevelPwRequest(WatLevel)).[return]
                If RetStruk.Length > 0 Then
                    ErrMessage = RetStruk(0).errorMesage
                End If
            End If

            If ErrMessage = "" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as AddWatLevel, but with updateWatLevelPw. The text of the first element error in
    ''' the reply decides the result, True when that text is empty.
    ''' </summary>
    Public Function UpdateWatLevel(ByVal WatLevel As DMPUtilities.JupiterWrite12.watlevel, ByRef ErrMessage As String) As Boolean
        Try
            ErrMessage = ""
            If UseTestServices Then
                Dim jw As DMPUtilities.JupiterWriteTest12.JupiterWrite = DMPUtilities.DMP.GetJupiterServiceTest12(Username, Password, ErrMessage)
                If jw Is Nothing Then Return False

                Dim WLevel As New DMPUtilities.JupiterWriteTest12.watlevel
                ' The conversion copies into a new test record, so the caller's WatLevel is not
                ' changed.
                ConvertObject(WatLevel, WLevel, ErrMessage)
                Dim RetStruk As DMPUtilities.JupiterWriteTest12.elementError() = jw.updateWatLevelPw(New DMPUtilities.JupiterWriteTest12.updateWatLevelPwRequest(WLevel)).[return]
                ErrMessage = RetStruk(0).errorMesage
            Else
                Dim jw As DMPUtilities.JupiterWrite12.JupiterWrite = DMPUtilities.DMP.GetJupiterServiceProd12(Username, Password, ErrMessage)
                If jw Is Nothing Then Return False

                Dim RetStruk As DMPUtilities.JupiterWrite12.elementError() = jw.updateWatLevelPw(New DMPUtilities.JupiterWrite12.updateWatLevelPwRequest(WatLevel)).[return]
                ErrMessage = RetStruk(0).errorMesage
            End If

            If ErrMessage = "" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
#End Region

#Region "Clear"
    ''' <summary>
    ''' Deletes every borhDiam row stored for BoreholeNo in one request. It reads the current
    ''' construction from the service rather than using ConstructionStruktur, so rows stored since
    ''' the last Load are deleted too. With no rows stored it returns True without a delete.
    ''' Example: stored diameterNo values 1, 2 and 3 give the key list 1, 2, 3.
    ''' </summary>
    Public Function ClearBorhDiam(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringTest20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringTest20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceTest.BoreholeConstructionRead(New BBoringTest20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                ' A rejected construction read returns False before any delete is attempted.
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.borhDiam IsNot Nothing Then
                    Dim boreholeBorhDiamDeleteStruk As New BBoringTest20.boreholeBorhDiamDeleteStruktur
                    ' Keys are nullable Integer to match diameterNoList, with one slot per stored
                    ' row, in reply order.
                    Dim keys(tempStruk.borhDiam.Length - 1) As Integer?

                    For i = 0 To tempStruk.borhDiam.Length - 1
                        keys(i) = tempStruk.borhDiam(i).diameterNo
                    Next

                    boreholeBorhDiamDeleteStruk.boreholeNo = BoreholeNo
                    boreholeBorhDiamDeleteStruk.diameterNoList = keys
                    Dim boreholeBorhDiamDeleteResponse As BBoringTest20.BoreholeConstructionBorhDiamDeleteResponse = BBServiceTest.BoreholeConstructionBorhDiamDelete(New BBoringTest20.BoreholeConstructionBorhDiamDeleteRequest(boreholeBorhDiamDeleteStruk))
                    If boreholeBorhDiamDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeBorhDiamDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringProd20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringProd20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceProd.BoreholeConstructionRead(New BBoringProd20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringProd20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.borhDiam IsNot Nothing Then
                    Dim boreholeBorhDiamDeleteStruk As New BBoringProd20.boreholeBorhDiamDeleteStruktur
                    Dim keys(tempStruk.borhDiam.Length - 1) As Integer?

                    For i = 0 To tempStruk.borhDiam.Length - 1
                        keys(i) = tempStruk.borhDiam(i).diameterNo
                    Next

                    boreholeBorhDiamDeleteStruk.boreholeNo = BoreholeNo
                    boreholeBorhDiamDeleteStruk.diameterNoList = keys
                    Dim boreholeBorhDiamDeleteResponse As BBoringProd20.BoreholeConstructionBorhDiamDeleteResponse = BBServiceProd.BoreholeConstructionBorhDiamDelete(New BBoringProd20.BoreholeConstructionBorhDiamDeleteRequest(boreholeBorhDiamDeleteStruk))
                    If boreholeBorhDiamDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeBorhDiamDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Same read-then-delete flow as ClearBorhDiam, for casing rows keyed by casingNo. Only casing
    ''' is deleted; the other construction arrays in the same reply stay stored.
    ''' </summary>
    Public Function ClearCasing(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringTest20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringTest20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceTest.BoreholeConstructionRead(New BBoringTest20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.casing IsNot Nothing Then
                    Dim boreholeCasingDeleteStruk As New BBoringTest20.boreholeCasingDeleteStruktur
                    ' One key per stored casing row, in reply order; for example, two rows with
                    ' casingNo 4 and 7 give the list 4, 7.
                    Dim keys(tempStruk.casing.Length - 1) As Integer?

                    For i = 0 To tempStruk.casing.Length - 1
                        keys(i) = tempStruk.casing(i).casingNo
                    Next

                    boreholeCasingDeleteStruk.boreholeNo = BoreholeNo
                    boreholeCasingDeleteStruk.casingNoList = keys
                    Dim boreholeCasingDeleteResponse As BBoringTest20.BoreholeConstructionCasingDeleteResponse = BBServiceTest.BoreholeConstructionCasingDelete(New BBoringTest20.BoreholeConstructionCasingDeleteRequest(boreholeCasingDeleteStruk))
                    If boreholeCasingDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeCasingDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringProd20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringProd20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceProd.BoreholeConstructionRead(New BBoringProd20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringProd20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.casing IsNot Nothing Then
                    Dim boreholeCasingDeleteStruk As New BBoringProd20.boreholeCasingDeleteStruktur
                    Dim keys(tempStruk.casing.Length - 1) As Integer?

                    For i = 0 To tempStruk.casing.Length - 1
                        keys(i) = tempStruk.casing(i).casingNo
                    Next

                    boreholeCasingDeleteStruk.boreholeNo = BoreholeNo
                    boreholeCasingDeleteStruk.casingNoList = keys
                    Dim boreholeCasingDeleteResponse As BBoringProd20.BoreholeConstructionCasingDeleteResponse = BBServiceProd.BoreholeConstructionCasingDelete(New BBoringProd20.BoreholeConstructionCasingDeleteRequest(boreholeCasingDeleteStruk))
                    If boreholeCasingDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeCasingDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Deletes all intake rows stored for BoreholeNo, collecting their intakeNo values from a fresh
    ''' construction read. Like the other Clear methods, it returns False for an empty BoreholeNo
    ''' and True when the service holds no rows of this kind.
    ''' </summary>
    Public Function ClearIntake(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringTest20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringTest20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceTest.BoreholeConstructionRead(New BBoringTest20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.intake IsNot Nothing Then
                    Dim boreholeIntakeDeleteStruk As New BBoringTest20.boreholeIntakeDeleteStruktur
                    Dim keys(tempStruk.intake.Length - 1) As Integer?

                    For i = 0 To tempStruk.intake.Length - 1
                        ' The delete list is built from the service's own copy, so it matches what
                        ' is stored even when the local construction fields differ.
                        keys(i) = tempStruk.intake(i).intakeNo
                    Next

                    boreholeIntakeDeleteStruk.boreholeNo = BoreholeNo
                    boreholeIntakeDeleteStruk.intakeNoList = keys
                    Dim boreholeIntakeDeleteResponse As BBoringTest20.BoreholeConstructionIntakeDeleteResponse = BBServiceTest.BoreholeConstructionIntakeDelete(New BBoringTest20.BoreholeConstructionIntakeDeleteRequest(boreholeIntakeDeleteStruk))
                    If boreholeIntakeDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeIntakeDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringProd20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringProd20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceProd.BoreholeConstructionRead(New BBoringProd20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringProd20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.intake IsNot Nothing Then
                    Dim boreholeIntakeDeleteStruk As New BBoringProd20.boreholeIntakeDeleteStruktur
                    Dim keys(tempStruk.intake.Length - 1) As Integer?

                    For i = 0 To tempStruk.intake.Length - 1
                        keys(i) = tempStruk.intake(i).intakeNo
                    Next

                    boreholeIntakeDeleteStruk.boreholeNo = BoreholeNo
                    boreholeIntakeDeleteStruk.intakeNoList = keys
                    Dim boreholeIntakeDeleteResponse As BBoringProd20.BoreholeConstructionIntakeDeleteResponse = BBServiceProd.BoreholeConstructionIntakeDelete(New BBoringProd20.BoreholeConstructionIntakeDeleteRequest(boreholeIntakeDeleteStruk))
                    If boreholeIntakeDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeIntakeDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Deletes all screen rows for BoreholeNo by screenNo, using the same pattern as the other
    ''' construction Clear methods. A rejected read or delete returns the service's resultDetail as
    ''' ErrMessage.
    ''' </summary>
    Public Function ClearScreen(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringTest20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringTest20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceTest.BoreholeConstructionRead(New BBoringTest20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.screen IsNot Nothing Then
                    Dim boreholeScreenDeleteStruk As New BBoringTest20.boreholeScreenDeleteStruktur
                    Dim keys(tempStruk.screen.Length - 1) As Integer?

                    For i = 0 To tempStruk.screen.Length - 1
                        ' Every stored screen row is listed; no filtering by depth or any other
                        ' field is applied.
                        keys(i) = tempStruk.screen(i).screenNo
                    Next

                    boreholeScreenDeleteStruk.boreholeNo = BoreholeNo
                    boreholeScreenDeleteStruk.screenNoList = keys
                    Dim boreholeScreenDeleteResponse As BBoringTest20.BoreholeConstructionScreenDeleteResponse = BBServiceTest.BoreholeConstructionScreenDelete(New BBoringTest20.BoreholeConstructionScreenDeleteRequest(boreholeScreenDeleteStruk))
                    If boreholeScreenDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeScreenDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringProd20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringProd20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceProd.BoreholeConstructionRead(New BBoringProd20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringProd20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.screen IsNot Nothing Then
                    Dim boreholeScreenDeleteStruk As New BBoringProd20.boreholeScreenDeleteStruktur
                    Dim keys(tempStruk.screen.Length - 1) As Integer?

                    For i = 0 To tempStruk.screen.Length - 1
                        keys(i) = tempStruk.screen(i).screenNo
                    Next

                    boreholeScreenDeleteStruk.boreholeNo = BoreholeNo
                    boreholeScreenDeleteStruk.screenNoList = keys
                    Dim boreholeScreenDeleteResponse As BBoringProd20.BoreholeConstructionScreenDeleteResponse = BBServiceProd.BoreholeConstructionScreenDelete(New BBoringProd20.BoreholeConstructionScreenDeleteRequest(boreholeScreenDeleteStruk))
                    If boreholeScreenDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeScreenDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes all watlevMP rows for BoreholeNo. The keys come from each row's watlevMPNo and are
    ''' sent in watLevMPNoList.
    ''' </summary>
    Public Function ClearWatlevMP(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringTest20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringTest20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceTest.BoreholeConstructionRead(New BBoringTest20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                ' Nothing here means the service holds no watlevMP rows, and the method falls
                ' through to return True.
                If tempStruk.watlevMP IsNot Nothing Then
                    Dim boreholeWatlevMPDeleteStruk As New BBoringTest20.boreholeWatlevMPDeleteStruktur
                    Dim keys(tempStruk.watlevMP.Length - 1) As Integer?

                    For i = 0 To tempStruk.watlevMP.Length - 1
                        keys(i) = tempStruk.watlevMP(i).watlevMPNo
                    Next

                    boreholeWatlevMPDeleteStruk.boreholeNo = BoreholeNo
                    boreholeWatlevMPDeleteStruk.watLevMPNoList = keys
                    Dim boreholeWatlevMPDeleteResponse As BBoringTest20.BoreholeConstructionWatlevMPDeleteResponse = BBServiceTest.BoreholeConstructionWatlevMPDelete(New BBoringTest20.BoreholeConstructionWatlevMPDeleteRequest(boreholeWatlevMPDeleteStruk))
                    If boreholeWatlevMPDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeWatlevMPDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeConstructionReadStruk As New BBoringProd20.boreholeConstructionReadStruktur
                boreholeConstructionReadStruk.boreholeNo = BoreholeNo
                Dim boreholeConstructionReadResponse As New BBoringProd20.BoreholeConstructionReadResponse1
                boreholeConstructionReadResponse = BBServiceProd.BoreholeConstructionRead(New BBoringProd20.BoreholeConstructionReadRequest(boreholeConstructionReadStruk))
                If boreholeConstructionReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeConstructionReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringProd20.boreholeConstructionStruktur = boreholeConstructionReadResponse.[return].boreholeConstructionStruktur
                If tempStruk.watlevMP IsNot Nothing Then
                    Dim boreholeWatlevMPDeleteStruk As New BBoringProd20.boreholeWatlevMPDeleteStruktur
                    Dim keys(tempStruk.watlevMP.Length - 1) As Integer?

                    For i = 0 To tempStruk.watlevMP.Length - 1
                        keys(i) = tempStruk.watlevMP(i).watlevMPNo
                    Next

                    boreholeWatlevMPDeleteStruk.boreholeNo = BoreholeNo
                    boreholeWatlevMPDeleteStruk.watLevMPNoList = keys
                    Dim boreholeWatlevMPDeleteResponse As BBoringProd20.BoreholeConstructionWatlevMPDeleteResponse = BBServiceProd.BoreholeConstructionWatlevMPDelete(New BBoringProd20.BoreholeConstructionWatlevMPDeleteRequest(boreholeWatlevMPDeleteStruk))
                    If boreholeWatlevMPDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeWatlevMPDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes every lithSamp row stored for BoreholeNo, reading the current geology from the
    ''' service to get their sampleNo keys. SaveGeology calls it when Exist is True so that its
    ''' create starts with no stored samples. When none are stored it returns True without a delete.
    ''' </summary>
    Public Function ClearLithSamp(ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeGeologyReadStruk As New BBoringTest20.boreholeGeologyReadStruktur
                boreholeGeologyReadStruk.boreholeNo = BoreholeNo
                Dim boreholeGeologyReadResponse As New BBoringTest20.BoreholeGeologyReadResponse1
                boreholeGeologyReadResponse = BBServiceTest.BoreholeGeologyRead(New BBoringTest20.BoreholeGeologyReadRequest(boreholeGeologyReadStruk))
                If boreholeGeologyReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeologyReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeGeologyStruktur = boreholeGeologyReadResponse.[return].boreholeGeologyStruktur
                If tempStruk.lithSamp IsNot Nothing Then
                    Dim boreholeLithSampDeleteStruk As New BBoringTest20.boreholeLithSampDeleteStruktur
                    ' Unlike the construction Clear methods, the keys here are plain Integer,
                    ' matching the sampleNo list of the delete request.
                    Dim keys(tempStruk.lithSamp.Length - 1) As Integer

                    For i = 0 To tempStruk.lithSamp.Length - 1
                        keys(i) = tempStruk.lithSamp(i).sampleNo
                    Next

                    boreholeLithSampDeleteStruk.boreholeNo = BoreholeNo
                    boreholeLithSampDeleteStruk.sampleNo = keys
                    Dim boreholeLithSampDeleteResponse As BBoringTest20.BoreholeGeologyLithSampDeleteResponse = BBServiceTest.BoreholeGeologyLithSampDelete(New BBoringTest20.BoreholeGeologyLithSampDeleteRequest(boreholeLithSampDeleteStruk))
                    If boreholeLithSampDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeLithSampDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeGeologyReadStruk As New BBoringProd20.boreholeGeologyReadStruktur
                boreholeGeologyReadStruk.boreholeNo = BoreholeNo
                Dim boreholeGeologyReadResponse As New BBoringProd20.BoreholeGeologyReadResponse1
                boreholeGeologyReadResponse = BBServiceProd.BoreholeGeologyRead(New BBoringProd20.BoreholeGeologyReadRequest(boreholeGeologyReadStruk))
                If boreholeGeologyReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeologyReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringProd20.boreholeGeologyStruktur = boreholeGeologyReadResponse.[return].boreholeGeologyStruktur
                If tempStruk.lithSamp IsNot Nothing Then
                    Dim boreholeLithSampDeleteStruk As New BBoringProd20.boreholeLithSampDeleteStruktur
                    Dim keys(tempStruk.lithSamp.Length - 1) As Integer

                    For i = 0 To tempStruk.lithSamp.Length - 1
                        keys(i) = tempStruk.lithSamp(i).sampleNo
                    Next

                    boreholeLithSampDeleteStruk.boreholeNo = BoreholeNo
                    boreholeLithSampDeleteStruk.sampleNo = keys
                    Dim boreholeLithSampDeleteResponse As BBoringProd20.BoreholeGeologyLithSampDeleteResponse = BBServiceProd.BoreholeGeologyLithSampDelete(New BBoringProd20.BoreholeGeologyLithSampDeleteRequest(boreholeLithSampDeleteStruk))
                    If boreholeLithSampDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeLithSampDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the analyses whose sampleNo equals the given SampleNo, read from the current
    ''' stored geology. The key array is sized for all analyses, filled from the front with matches,
    ''' then cut down to the number of matches.
    ''' </summary>
    Public Function ClearAnalysesNOTRELEVANT(ByVal SampleNo As String, ByRef ErrMessage As String) As Boolean
        Try
            If BoreholeNo = "" Then Return False

            If UseTestServices Then
                If BBServiceTest Is Nothing Then
                    BBServiceTest = GetBBoringServiceTest20(Username, Password, ErrMessage)
                    If BBServiceTest Is Nothing Then Return False
                End If

                Dim boreholeGeologyReadStruk As New BBoringTest20.boreholeGeologyReadStruktur
                boreholeGeologyReadStruk.boreholeNo = BoreholeNo
                Dim boreholeGeologyReadResponse As New BBoringTest20.BoreholeGeologyReadResponse1
                boreholeGeologyReadResponse = BBServiceTest.BoreholeGeologyRead(New BBoringTest20.BoreholeGeologyReadRequest(boreholeGeologyReadStruk))
                If boreholeGeologyReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeologyReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringTest20.boreholeGeologyStruktur = boreholeGeologyReadResponse.[return].boreholeGeologyStruktur
                If tempStruk.analyses IsNot Nothing Then
                    Dim boreholeAnalysesDeleteStruk As New BBoringTest20.boreholeAnalysesDeleteStruktur
                    Dim keys(tempStruk.analyses.Length - 1) As Integer?
                    Dim index As Integer = 0

                    For i = 0 To tempStruk.analyses.Length - 1
                        ' Example: SampleNo "3" against analyses with sampleNo 3, 5, 3 and
                        ' analysisNo 10, 11, 12 sets keys(0)=10 and keys(1)=12 and leaves index at
                        ' 2.
                        If tempStruk.analyses(i).sampleNo = SampleNo Then
                            keys(index) = tempStruk.analyses(i).analysisNo
                            index += 1
                        End If
                    Next

                    ' With no match nothing is sent and the result is True.
                    If index = 0 Then Return True

                    ' ReDim Preserve keeps the first index entries; in the example above, 3 slots
                    ' shrink to 2, holding 10 and 12.
                    ReDim Preserve keys(index - 1)
                    boreholeAnalysesDeleteStruk.boreholeNo = BoreholeNo
                    boreholeAnalysesDeleteStruk.sampleNo = SampleNo
                    boreholeAnalysesDeleteStruk.analysisNoList = keys
                    ' The request names the sample as well as the analysis numbers, so only that
                    ' sample's analyses are addressed.
                    Dim boreholeAnalysesDeleteResponse As BBoringTest20.BoreholeGeologyAnalysesDeleteResponse = BBServiceTest.BoreholeGeologyAnalysesDelete(New BBoringTest20.BoreholeGeologyAnalysesDeleteRequest(boreholeAnalysesDeleteStruk))
                    If boreholeAnalysesDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeAnalysesDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            Else
                If BBServiceProd Is Nothing Then
                    BBServiceProd = GetBBoringServiceProd20(Username, Password, ErrMessage)
                    If BBServiceProd Is Nothing Then Return False
                End If

                Dim boreholeGeologyReadStruk As New BBoringProd20.boreholeGeologyReadStruktur
                boreholeGeologyReadStruk.boreholeNo = BoreholeNo
                Dim boreholeGeologyReadResponse As New BBoringProd20.BoreholeGeologyReadResponse1
                boreholeGeologyReadResponse = BBServiceProd.BoreholeGeologyRead(New BBoringProd20.BoreholeGeologyReadRequest(boreholeGeologyReadStruk))
                If boreholeGeologyReadResponse.[return].receiptStruktur.resultCode <> 0 Then
                    ErrMessage = boreholeGeologyReadResponse.[return].receiptStruktur.resultDetail
                    Return False
                End If

                Dim tempStruk As BBoringProd20.boreholeGeologyStruktur = boreholeGeologyReadResponse.[return].boreholeGeologyStruktur
                If tempStruk.analyses IsNot Nothing Then
                    Dim boreholeAnalysesDeleteStruk As New BBoringProd20.boreholeAnalysesDeleteStruktur
                    Dim keys(tempStruk.analyses.Length - 1) As Integer?
                    Dim index As Integer = 0

                    For i = 0 To tempStruk.analyses.Length - 1
                        If tempStruk.analyses(i).sampleNo = SampleNo Then
                            keys(index) = tempStruk.analyses(i).analysisNo
                            index += 1
                        End If
                    Next

                    ' The same trimming as in the test branch keeps only the matched keys.
                    ReDim Preserve keys(index - 1)
                    boreholeAnalysesDeleteStruk.boreholeNo = BoreholeNo
                    boreholeAnalysesDeleteStruk.sampleNo = SampleNo
                    boreholeAnalysesDeleteStruk.analysisNoList = keys
                    Dim boreholeAnalysesDeleteResponse As BBoringProd20.BoreholeGeologyAnalysesDeleteResponse = BBServiceProd.BoreholeGeologyAnalysesDelete(New BBoringProd20.BoreholeGeologyAnalysesDeleteRequest(boreholeAnalysesDeleteStruk))
                    If boreholeAnalysesDeleteResponse.[return].receiptStruktur.resultCode = 0 Then
                        Return True
                    Else
                        ErrMessage = boreholeAnalysesDeleteResponse.[return].receiptStruktur.resultDetail
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try

    End Function
#End Region

#Region "Convert boreholeData2_0Struktur"
    ''' <summary>
    ''' Copies a test content record into a new production one by matching property names. Nothing
    ''' values are skipped so the target keeps its defaults, and read-only target properties are
    ''' ignored. localities is the only array accepted and is assigned as it is; any other
    ''' non-Nothing array aborts with a message naming it. ToStructure is set only on success.
    ''' </summary>
    Public Function ConvertContentTestToProd(ByVal FromStructure As BBoringTest20.boreholeContentStruktur, _
                                             ByRef ToStructure As BBoringProd20.boreholeContentStruktur, _
                                             ByRef ErrMessage As String) As Boolean
        Try
            Dim ToStruc As New BBoringProd20.boreholeContentStruktur
            ' TestProdProps lists the production target's properties and TestTestProps the test
            ' source's.
            Dim TestType As System.Type = ToStruc.GetType
            Dim TestProdProps() As System.Reflection.PropertyInfo = TestType.GetProperties
            Dim TestType2 As System.Type = FromStructure.GetType
            Dim TestTestProps() As System.Reflection.PropertyInfo = TestType2.GetProperties

            ' Every target property is compared with every source property, so the work grows with
            ' the product of the two counts.
            For Each TestProdProp As System.Reflection.PropertyInfo In TestProdProps
                For Each TestTestProp As System.Reflection.PropertyInfo In TestTestProps
                    If TestProdProp.Name = TestTestProp.Name Then
                        ' A Nullable with no value is read back as Nothing, so it is skipped as
                        ' well and the target keeps its default.
                        If TestTestProp.GetValue(FromStructure, Nothing) IsNot Nothing Then
                            If TestProdProp.CanWrite Then
                                If TestTestProp.PropertyType.IsArray Then
                                    ' Select Case follows Option Compare Text, so the array name
                                    ' matches whatever its case.
                                    Select Case TestTestProp.Name
                                        Case "localities"
                                            ' The localities array is assigned as a whole and not
                                            ' rebuilt element by element, unlike the construction
                                            ' and geology arrays.
                                            TestProdProp.SetValue(ToStruc, TestTestProp.GetValue(FromStructure, Nothing), Nothing)
                                        Case Else
                                            ErrMessage = "Ugyldigt array i boreholeContentStruktur: " & TestProdProp.Name
                                            Return False
                                    End Select
                                Else
                                    TestProdProp.SetValue(ToStruc, TestTestProp.GetValue(FromStructure, Nothing), Nothing)
                                End If
                                ' Exit For leaves the inner loop only after a write. If a match is
                                ' skipped because its value is Nothing or the target is read-only,
                                ' the search continues through the remaining source properties.
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            ToStructure = ToStruc
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirror of ConvertContentTestToProd, going from production to test types, with the same rules
    ''' for Nothing values, read-only properties and the localities array. Save and SaveContent call
    ''' it before each content request to the test endpoint.
    ''' </summary>
    Public Function ConvertContentProdToTest(ByVal FromStructure As BBoringProd20.boreholeContentStruktur, _
                                             ByRef ToStructure As BBoringTest20.boreholeContentStruktur, _
                                             ByRef ErrMessage As String) As Boolean

        Try
            ' A fresh test object is built, so properties left out of the copy keep the defaults
            ' of the test type.
            Dim ToStruc As New BBoringTest20.boreholeContentStruktur
            Dim TestType As System.Type = ToStruc.GetType
            Dim TestTestProps() As System.Reflection.PropertyInfo = TestType.GetProperties
            Dim TestType2 As System.Type = FromStructure.GetType
            Dim TestProdProps() As System.Reflection.PropertyInfo = TestType2.GetProperties

            For Each TestTestProp As System.Reflection.PropertyInfo In TestTestProps
                For Each TestProdProp As System.Reflection.PropertyInfo In TestProdProps
                    If TestTestProp.Name = TestProdProp.Name Then
                        If TestProdProp.GetValue(FromStructure, Nothing) IsNot Nothing Then ' Hvis der findes en værdi
                            If TestTestProp.CanWrite Then
                                If TestProdProp.PropertyType.IsArray Then
                                    Select Case TestProdProp.Name
                                        Case "localities"
                                            TestTestProp.SetValue(ToStruc, TestProdProp.GetValue(FromStructure, Nothing), Nothing)
                                        Case Else
                                            ErrMessage = "Ugyldigt array i boreholeContentStruktur: " & TestTestProp.Name
                                            Return False
                                    End Select
                                Else
                                    TestTestProp.SetValue(ToStruc, TestProdProp.GetValue(FromStructure, Nothing), Nothing)
                                End If
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            ToStructure = ToStruc
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts a test construction record to production types by property name. Scalars are copied
    ''' directly. Each of the eight known arrays is rebuilt with fresh production elements, whose
    ''' same-named properties are copied from the source elements, and an unknown array aborts.
    ''' Property values inside an element are assigned as they are, with no further conversion.
    ''' </summary>
    Public Function ConvertConstructionTestToProd(ByVal FromStructure As BBoringTest20.boreholeConstructionStruktur, _
                                                  ByRef ToStructure As BBoringProd20.boreholeConstructionStruktur, _
                                                  ByRef ErrMessage As String) As Boolean
        Try
            Dim ToStruc As New BBoringProd20.boreholeConstructionStruktur
            Dim TestType As System.Type = ToStruc.GetType
            Dim TestProdProps() As System.Reflection.PropertyInfo = TestType.GetProperties
            Dim TestType2 As System.Type = FromStructure.GetType
            Dim TestTestProps() As System.Reflection.PropertyInfo = TestType2.GetProperties

            For Each TestProdProp As System.Reflection.PropertyInfo In TestProdProps
                For Each TestTestProp As System.Reflection.PropertyInfo In TestTestProps
                    If TestProdProp.Name = TestTestProp.Name Then
                        If TestTestProp.GetValue(FromStructure, Nothing) IsNot Nothing Then
                            If TestProdProp.CanWrite Then
                                If TestTestProp.PropertyType.IsArray Then
                                    Select Case TestTestProp.Name
                                        Case "borhDiam"
                                            ' TempArr is typed with the source element type and
                                            ' only holds the source elements while they are read;
                                            ' PointList is the production array that gets stored.
                                            ' Example: 3 borhDiam rows give two arrays of length
                                            ' 3.
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.borhDiam.Length)
                                            Dim PointList(FromStructure.borhDiam.Length - 1) As BBoringProd20.borhDiam
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                ' The source array is fetched through reflection and
                                                ' indexed late-bound, once for each element.
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.borhDiam
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ' Element properties are copied without a Nothing or
                                                            ' CanWrite check. A read-only or type-mismatched
                                                            ' property throws, and the outer Catch turns that
                                                            ' into False with ToStructure unchanged.
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            ' The finished production array replaces the target
                                            ' property in one assignment.
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "casing"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.casing.Length)
                                            Dim PointList(FromStructure.casing.Length - 1) As BBoringProd20.casing
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.casing
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "drilMeth"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.drilMeth.Length)
                                            Dim PointList(FromStructure.drilMeth.Length - 1) As BBoringProd20.drilMeth
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.drilMeth
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "gravPack"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.gravPack.Length)
                                            Dim PointList(FromStructure.gravPack.Length - 1) As BBoringProd20.gravPack
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.gravPack
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "grout"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.grout.Length)
                                            Dim PointList(FromStructure.grout.Length - 1) As BBoringProd20.grout
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.grout
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "intake"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.intake.Length)
                                            Dim PointList(FromStructure.intake.Length - 1) As BBoringProd20.intake
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.intake
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "screen"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.screen.Length)
                                            Dim PointList(FromStructure.screen.Length - 1) As BBoringProd20.screen
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.screen
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "watlevMP"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.watlevMP.Length)
                                            Dim PointList(FromStructure.watlevMP.Length - 1) As BBoringProd20.watlevMP
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.watlevMP
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        ' Any other array property fails the whole conversion, so
                                        ' a new array added to the service type needs its own Case
                                        ' above.
                                        Case Else
                                            ErrMessage = "Ugyldigt array i boreholeGeologyStruktur: " & TestProdProp.Name
                                            Return False
                                    End Select
                                Else
                                    ' Non-array values are assigned as read. A property whose type
                                    ' differs between the two type sets would make SetValue throw,
                                    ' which is caught below.
                                    TestProdProp.SetValue(ToStruc, TestTestProp.GetValue(FromStructure, Nothing), Nothing)
                                End If
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            ToStructure = ToStruc
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reverse of ConvertConstructionTestToProd, used by SaveConstruction on the test endpoint.
    ''' Here TestProdProps holds the test target's properties and TestTestProps the production
    ''' source's, the reverse of what the names say, while the loop logic is the same.
    ''' </summary>
    Public Function ConvertConstructionProdToTest(ByVal FromStructure As BBoringProd20.boreholeConstructionStruktur, _
                                                  ByRef ToStructure As BBoringTest20.boreholeConstructionStruktur, _
                                                  ByRef ErrMessage As String) As Boolean
        Try
            Dim ToStruc As New BBoringTest20.boreholeConstructionStruktur
            Dim TestType As System.Type = ToStruc.GetType
            Dim TestProdProps() As System.Reflection.PropertyInfo = TestType.GetProperties
            Dim TestType2 As System.Type = FromStructure.GetType
            Dim TestTestProps() As System.Reflection.PropertyInfo = TestType2.GetProperties

            For Each TestProdProp As System.Reflection.PropertyInfo In TestProdProps
                For Each TestTestProp As System.Reflection.PropertyInfo In TestTestProps
                    If TestProdProp.Name = TestTestProp.Name Then
                        If TestTestProp.GetValue(FromStructure, Nothing) IsNot Nothing Then
                            If TestProdProp.CanWrite Then
                                If TestTestProp.PropertyType.IsArray Then
                                    Select Case TestTestProp.Name
                                        Case "borhDiam"
                                            ' The element type comes from the production source
                                            ' array, while PointList uses the test element type
                                            ' that the test service expects.
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.borhDiam.Length)
                                            Dim PointList(FromStructure.borhDiam.Length - 1) As BBoringTest20.borhDiam
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.borhDiam
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "casing"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.casing.Length)
                                            Dim PointList(FromStructure.casing.Length - 1) As BBoringTest20.casing
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.casing
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "drilMeth"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.drilMeth.Length)
                                            Dim PointList(FromStructure.drilMeth.Length - 1) As BBoringTest20.drilMeth
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.drilMeth
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "gravPack"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.gravPack.Length)
                                            Dim PointList(FromStructure.gravPack.Length - 1) As BBoringTest20.gravPack
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.gravPack
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "grout"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.grout.Length)
                                            Dim PointList(FromStructure.grout.Length - 1) As BBoringTest20.grout
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.grout
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "intake"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.intake.Length)
                                            Dim PointList(FromStructure.intake.Length - 1) As BBoringTest20.intake
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.intake
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "screen"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.screen.Length)
                                            Dim PointList(FromStructure.screen.Length - 1) As BBoringTest20.screen
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.screen
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "watlevMP"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.watlevMP.Length)
                                            Dim PointList(FromStructure.watlevMP.Length - 1) As BBoringTest20.watlevMP
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.watlevMP
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        ' As in the other direction, any array not named above
                                        ' makes the conversion fail and SaveConstruction return
                                        ' False before sending.
                                        Case Else
                                            ErrMessage = "Ugyldigt array i boreholeGeologyStruktur: " & TestProdProp.Name
                                            Return False
                                    End Select
                                Else
                                    TestProdProp.SetValue(ToStruc, TestTestProp.GetValue(FromStructure, Nothing), Nothing)
                                End If
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            ToStructure = ToStruc
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts test geology to production types by property name. lithSamp, analyses, minorComps,
    ''' fossils and minerals are rebuilt element by element, and any other array aborts the
    ''' conversion. LoadGeology uses it on the test endpoint.
    ''' </summary>
    Public Function ConvertGeologyTestToProd(ByVal FromStructure As BBoringTest20.boreholeGeologyStruktur, _
                                             ByRef ToStructure As BBoringProd20.boreholeGeologyStruktur, _
                                             ByRef ErrMessage As String) As Boolean
        Try
            Dim ToStruc As New BBoringProd20.boreholeGeologyStruktur
            Dim TestType As System.Type = ToStruc.GetType
            Dim TestProdProps() As System.Reflection.PropertyInfo = TestType.GetProperties
            Dim TestType2 As System.Type = FromStructure.GetType
            Dim TestTestProps() As System.Reflection.PropertyInfo = TestType2.GetProperties

            For Each TestProdProp As System.Reflection.PropertyInfo In TestProdProps
                For Each TestTestProp As System.Reflection.PropertyInfo In TestTestProps
                    If TestProdProp.Name = TestTestProp.Name Then
                        If TestTestProp.GetValue(FromStructure, Nothing) IsNot Nothing Then
                            If TestProdProp.CanWrite Then
                                If TestTestProp.PropertyType.IsArray Then
                                    Select Case TestTestProp.Name
                                        Case "lithSamp"
                                            ' Example: 2 lithSamp rows give a new 2-element
                                            ' production array whose rows carry the source rows'
                                            ' same-named values, sampleNo among them.
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.lithSamp.Length)
                                            Dim PointList(FromStructure.lithSamp.Length - 1) As BBoringProd20.lithSamp
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.lithSamp
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "analyses"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.analyses.Length)
                                            Dim PointList(FromStructure.analyses.Length - 1) As BBoringProd20.analyses
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.analyses
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "minorComps"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.minorComps.Length)
                                            Dim PointList(FromStructure.minorComps.Length - 1) As BBoringProd20.minorComps
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.minorComps
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "fossils"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.fossils.Length)
                                            Dim PointList(FromStructure.fossils.Length - 1) As BBoringProd20.fossils
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.fossils
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "minerals"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.minerals.Length)
                                            Dim PointList(FromStructure.minerals.Length - 1) As BBoringProd20.minerals
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringProd20.minerals
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case Else
                                            ErrMessage = "Ugyldigt array i boreholeGeologyStruktur: " & TestProdProp.Name
                                            Return False
                                    End Select
                                Else
                                    ' Scalar geology values, such as boreholeNo, are copied when
                                    ' they are not Nothing.
                                    TestProdProp.SetValue(ToStruc, TestTestProp.GetValue(FromStructure, Nothing), Nothing)
                                End If
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            ToStructure = ToStruc
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reverse of ConvertGeologyTestToProd, used by SaveGeology before its create on the test
    ''' endpoint. The lithSamp rows arrive already stamped with BoreholeNo and keep that number
    ''' through the element copy.
    ''' </summary>
    Public Function ConvertGeologyProdToTest(ByVal FromStructure As BBoringProd20.boreholeGeologyStruktur, _
                                             ByRef ToStructure As BBoringTest20.boreholeGeologyStruktur, _
                                             ByRef ErrMessage As String) As Boolean
        Try
            Dim ToStruc As New BBoringTest20.boreholeGeologyStruktur
            Dim TestType As System.Type = ToStruc.GetType
            ' As in the construction reverse, TestProdProps here lists the test target's
            ' properties and TestTestProps the production source's.
            Dim TestProdProps() As System.Reflection.PropertyInfo = TestType.GetProperties
            Dim TestType2 As System.Type = FromStructure.GetType
            Dim TestTestProps() As System.Reflection.PropertyInfo = TestType2.GetProperties

            For Each TestProdProp As System.Reflection.PropertyInfo In TestProdProps
                For Each TestTestProp As System.Reflection.PropertyInfo In TestTestProps
                    If TestProdProp.Name = TestTestProp.Name Then
                        If TestTestProp.GetValue(FromStructure, Nothing) IsNot Nothing Then
                            If TestProdProp.CanWrite Then
                                If TestTestProp.PropertyType.IsArray Then
                                    Select Case TestTestProp.Name
                                        Case "lithSamp"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.lithSamp.Length)
                                            Dim PointList(FromStructure.lithSamp.Length - 1) As BBoringTest20.lithSamp
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.lithSamp
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "analyses"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.analyses.Length)
                                            Dim PointList(FromStructure.analyses.Length - 1) As BBoringTest20.analyses
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.analyses
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "minorComps"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.minorComps.Length)
                                            Dim PointList(FromStructure.minorComps.Length - 1) As BBoringTest20.minorComps
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.minorComps
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "fossils"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.fossils.Length)
                                            Dim PointList(FromStructure.fossils.Length - 1) As BBoringTest20.fossils
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.fossils
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case "minerals"
                                            Dim TempArr As Object = Array.CreateInstance(TestTestProp.PropertyType.GetElementType, FromStructure.minerals.Length)
                                            Dim PointList(FromStructure.minerals.Length - 1) As BBoringTest20.minerals
                                            For i = 0 To CType(TempArr, Array).Length - 1
                                                TempArr(i) = TestTestProp.GetValue(FromStructure, Nothing)(i)
                                                PointList(i) = New BBoringTest20.minerals
                                                Dim FromPointType As Type = TempArr(i).GetType
                                                Dim FromPointProp() As System.Reflection.PropertyInfo = FromPointType.GetProperties
                                                Dim ToPointType As Type = PointList(i).GetType
                                                Dim ToPointProp() As System.Reflection.PropertyInfo = ToPointType.GetProperties
                                                For Each TestProp As System.Reflection.PropertyInfo In FromPointProp
                                                    For Each ProdProp As System.Reflection.PropertyInfo In ToPointProp
                                                        If TestProp.Name = ProdProp.Name Then
                                                            ProdProp.SetValue(PointList(i), TestProp.GetValue(TempArr(i), Nothing), Nothing)
                                                            Exit For
                                                        End If
                                                    Next
                                                Next
                                            Next
                                            TestProdProp.SetValue(ToStruc, PointList, Nothing)
                                        Case Else
                                            ErrMessage = "Ugyldigt array i boreholeGeologyStruktur: " & TestProdProp.Name
                                            Return False
                                    End Select
                                Else
                                    TestProdProp.SetValue(ToStruc, TestTestProp.GetValue(FromStructure, Nothing), Nothing)
                                End If
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            ToStructure = ToStruc
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' General property-by-name copy between any two objects, used for water levels between the
    ''' read, write and test write types. ToObject must already be an instance, because its runtime
    ''' type picks the target properties. No arrays are rebuilt and there is no Exit For, so every
    ''' same-named pair is checked; a type mismatch throws and the method returns False.
    ''' </summary>
    Public Function ConvertObject(ByVal FromObject As Object, ByRef ToObject As Object, ByRef ErrMessage As String) As Boolean
        Try
            ' FromObject must not be Nothing either; GetType on Nothing throws, and the Catch
            ' returns False with the exception message.
            Dim FromType As System.Type = FromObject.GetType
            Dim ToType As System.Type = ToObject.GetType
            Dim FromProps() As System.Reflection.PropertyInfo = FromType.GetProperties
            Dim ToProps() As System.Reflection.PropertyInfo = ToType.GetProperties

            For Each ToProp As System.Reflection.PropertyInfo In ToProps
                For Each FromProp As System.Reflection.PropertyInfo In FromProps
                    If ToProp.Name = FromProp.Name Then
                        ' A Nothing source value leaves the target property at its current value.
                        If FromProp.GetValue(FromObject, Nothing) IsNot Nothing Then
                            If ToProp.CanWrite Then
                                ToProp.SetValue(ToObject, FromProp.GetValue(FromObject, Nothing), Nothing)
                            End If
                        End If
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
#End Region

End Class
