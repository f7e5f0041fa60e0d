' Three manual test routines that call the PCJupiterXL web service through the channel held in
' DMP2. One runs a SQL select for a fixed borehole, and the other two each send a single-row
' update request through boreholeCUD or samplesiteCUD. The channel is created on first use with
' the caller's credentials and then shared by later calls. Every routine reports through the ByRef
' ErrMessage, which carries either the exception text or a summary of the service response. A True
' result means no exception was thrown, not that the service accepted the request.
Imports DBUtilities.PCJupiterXLProd

Public Module TestFunctions
    Public Function SelectBorehole(ByVal Username As String, ByVal Password As String, ByVal UseTestServices As Boolean, ByRef ErrMessage As String) As Boolean
        Try
            ' The channel is created only once, so on later calls from any of these routines
            ' Username, Password and UseTestServices are ignored.
            If DMP2.PCJupiterChannel Is Nothing Then
                DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(Username, Password, UseTestServices, ErrMessage)
                ' When GetPCJupiterXLService10 gives back Nothing, the ErrMessage it filled in is
                ' shown to the user and also left in place for the caller.
                If DMP2.PCJupiterChannel Is Nothing Then
                    MsgBox(ErrMessage)
                    Return False
                End If
            End If

            Dim LocalBoreholeNo As String = " 55. 2114"

            Dim REQ1 As New selectRequest
            REQ1.sql = "select * from BOREHOLE where BOREHOLENO = '" & LocalBoreholeNo & "'"
            Dim RESP As New selectResponse1
            RESP = DMP2.PCJupiterChannel.select(REQ1)

            ' ErrMessage is overwritten here, so on success the caller gets this response summary
            ' in place of an error.
            ErrMessage = "resultCode: " & RESP.return.status.resultCode & vbCrLf
            ErrMessage &= "Antal rækker returneret: " & RESP.return.resultset.numRows & vbCrLf
            ErrMessage &= "Antal felter i recordset: " & RESP.return.resultset.columnNames.Count & vbCrLf

            ' Field values are read only when exactly one row comes back, so zero or several rows
            ' report just the counts. The fixed indexes depend on the BOREHOLE column order, and
            ' reading index 90 needs at least 91 columns or it throws into the Catch.
            If RESP.return.resultset.numRows = 1 Then
                ErrMessage &= "Felt 0 - boreholeid: " & RESP.return.resultset.records(0).data(0) & vbCrLf
                ErrMessage &= "Felt 1 - boreholeno: " & RESP.return.resultset.records(0).data(1) & vbCrLf
                ErrMessage &= "Felt 17 - location: " & RESP.return.resultset.records(0).data(17) & vbCrLf
                ErrMessage &= "Felt 18 - comment: " & RESP.return.resultset.records(0).data(18) & vbCrLf
                ErrMessage &= "Felt 90 - guid: " & RESP.return.resultset.records(0).data(90) & vbCrLf
            End If

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
    Public Function UpdateBorehole(ByVal Username As String, ByVal Password As String, ByVal UseTestServices As Boolean, ByRef ErrMessage As String) As Boolean
        Try
            If DMP2.PCJupiterChannel Is Nothing Then
                DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(Username, Password, UseTestServices, ErrMessage)
                If DMP2.PCJupiterChannel Is Nothing Then
                    MsgBox(ErrMessage)
                    Return False
                End If
            End If

            Dim LocalBore As New PCJupiterXLProd.borehole
            LocalBore.boreholeno = " 55. 2114"
            LocalBore.comments = "Opdateret af XYZ"
            LocalBore.guid = "6e2e5b98-e2a6-4c2d-abe2-3be2311b6980"

            ' boreholeCUD takes an array of requests, so this one-element array sends a single
            ' row, and action "U" marks it as an update.
            Dim LocalBoreholeRequest(0) As boreholeRequest
            LocalBoreholeRequest(0) = New boreholeRequest
            LocalBoreholeRequest(0).borehole = LocalBore
            LocalBoreholeRequest(0).action = "U"

            Dim RESP1 As New boreholeCUDResponse1
            RESP1 = DMP2.PCJupiterChannel.boreholeCUD(New boreholeCUDRequest(LocalBoreholeRequest))

            ErrMessage = "resultReason: " & RESP1.totalResponse.totalStatus.resultReason & vbCrLf
            ' responseRow(0) is read as the result for the single request row. If the response has
            ' no rows, the exception is caught and the routine returns False.
            ErrMessage &= "resultDetail: " & RESP1.totalResponse.responseRow(0).status.resultDetail & vbCrLf

            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
    Public Function UpdateSampleSite(ByVal Username As String, ByVal Password As String, ByVal UseTestServices As Boolean, ByRef ErrMessage As String) As Boolean
        Try
            If DMP2.PCJupiterChannel Is Nothing Then
                DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(Username, Password, UseTestServices, ErrMessage)
                If DMP2.PCJupiterChannel Is Nothing Then
                    MsgBox(ErrMessage)
                    Return False
                End If
            End If

            Dim LocalSampleSite As New PCJupiterXLProd.samplesite
            LocalSampleSite.dataowner = "RE"
            LocalSampleSite.datum = "EUREF89"
            LocalSampleSite.elevametho = "A"
            LocalSampleSite.elevation = 24.4D
            LocalSampleSite.municipalityno2007 = 240
            LocalSampleSite.samplesiteaddress = "Prøvevej 1"
            LocalSampleSite.samplesitename = "ULREF4"
            LocalSampleSite.samplesitepostalcode = 2765
            LocalSampleSite.guid = "2c0c419f-94be-4f74-9a1d-9414c6ab1004"
            LocalSampleSite.remark = "opdateret af XYZ 1/2 anden gang"
            ' The updatedateSpecified flag is set so the serializer includes updatedate in the
            ' request; without it the date would not be sent.
            LocalSampleSite.updatedate = Now
            LocalSampleSite.updatedateSpecified = True
            LocalSampleSite.utmzone = 32
            LocalSampleSite.verticaref = "DVR90"
            LocalSampleSite.xutm = 707217.26D
            LocalSampleSite.yutm = 6181578.58D

            ' This follows the same single-row "U" pattern as the borehole update, with the
            ' service matching the sample site by the values set above.
            Dim LocalSampleSiteRequest(0) As samplesiteRequest
            LocalSampleSiteRequest(0) = New samplesiteRequest
            LocalSampleSiteRequest(0).action = "U"
            LocalSampleSiteRequest(0).samplesite = LocalSampleSite

            Dim RESP1 As New samplesiteCUDResponse1
            RESP1 = DMP2.PCJupiterChannel.samplesiteCUD(New samplesiteCUDRequest(LocalSampleSiteRequest))

            ErrMessage = "resultReason: " & RESP1.totalResponse.totalStatus.resultReason & vbCrLf
            ErrMessage &= "resultDetail: " & RESP1.totalResponse.responseRow(0).status.resultDetail & vbCrLf

            ' True here only means the call completed; a rejection by the service appears only in
            ' resultReason and resultDetail.
            Return True
        Catch ex As Exception
            ErrMessage = ex.Message
            Return False
        End Try
    End Function
End Module
