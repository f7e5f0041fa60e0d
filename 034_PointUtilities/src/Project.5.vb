' Runs project-wide batch operations over the Points collection and exchanges project header data
' with Jupiter locality and plant records. Many methods loop over Points, check an optional
' late-bound ParentForm for Abort before each point, and hand the real work to the Point method of
' the same name. Each method catches exceptions by showing them in a message box instead of
' rethrowing them. SaveToJupiter copies project fields out, LoadFromJupiter copies them back in
' with fixed import defaults before UpdateRow, and EqualJupiter compares both sides. Option
' Compare Text makes every string = and <> below case-insensitive, so "Aarhus" and "AARHUS" count
' as equal.
Option Compare Text
Imports System.Data.OleDb
Imports JupiterUtilities3

Partial Public Class Project
    Inherits PointObject

    ''' <summary>
    ''' ParentForm is typed Object, so ProgressBegin, ProgressIncrement, Abort and ProgressEnd are
    ''' resolved by late binding at run time; any form passed must expose all four or the call
    ''' throws into the Catch.
    ''' </summary>
    Public Sub UpdatePointSequences(Optional ParentForm As Object = Nothing)
        Try
            ' The progress range is 0 to Points.Count, and each point advances it once with its
            ' PointNo as the label.
            If Not IsNothing(ParentForm) Then ParentForm.ProgressBegin("Updating point sequence", 0, Points.Count)
            For Each Point In Points
                If Not IsNothing(ParentForm) Then ParentForm.ProgressIncrement(Point.PointNo)
                ' Abort is checked after the progress step but before the work, so the point shown
                ' last when aborting is not updated, while earlier points keep their new sequence
                ' and public number.
                If Not IsNothing(ParentForm) AndAlso ParentForm.Abort Then Exit For
                ' UpdateSequence runs before UpdatePublicNo for each point, so the public number
                ' is refreshed after the sequence.
                Point.UpdateSequence()
                Point.UpdatePublicNo()
            Next
            ' ProgressEnd is reached after a normal finish or an abort, but not after an
            ' exception, which jumps straight to the message box.
            If Not IsNothing(ParentForm) Then ParentForm.ProgressEnd()
        Catch ex As Exception
            ' A single Try wraps the whole loop, so one failing point stops all remaining points;
            ' points already processed are not rolled back.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdatePointBottoms(Optional ParentForm As Object = Nothing)
        Try
            For Each Point In Points
                If Not IsNothing(ParentForm) AndAlso ParentForm.Abort Then Exit For
                ' Passes True to UpdateBottom for every point, active or not.
                Point.UpdateBottom(True)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdatePointBottomsSamplesAndStrataOnly(Optional ParentForm As Object = Nothing)
        Try
            For Each Point In Points
                If Not IsNothing(ParentForm) AndAlso ParentForm.Abort Then Exit For
                ' Same loop as UpdatePointBottoms, but it calls the variant that limits the bottom
                ' update to samples and strata.
                Point.UpdateBottomSamplesAndStrataOnly(True)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function GenerateSamplesFromStrata(Optional ParentForm As Object = Nothing) As Boolean
        Try
            ' The result starts False and becomes True as soon as any point reports that it
            ' generated samples; later points returning False do not reset it.
            GenerateSamplesFromStrata = False
            For Each Point In Points
                If Not IsNothing(ParentForm) AndAlso ParentForm.Abort Then Exit For
                ' After an abort, the result reflects only the points handled before it. Example:
                ' three points where only the second generates samples gives True.
                If Point.GenerateSamplesFromStrata() Then GenerateSamplesFromStrata = True
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' An exception forces False even if earlier points already generated samples.
            GenerateSamplesFromStrata = False
        End Try
    End Function

    Public Sub FormatGeology(Optional ParentForm As Object = Nothing)
        Try
            For Each Point In Points
                If Not IsNothing(ParentForm) AndAlso ParentForm.Abort Then Exit For
                ' Only active points are formatted; inactive ones are skipped without any progress
                ' or abort handling.
                If Point.Active Then Point.FormatGeology()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub CompressStrata(Optional ParentForm As Object = Nothing)
        Try
            For Each Point In Points
                If Not IsNothing(ParentForm) AndAlso ParentForm.Abort Then Exit For
                If Point.Active Then Point.CompressStrata()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function SaveToJupiter(Locality As JupiterUtilities3.Locality, DataOwner As String) As Boolean
        Try
            ' Project fields are written onto the passed Locality and saved by UpdateRow at the
            ' end, so the caller's object is changed even if this returns False after an
            ' exception.
            Locality.MUNICIPALITYNO2007 = MunicipalityNo
            Locality.LOCALITYIDENT = ProjectNo
            Locality.TITLE = Utilities.Strings.FlatString(Title)
            ' Mid keeps at most the first 64 characters of the flattened address.
            Locality.ADDRESS = Mid(Utilities.Strings.FlatString(Address), 1, 64)
            ' A blank or non-numeric postal code leaves whatever POSTALCODE the Locality already
            ' held.
            If Postalcode <> "" AndAlso IsNumeric(Postalcode) Then Locality.POSTALCODE = Postalcode
            Locality.TOWN = Utilities.Strings.FlatString(Town)
            Locality.STARTDATE = DateStart
            Locality.ENDDATE = DateEnd
            ' Me is needed because the DataOwner parameter shadows the property; the project's
            ' value and the parameter both go through nz, and the result is trimmed.
            Locality.DATAOWNER = Trim(Utilities.Strings.nz(Me.DataOwner, DataOwner))
            ' The first coordinate pair wins. Example: Projection1 = 0 and Projection2 = 25833
            ' gives zone 33 with X2/Y2. If neither projection is 25832 or 25833, datum, zone and
            ' coordinates are left untouched.
            If Projection1 = 25832 Then
                Locality.DATUM = "EUREF89"
                Locality.UTMZONE = 32
                Locality.XUTM = X1
                Locality.YUTM = Y1
            ElseIf Projection1 = 25833 Then
                Locality.DATUM = "EUREF89"
                Locality.UTMZONE = 33
                Locality.XUTM = X1
                Locality.YUTM = Y1
            ElseIf Projection2 = 25832 Then
                Locality.DATUM = "EUREF89"
                Locality.UTMZONE = 32
                Locality.XUTM = X2
                Locality.YUTM = Y2
            ElseIf Projection2 = 25833 Then
                Locality.DATUM = "EUREF89"
                Locality.UTMZONE = 33
                Locality.XUTM = X2
                Locality.YUTM = Y2
            End If
            Locality.UpdateRow()
            SaveToJupiter = True
        Catch ex As Exception
            MsgBox(ex.ToString)
            SaveToJupiter = False
        End Try
    End Function

    Public Function LoadFromJupiter(Locality As JupiterUtilities3.Locality) As Boolean
        Try
            MunicipalityNo = Locality.MUNICIPALITYNO2007
            ProjectNo = Locality.LOCALITYIDENT
            Title = Locality.TITLE
            Address = Locality.ADDRESS
            Postalcode = Locality.POSTALCODE
            Town = Locality.TOWN
            DateStart = Locality.STARTDATE
            DateEnd = Locality.ENDDATE
            DataOwner = Locality.DATAOWNER
            ' Jupiter UTM coordinates are always stored as the first pair with projection 25832,
            ' and the second pair is not touched.
            Projection1 = 25832
            X1 = Locality.XUTM
            Y1 = Locality.YUTM
            ' From here to ACodes, every imported project gets the same fixed interpretation,
            ' series and strata-generation settings whatever the Locality contains.
            SyntaxId = System.Guid.Parse("f6596e54-5a33-496d-9100-07d50927da1d")
            Interpretation = "T"
            SeriesId = System.Guid.Parse("10816912-38ad-4375-8eab-6a516e711302")
            AutoGenerateStrata = True
            AutoGenerateStrataAtSamples = False
            AutoGenerateStrataIgnoreNoMatch = True
            MaxInterpolationLength = 2
            Interpretation2 = "X"
            SeriesId2 = System.Guid.Parse("ce62f254-6055-4ede-8e1f-21afe6c13020")
            AutoGenerateStrata2 = True
            AutoGenerateStrataAtSamples2 = True
            AutoGenerateStrataIgnoreNoMatch2 = True
            MaxInterpolationLength2 = 2
            Setup = "DK"
            ACodes = "StanCode"
            ' UpdateRow persists the loaded fields and defaults; on an exception it is skipped,
            ' but the fields assigned before the failure stay changed in memory.
            UpdateRow()
            LoadFromJupiter = True
        Catch ex As Exception
            MsgBox(ex.ToString)
            LoadFromJupiter = False
        End Try
    End Function

    Public Function LoadFromJupiter(DRWPlant As JupiterUtilities3.DRWPlant) As Boolean
        Try
            MunicipalityNo = DRWPlant.MUNICIPALITYNO2007
            ProjectNo = DRWPlant.ProjectNo
            Title = DRWPlant.PLANTNAME
            Address = DRWPlant.PLANTADDRESS
            Postalcode = DRWPlant.PLANTPOSTALCODE
            DateStart = DRWPlant.STARTDATE
            DateEnd = DRWPlant.ENDDATE
            ' Unlike the Locality overload, this one records the plant's GUID and PLANTID and
            ' reads coordinates from the explicit zone-32 EUREF89 fields; Town is not set.
            JupiterGuid = DRWPlant.GUID
            JupiterId = DRWPlant.PLANTID
            DataOwner = DRWPlant.DATAOWNER
            Projection1 = 25832
            X1 = DRWPlant.XUTM32EUREF89
            Y1 = DRWPlant.YUTM32EUREF89
            SyntaxId = System.Guid.Parse("f6596e54-5a33-496d-9100-07d50927da1d")
            Interpretation = "T"
            SeriesId = System.Guid.Parse("10816912-38ad-4375-8eab-6a516e711302")
            AutoGenerateStrata = True
            AutoGenerateStrataAtSamples = False
            AutoGenerateStrataIgnoreNoMatch = True
            MaxInterpolationLength = 2
            Interpretation2 = "X"
            SeriesId2 = System.Guid.Parse("ce62f254-6055-4ede-8e1f-21afe6c13020")
            AutoGenerateStrata2 = True
            AutoGenerateStrataAtSamples2 = True
            AutoGenerateStrataIgnoreNoMatch2 = True
            MaxInterpolationLength2 = 2
            Setup = "DK"
            ACodes = "StanCode"
            UpdateRow()
            LoadFromJupiter = True
        Catch ex As Exception
            MsgBox(ex.ToString)
            LoadFromJupiter = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False at the first differing field, so the order below only decides which check
    ''' fails first, not the result.
    ''' </summary>
    Public Function EqualJupiter(Locality As JupiterUtilities3.Locality, DataOwner As String, LogFile As LogUtilities.LogFile) As Boolean
        Try
            If Locality.MUNICIPALITYNO2007 <> MunicipalityNo Then
                Return False
            ElseIf Locality.LOCALITYIDENT <> ProjectNo Then
                Return False
            ElseIf Locality.TITLE <> Title Then
                Return False
            ElseIf Locality.ADDRESS <> Trim(Mid(Address, 1, 64)) Then
                Return False
            ElseIf Locality.POSTALCODE.ToString <> Postalcode Then
                Return False
            ElseIf Locality.TOWN <> Town Then
                Return False
            ElseIf DateStart > #1/1/1900# AndAlso Math.Abs(DateDiff(DateInterval.Day, Locality.STARTDATE, DateStart)) >= 1 Then
                Return False
            ElseIf DateEnd > #1/1/1900# AndAlso Math.Abs(DateDiff(DateInterval.Day, Locality.ENDDATE, DateEnd)) >= 1 Then
                Return False
            ElseIf Projection1 = 25832 Then
                If Locality.DATUM <> "EUREF89" Then Return False
                If Locality.UTMZONE <> 32 Then Return False
                If Locality.XUTM <> X1 Then Return False
                If Locality.YUTM <> Y1 Then Return False
            ElseIf Projection2 = 25832 Then
                If Locality.DATUM <> "EUREF89" Then Return False
                If Locality.UTMZONE <> 32 Then Return False
                If Locality.XUTM <> X2 Then Return False
                If Locality.YUTM <> Y2 Then Return False
            End If
            ' Every project point must have its JupiterGuid among the Locality's boreholes or
            ' sample sites. GoTo found skips the Return False for matched points. Extra Locality
            ' entries without a point are not checked, and an empty Points list passes.
            For Each Point In Points
                For Each LocalityBorhole In Locality.LocalityBorholes
                    If Point.JupiterGuid = LocalityBorhole.GUID_BOREHOLE Then GoTo found
                Next
                For Each LocalitySampleSite In Locality.LocalitySampleSites
                    If Point.JupiterGuid = LocalitySampleSite.GUID_SAMPLESITE Then GoTo found
                Next
                Return False
found:
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            EqualJupiter = False
        End Try
    End Function

    Public Function EqualJupiter(DRWPlant As JupiterUtilities3.DRWPlant, DataOwner As String, LogFile As LogUtilities.LogFile) As Boolean
        Try
            ' Same field-by-field comparison as the Locality overload, but against the plant's
            ' name, address and postal code fields, with no Town check.
            If MunicipalityNo <> DRWPlant.MUNICIPALITYNO2007 Then
                Return False
            ElseIf ProjectNo <> DRWPlant.ProjectNo Then
                Return False
            ElseIf Title <> DRWPlant.PLANTNAME Then
                Return False
            ElseIf Address <> DRWPlant.PLANTADDRESS Then
                Return False
            ElseIf Postalcode <> DRWPlant.PLANTPOSTALCODE Then
                Return False
            ElseIf DateStart > #1/1/1900# AndAlso Math.Abs(DateDiff(DateInterval.Day, DRWPlant.STARTDATE, DateStart)) >= 1 Then
                Return False
            ElseIf DateEnd > #1/1/1900# AndAlso Math.Abs(DateDiff(DateInterval.Day, DRWPlant.ENDDATE, DateEnd)) >= 1 Then
                Return False
            ElseIf Projection1 = 25832 Then
                If DRWPlant.DATUM <> "EUREF89" Then Return False
                If DRWPlant.UTMZONE <> 32 Then Return False
                If DRWPlant.XUTM <> X1 Then Return False
                If DRWPlant.YUTM <> Y1 Then Return False
            ElseIf Projection2 = 25832 Then
                If DRWPlant.DATUM <> "EUREF89" Then Return False
                If DRWPlant.UTMZONE <> 32 Then Return False
                If DRWPlant.XUTM <> X2 Then Return False
                If DRWPlant.YUTM <> Y2 Then Return False
            End If
            ' The plant is compared through the point chosen by FindByPointType("A"); without such
            ' a point the project never equals the plant.
            Dim Point As PointUtilities.Point = Points.Find(PointUtilities.Point.FindByPointType("A"))
            If IsNothing(Point) Then Return False
            Return Point.EqualJupiter(DRWPlant,DataOwner, LogFile)
        Catch ex As Exception
            MsgBox(ex.ToString)
            EqualJupiter = False
        End Try
    End Function

    Public Function PointsCount()
        Return Points.Count
    End Function

    ''' <summary>
    ''' Example: one inactive point and one active point give 1 here, while PointsCount gives 2.
    ''' </summary>
    Public Function ActivePointsCount()
        Dim Count As Integer = 0
        For i As Integer = 0 To Points.Count - 1
            If Points(i).Active Then Count += 1
        Next
        Return Count
    End Function

    ''' <summary>
    ''' Sums every point's AnalysisSamples, whether the point or the sample is active.
    ''' </summary>
    Public Function AnalysisSamplesCount()
        Dim Count As Integer = 0
        For i As Integer = 0 To Points.Count - 1
            Count += Points(i).AnalysisSamples.Count
        Next

        Return Count
    End Function

    Public Function ActiveAnalysisSamplesCount()
        Dim Count As Integer = 0
        For i As Integer = 0 To Points.Count - 1
            Count += Points(i).ActiveAnalysisSamplesCount
        Next
        Return Count
    End Function

    ''' <summary>
    ''' The per-point totals below differ only in which points are included (all or active) and
    ''' which per-point count is summed (all samples or active ones).
    ''' </summary>
    Public Function ActivePointsAnalysisSamplesCount()
        Dim Count As Integer = 0
        For i As Integer = 0 To Points.Count - 1
            If Points(i).Active Then Count += Points(i).AnalysisSamplesCount
        Next
        Return Count
    End Function

    Public Function ActivePointsActiveAnalysisSampleCount()
        Dim Count As Integer = 0
        For i As Integer = 0 To Points.Count - 1
            If Points(i).Active Then Count += Points(i).ActiveAnalysisSamplesCount
        Next
        Return Count
    End Function

    ''' <summary>
    ''' Only points with an empty PublicNo get one, numbered in the order they are met. Example: if
    ''' the third and fifth points are empty, they receive GetDGUNr("999.1") and GetDGUNr("999.2").
    ''' </summary>
    Public Sub AddPublicNo()
        Try
            Dim PublicNoCount As Integer = 0
            For Each Point In Points
                If Point.PublicNo = "" Then
                    PublicNoCount += 1
                    Point.PublicNo = Utilities.Strings.GetDGUNr("999." & PublicNoCount)
                    ' Each new number is written to its row at once, so points renumbered before
                    ' an exception keep their numbers.
                    Point.UpdateRow
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub AddCPTSetting()
        Try
            ' Each setting is deleted before the list is cleared, since Clear only drops the
            ' references and leaves the stored rows.
            For Each CPTSetting As CPTSetting In CPTSettings
                CPTSetting.Delete
            Next
            CPTSettings.Clear
            ' A fresh CPTSetting built for this project replaces the old ones in the CPTSetting
            ' property.
            CPTSetting = New CPTSetting(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadAggregatedValues(Optional ActionLimit As Integer = -1)
        Try
            For Each Point As Point In Points
                ' ActionLimit is passed unchanged to every point; -1 is the default when the
                ' caller gives none.
                Point.LoadAggregatedValues(ActionLimit)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub RestoreAnalysisValues()
        Try
            For Each Point As Point In Points
                Point.RestoreAnalysisValues()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub GetDocumentIds()
        Try
            For Each Point As Point In Points
                ' Unlike GetJupiterIds, no Save follows, so the fetched document ids are kept only
                ' in memory here.
                Point.GetDocumentId
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub GetJupiterIds()
        Try
            For Each Point As Point In Points
                Point.GetJupiterId
            Next
            ' Save runs once, after all points have fetched their ids; an exception in any point
            ' skips it.
            Save
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The JupiterUtilities3.Locality rules, for the content of a BBoring web-service locality. Dates
    ''' are sent only when set (the 1/1/1900 that Load gives an empty date is not).
    ''' </summary>
    Public Function SaveToJupiter(Locality As JupiterUtilities2.BBoringProd20.localityContentStruktur, DataOwner As String) As Boolean
        Try
            ' Nothing is saved here; the structure is only filled for the caller to send.
            Locality.municipalityno2007 = MunicipalityNo
            Locality.localityIdent = ProjectNo
            Locality.title = Utilities.Strings.FlatString(Title)
            Locality.address = Mid(Utilities.Strings.FlatString(Address), 1, 64)
            If Postalcode <> "" AndAlso IsNumeric(Postalcode) Then
                Locality.postalcode = Postalcode
                ' The Specified flags tell the XML serializer whether to emit the optional value,
                ' so a blank or non-numeric postal code is left out of the message.
                Locality.postalcodeSpecified = True
            End If
            Locality.town = Utilities.Strings.FlatString(Town)
            Locality.startDate = DateStart
            Locality.startDateSpecified = DateStart > #1/1/1900#
            Locality.endDate = DateEnd
            Locality.endDateSpecified = DateEnd > #1/1/1900#
            Locality.dataOwner = Trim(Utilities.Strings.nz(Me.DataOwner, DataOwner))
            ' Either projection code selects the pair, and the zone is 33 only for 25833,
            ' otherwise 32. If neither pair qualifies, no datum or coordinates are set.
            If Projection1 = 25832 Or Projection1 = 25833 Then
                Locality.datum = "EUREF89"
                Locality.utmZone = If(Projection1 = 25833, 33, 32)
                Locality.XUtm = X1
                Locality.YUtm = Y1
            ElseIf Projection2 = 25832 Or Projection2 = 25833 Then
                Locality.datum = "EUREF89"
                Locality.utmZone = If(Projection2 = 25833, 33, 32)
                Locality.XUtm = X2
                Locality.YUtm = Y2
            End If
            SaveToJupiter = True
        Catch ex As Exception
            MsgBox(ex.ToString)
            SaveToJupiter = False
        End Try
    End Function

End Class
