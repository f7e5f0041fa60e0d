' Keeps a project's properties and its backing DataRow in step, saves and copies the project
' through PointDataSet, and derives project-level values from the project's child collections.
' UpdateRow must run before the row is persisted; Save does this itself. Constants are looked up
' either by exact name or by linear interpolation over temperature. Project coordinates and dates
' are filled from averages and ranges over its Points. Option Compare Text makes every string
' comparison here case-insensitive, including the ShortName and ProjectNo matches and the "-" test
' on ProjectNo.
Option Compare Text
Imports MetaDataUtilities2
Imports Utilities
Partial Public Class Project
    Inherits PointObject
    ''' <summary>
    ''' Writes only the four key columns, not the full row as UpdateRow does. An exception is shown
    ''' in a message box and swallowed, so columns assigned before the failure keep their new
    ''' values.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            '
            '   We use Nulv instead of Nul to avoid writing null values
            '   to the database, as this will  give errors.
            '
            DataRow.Item("CompanyId") = Strings.nulv(CompanyId, System.Guid.Empty)
            DataRow.Item("ProjectId") = Strings.nulv(ProjectId, System.Guid.Empty)
            DataRow.Item("JupiterId") = Strings.nulv(JupiterId, -999)
            DataRow.Item("JupiterGuid") = Strings.nulv(JupiterGuid, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every mapped property into DataRow, with a fallback per type: Guid.Empty for Guids,
    ''' -999 for numbers, "" for text and 1/1/1900 for dates. Errors are shown and swallowed, so a
    ''' failure partway leaves the earlier columns updated and the later ones stale.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            '
            '   We use Nulv instead of Nul to avoid writing null values
            '   to the database, as this will  give errors.
            '
            DataRow.Item("CompanyId") = Strings.nulv(CompanyId, System.Guid.Empty)
            DataRow.Item("CompanyName") = Strings.nulv(CompanyName, "")
            '
            '   Keys are not updated as such in DataRow. Instead,
            '   the Id/No combination is used to update the DataRow
            '   
            DataRow.Item("ProjectId") = Strings.nulv(ProjectId, System.Guid.Empty)
            DataRow.Item("sProjectId") = Strings.nulv(sProjectId, System.Guid.Empty)
            DataRow.Item("ProjectNo") = Strings.nulv(ProjectNo, "")
            DataRow.Item("ProjectNo2") = Strings.nulv(ProjectNo2, "")
            DataRow.Item("ProjectType") = Strings.nulv(ProjectType, "")
            DataRow.Item("Title") = Strings.nulv(Title, "")
            DataRow.Item("LocationId") = Strings.nulv(LocationId, System.Guid.Empty)
            DataRow.Item("Location") = Strings.nulv(Location, "")
            DataRow.Item("Description1") = Strings.nulv(Description1, "")
            DataRow.Item("Description2") = Strings.nulv(Description2, "")
            DataRow.Item("Description3") = Strings.nulv(Description3, "")
            DataRow.Item("Status") = Strings.nulv(Status, "")
            DataRow.Item("Address") = Strings.nulv(Address, "")
            DataRow.Item("Town") = Strings.nulv(Town, "")
            DataRow.Item("Postalcode") = Strings.nulv(Postalcode, "")
            DataRow.Item("RegionNo") = Strings.nulv(RegionNo, -999)
            DataRow.Item("MunicipalityNo") = Strings.nulv(MunicipalityNo, -999)
            DataRow.Item("Municipality") = nulv(Municipality, "")
            DataRow.Item("MunicipalityNo2") = Strings.nulv(MunicipalityNo2, -999)
            DataRow.Item("NAddress") = Strings.nulv(NAddress, "")
            DataRow.Item("NPostalcode") = Strings.nulv(NPostalcode, "")
            DataRow.Item("NMunicipalityNo") = Strings.nulv(NMunicipalityNo, -999)
            DataRow.Item("ICSLink") = Strings.nulv(ICSLink, "")
            DataRow.Item("Client") = Strings.nulv(Client, "")
            DataRow.Item("ContractorId") = Strings.nulv(Contractor, System.Guid.Empty)
            DataRow.Item("Contractor") = Strings.nulv(Contractor, "")
            DataRow.Item("Initials1") = Strings.nulv(Initials1, "")
            DataRow.Item("Initials2") = Strings.nulv(Initials2, "")
            DataRow.Item("Report") = Strings.nulv(Report, "")
            DataRow.Item("Projection1") = Strings.nulv(Projection1, -999)
            DataRow.Item("X1") = Strings.nulv(X1, -999)
            DataRow.Item("Y1") = Strings.nulv(Y1, -999)
            DataRow.Item("Projection2") = Strings.nulv(Projection2, -999)
            DataRow.Item("X2") = Strings.nulv(X2, -999)
            DataRow.Item("Y2") = Strings.nulv(Y2, -999)
            DataRow.Item("XUTM32EUREF89") = Strings.nulv(XUTM32EUREF89, -999)
            DataRow.Item("YUTM32EUREF89") = Strings.nulv(YUTM32EUREF89, -999)
            DataRow.Item("Latitude") = Strings.nulv(Latitude, -999)
            DataRow.Item("Longitude") = Strings.nulv(Longitude, -999)
            ' The 1/1/1900 fallback matches the "no date" marker that UpdateReferenceLevels skips,
            ' since it only counts dates after 1/1/1900.
            DataRow.Item("DateStart") = Strings.nulv(DateStart, #1/1/1900#)
            DataRow.Item("DateEnd") = Strings.nulv(DateEnd, #1/1/1900#)
            DataRow.Item("SyntaxId") = Strings.nulv(SyntaxId, System.Guid.Empty)
            DataRow.Item("Interpretation") = nulv(Interpretation, "")
            DataRow.Item("SeriesId") = Strings.nulv(SeriesId, System.Guid.Empty)
            ' Boolean flags are written directly, without nulv, so they never get a fallback
            ' value.
            DataRow.Item("AutoGenerateStrata") = AutoGenerateStrata
            DataRow.Item("AutoGenerateStrataAtSamples") = AutoGenerateStrataAtSamples
            DataRow.Item("AutoGenerateStrataAtStrata") = AutoGenerateStrataAtStrata
            DataRow.Item("AutoGenerateStrataIgnoreNoMatch") = AutoGenerateStrataIgnoreNoMatch
            DataRow.Item("MaxInterpolationLength") = Strings.nulv(MaxInterpolationLength, -999)
            DataRow.Item("Interpretation2") = Strings.nulv(Interpretation2, "")
            DataRow.Item("SeriesId2") = Strings.nulv(SeriesId2, System.Guid.Empty)
            DataRow.Item("AutoGenerateStrata2") = AutoGenerateStrata2
            DataRow.Item("AutoGenerateStrataAtSamples2") = AutoGenerateStrataAtSamples2
            DataRow.Item("AutoGenerateStrataIgnoreNoMatch2") = AutoGenerateStrataIgnoreNoMatch2
            DataRow.Item("MaxInterpolationLength2") = Strings.nulv(MaxInterpolationLength2, -999)
            DataRow.Item("InterpretationClassification") = Strings.nulv(InterpretationClassification, "")
            DataRow.Item("ClassificationSeriesId") = Strings.nulv(ClassificationSeriesId, System.Guid.Empty)
            DataRow.Item("AutoGenerateClassification") = AutoGenerateClassification
            DataRow.Item("AutoGenerateClassificationAtSamples") = AutoGenerateClassificationAtSamples
            DataRow.Item("AutoGenerateClassificationIgnoreNoMatch") = AutoGenerateClassificationIgnoreNoMatch
            DataRow.Item("AutoGenerateClassificationMaxInterpolationLength") = Strings.nulv(AutoGenerateClassificationMaxInterpolationLength, -999)
            DataRow.Item("AquiferSeriesId") = Strings.nulv(AquiferSeriesId, System.Guid.Empty)
            '
            '    3D
            '
            DataRow.Item("InterpretationC") = Strings.nulv(InterpretationC, "")
            DataRow.Item("SeriesIdC") = Strings.nulv(SeriesIdC, System.Guid.Empty)
            '
            '   Continue
            '
            DataRow.Item("Setup") = Strings.nulv(Setup, "")
            DataRow.Item("ProjectFolder") = Strings.nulv(ProjectFolder, "")
            DataRow.Item("Url") = Strings.nulv(Url, "")
            DataRow.Item("Locked") = Locked
            DataRow.Item("Active") = Active
            DataRow.Item("Wkt") = Strings.nulv(Wkt, "")
            ' JupiterId and JupiterGuid are also written by UpdateRowKeys with the same fallbacks,
            ' so both methods leave these columns alike.
            DataRow.Item("JupiterId") = Strings.nulv(JupiterId, -999)
            DataRow.Item("JupiterGuid") = Strings.nulv(JupiterGuid, System.Guid.Empty)
            DataRow.Item("DataOwner") = Strings.nulv(DataOwner, "")
            DataRow.Item("DataSourceId") = Strings.nulv(DataSourceId, System.Guid.Empty)
            DataRow.Item("ACodes") = Strings.nulv(ACodes, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' UpdateRow runs first so the row holds the current property values before PointDataSet
    ''' persists it. This method has no Try, so an exception from PointDataSet.Save reaches the
    ''' caller, while UpdateRow failures are only shown.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        PointDataSet.Save(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Passes the row as last written. UpdateRow is not called first, so property changes made
    ''' since the last UpdateRow are not in the copy.
    ''' </summary>
    Public Sub CopyMe()
        Try
            PointDataSet.CopyProject(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the Value of the first constant in list order whose ShortName matches,
    ''' case-insensitively. If nothing matches it returns DefaultValue. On an exception it returns
    ''' -999, whatever DefaultValue was.
    ''' </summary>
    Public Function GetConstant(ShortName As String, Optional DefaultValue As Double = -999) As Double
        Try
            For Each Constant In Constants
                If Constant.ShortName = ShortName Then
                    Return Constant.Value
                End If
            Next
            GetConstant = DefaultValue
        Catch ex As Exception
            MsgBox(ex.ToString)
            GetConstant = -999
        End Try
    End Function
    ''' <summary>
    ''' Linearly interpolates a constant over temperature. C0 trails one matching entry behind C1,
    ''' and a value is returned for the first consecutive pair with C0.Temperature &lt;= Temperature
    ''' &lt; C1.Temperature. Example: entries (10°, 2) then (20°, 4) at 15° give
    ''' (4-2)/(20-10)*(15-10)+2 = 3. The entries for a name must be in ascending temperature order
    ''' in the list. A temperature below the first entry, at or above the last, or a name with a
    ''' single entry all yield DefaultValue.
    ''' </summary>
    Public Function GetConstant(ShortName As String, Temperature As Single, Optional DefaultValue As Double = -999) As Double
        Dim C0 As Constant = Nothing
        Dim C1 As Constant = Nothing
        Try
            For iC = 0 To Constants.Count - 1
                C1 = Constants.Item(iC)
                If C1.ShortName = ShortName Then
                    If Not IsNothing(C0) Then
                        ' The strict > against C1 and <= against C0 mean C1.Temperature -
                        ' C0.Temperature is positive whenever the division runs, so it never
                        ' divides by zero.
                        If C1.Temperature > Temperature And C0.Temperature <= Temperature Then
                            Return (C1.Value - C0.Value) / (C1.Temperature - C0.Temperature) * (Temperature - C0.Temperature) + C0.Value
                        End If
                    End If
                    C0 = C1
                End If
            Next
            GetConstant = DefaultValue
        Catch ex As Exception
            MsgBox(ex.ToString)
            GetConstant = -999
        End Try
    End Function
    ''' <summary>
    ''' These return predicates for List.Find and similar calls. The Guid versions compare with
    ''' Equals; the ProjectNo version uses =, which is case-insensitive here.
    ''' </summary>
    Public Shared Function FindByProjectId(ProjectId As Guid) As Predicate(Of Project)
        Return Function(p As Project) p.ProjectId.Equals(ProjectId)
    End Function
    Public Shared Function FindByProjectNo(ProjectNo As String) As Predicate(Of Project)
        Return Function(p As Project) p.ProjectNo = ProjectNo
    End Function
    Public Shared Function FindByLocationId(LocationId As Guid) As Predicate(Of Project)
        Return Function(p As Project) p.LocationId.Equals(LocationId)
    End Function
    ''' <summary>
    ''' Reuses the existing "Default" section if there is one, so repeated calls never add a
    ''' duplicate. Otherwise it creates a section owned by this project. In both cases name, search
    ''' mode and Active are reset and written to the section's row before the search runs and the
    ''' section is saved. Errors are shown and swallowed.
    ''' </summary>
    Public Sub AddDefaultSection()
        Dim Section As Section

        Try

            Section = Sections.Find(PointUtilities.Section.FindBySection("Default"))
            If IsNothing(Section) Then
                Section = New Section(Me)
                Sections.Add(Section)
            End If
            Section.SectionName = "Default"
            Section.SearchMode = SearchModeSection.SearchByDefault
            Section.Active = True
            Section.UpdateRow()

            Section.Search(Nothing)
            Section.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same find-or-create flow as AddDefaultSection, but for the "Simple" section, with the simple
    ''' search mode and SearchSimple.
    ''' </summary>
    Public Sub AddSectionSimple()
        Dim Section As Section

        Try

            Section = Sections.Find(PointUtilities.Section.FindBySection("Simple"))
            If IsNothing(Section) Then
                Section = New Section(Me)
                Sections.Add(Section)
            End If
            Section.SectionName = "Simple"
            Section.SearchMode = SearchModeSection.SearchSimple
            Section.Active = True
            Section.UpdateRow()

            Section.SearchSimple(Nothing)
            Section.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a comma-wrapped list of point types sorted by name, skipping any marked
    ''' ExcludeFromSections. For example types B and A give ",A,B,", and an empty or fully excluded
    ''' set gives ",". The delimiters on both ends let an entry be matched as "," &amp; type &amp;
    ''' "," without hitting partial names. On error the result is Nothing.
    ''' </summary>
    Public Function ValidBoreholePointTypes() As String
        Dim ABorehole As String = ""

        Try
            For Each PointType As PointType In (From PT In PointTypes Order By PT.PointType)
                If Not PointType.ExcludeFromSections Then
                    ABorehole &= "," & PointType.PointType
                End If
            Next
            ABorehole &= ","

        Catch ex As Exception
            MsgBox(ex.ToString)
            ABorehole = Nothing
        End Try

        Return ABorehole
    End Function
    ''' <summary>
    ''' Same format as ValidBoreholePointTypes but includes every point type, with no exclusion
    ''' filter.
    ''' </summary>
    Public Function AllBoreholePointTypes() As String
        Dim ABorehole As String = ""

        Try
            For Each PointType As PointType In (From PT In PointTypes Order By PT.PointType)
                ABorehole &= "," & PointType.PointType
            Next
            ABorehole &= ","

        Catch ex As Exception
            MsgBox(ex.ToString)
            ABorehole = Nothing
        End Try

        Return ABorehole
    End Function
    ''' <summary>
    ''' Averages the coordinates of Points into the project's own coordinate sets. The method does
    ''' nothing unless UpdateAlways is set or one of X1, X2 or XUTM32EUREF89 is -999; a missing
    ''' Longitude alone does not trigger it.
    ''' </summary>
    Public Sub UpdateCoordinates(Optional UpdateAlways As Boolean = False)
        Dim CountP1 As Integer = 0
        Dim Projection1 As Integer = -999
        ' These locals share names with the project's properties. Inside this method an
        ' unqualified X1 is the running sum, and Me.X1 is the property.
        Dim X1 As Double = 0
        Dim Y1 As Double = 0
        Dim CountP2 As Integer = 0
        Dim Projection2 As Integer = -999
        Dim X2 As Double = 0
        Dim Y2 As Double = 0
        Dim Count3D As Integer = 0
        Dim X3D As Double = 0
        Dim Y3D As Double = 0
        Dim CountNull As Integer = 0
        Dim XNull As Double = 0
        Dim YNull As Double = 0

        Try
            If UpdateAlways Or Me.X1 = -999 Or Me.X2 = -999 Or Me.XUTM32EUREF89 = -999 Then
                For Each Point In Points
                    ' A point contributes to a set only when both components differ from -999. The
                    ' projection kept is the one from the last contributing point that has one.
                    If Point.X1 <> -999 And Point.Y1 <> -999 Then
                        CountP1 += 1
                        X1 += Point.X1
                        Y1 += Point.Y1
                        If Point.Projection1 <> -999 Then
                            Projection1 = Point.Projection1
                        End If
                    End If
                    If Point.X2 <> -999 And Point.Y2 <> -999 Then
                        CountP2 += 1
                        X2 += Point.X2
                        Y2 += Point.Y2
                        If Point.Projection2 <> -999 Then
                            Projection2 = Point.Projection2
                        End If
                    End If
                    If Point.XUTM32EUREF89 <> -999 And Point.YUTM32EUREF89 <> -999 Then
                        Count3D += 1
                        X3D += Point.XUTM32EUREF89
                        Y3D += Point.YUTM32EUREF89
                    End If
                    If Point.Longitude <> -999 And Point.Latitude <> -999 Then
                        CountNull += 1
                        XNull += Point.Longitude
                        YNull += Point.Latitude
                    End If
                Next
                ' X1/Y1, X2/Y2 and Longitude/Latitude are filled only while still -999, even when
                ' UpdateAlways is set. Only the UTM pair is refreshed on UpdateAlways. Math.Round
                ' uses banker's rounding, so points at X1 = 100 and 103 average 101.5 and give
                ' 102.
                If CountP1 > 0 And Me.X1 = -999 Then
                    Me.Projection1 = Projection1
                    Me.X1 = Math.Round(X1 / CountP1, 0)
                    Me.Y1 = Math.Round(Y1 / CountP1, 0)
                End If
                If CountP2 > 0 And Me.X2 = -999 Then
                    Me.Projection2 = Projection2
                    Me.X2 = Math.Round(X2 / CountP2, 0)
                    Me.Y2 = Math.Round(Y2 / CountP2, 0)
                End If
                If Count3D > 0 And (UpdateAlways Or Me.XUTM32EUREF89 = -999) Then
                    Me.XUTM32EUREF89 = Math.Round(X3D / Count3D, 0)
                    Me.YUTM32EUREF89 = Math.Round(Y3D / Count3D, 0)
                End If
                If CountNull > 0 And Me.Longitude = -999 Then
                    ' Geographic averages keep 7 decimals, while the projected averages are
                    ' rounded to whole units.
                    Me.Longitude = Math.Round(XNull / CountNull, 7)
                    Me.Latitude = Math.Round(YNull / CountNull, 7)
                End If

                ' Saves whenever any point supplied a set, even if every target was already filled
                ' and nothing changed.
                If CountP1 > 0 Or CountP2 > 0 Or Count3D > 0 Or CountNull > 0 Then
                    Save()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes reference levels on each active point, then fills the project's coordinates, dates
    ''' and MunicipalityNo from them. The project is left changed in its row but not saved.
    ''' ParentForm is late-bound; its Abort property is checked before each point, and the values
    ''' gathered from points already processed are still applied.
    ''' </summary>
    Public Sub UpdateReferenceLevels(Optional ParentForm As Object = Nothing)
        Dim CountP1 As Integer = 0
        Dim Projection1 As Integer = -999
        Dim X1 As Double = 0
        Dim Y1 As Double = 0
        Dim CountP2 As Integer = 0
        Dim Projection2 As Integer = -999
        Dim X2 As Double = 0
        Dim Y2 As Double = 0
        Dim DateMin As Date = #1/1/2100#
        Dim DateMax As Date = #1/1/1900#

        Try
            ' Without X1/Y1 the stored projection is dropped, so points of any projection are
            ' accepted below.
            If Me.X1 = -999 And Me.Y1 = -999 Then
                Me.Projection1 = -999
            End If
            For Each Point In Points
                If Not IsNothing(ParentForm) Then
                    If ParentForm.Abort Then Exit For
                End If
                If Point.Active Then
                    Point.UpdateReferenceLevels()
                    ' With a project projection set, only points in that same projection are
                    ' averaged. Otherwise any point counts and the last one's projection is kept.
                    ' In both cases 0 and -999 are treated as missing.
                    If Me.Projection1 <> -999 Then
                        If Point.X1 <> -999 And Point.Y1 <> -999 And Point.X1 <> 0 And Point.Y1 <> 0 And Point.Projection1 = Me.Projection1 Then
                            CountP1 += 1
                            X1 += Point.X1
                            Y1 += Point.Y1
                        End If
                    Else
                        If Point.X1 <> -999 And Point.Y1 <> -999 And Point.X1 <> 0 And Point.Y1 <> 0 Then
                            CountP1 += 1
                            X1 += Point.X1
                            Y1 += Point.Y1
                            If Point.Projection1 <> -999 Then
                                Projection1 = Point.Projection1
                            End If
                        End If
                    End If
                    If Me.Projection2 <> -999 Then
                        If Point.X2 <> -999 And Point.Y2 <> -999 And Point.X2 <> 0 And Point.Y2 <> 0 And Point.Projection2 = Me.Projection2 Then
                            CountP2 += 1
                            X2 += Point.X2
                            Y2 += Point.Y2
                        End If
                    Else
                        If Point.X2 <> -999 And Point.Y2 <> -999 And Point.X2 <> 0 And Point.Y2 <> 0 Then
                            CountP2 += 1
                            X2 += Point.X2
                            Y2 += Point.Y2
                            If Point.Projection2 <> -999 Then
                                Projection2 = Point.Projection2
                            End If
                        End If
                    End If
                    ' DateMin collects the earliest and DateMax the latest of all start and end
                    ' dates after 1/1/1900. The 2100 and 1900 initial values mark "nothing found"
                    ' for the checks further down.
                    If Point.DateStart > #1/1/1900# Then
                        If Point.DateStart < DateMin Then
                            DateMin = Point.DateStart
                        End If
                    End If
                    If Point.DateEnd > #1/1/1900# Then
                        If Point.DateEnd < DateMin Then
                            DateMin = Point.DateEnd
                        End If
                    End If
                    If Point.DateStart > #1/1/1900# Then
                        If Point.DateStart > DateMax Then
                            DateMax = Point.DateStart
                        End If
                    End If
                    If Point.DateEnd > #1/1/1900# Then
                        If Point.DateEnd > DateMax Then
                            DateMax = Point.DateEnd
                        End If
                    End If
                End If
            Next
            ' And binds tighter than Or here. The average is applied when X1 and Y1 are both unset
            ' (-999 or 0), or when the points gave projection 25832 and the project's is
            ' different. The local Projection1 is assigned only when Me.Projection1 was -999, so
            ' the second case cannot override an existing non-25832 projection.
            If CountP1 > 0 And ((Me.X1 = -999 Or Me.X1 = 0) And (Me.Y1 = -999 Or Me.Y1 = 0) Or Projection1 = 25832 And Me.Projection1 <> 25832) Then
                Me.Projection1 = Projection1
                Me.X1 = Math.Round(X1 / CountP1, 0)
                Me.Y1 = Math.Round(Y1 / CountP1, 0)
            End If
            ' X2/Y2 are filled only when unset, and an existing Projection2 is kept.
            If CountP2 > 0 And ((Me.X2 = -999 Or Me.X2 = 0) And (Me.Y2 = -999 Or Me.Y2 = 0)) Then
                If Me.Projection2 = -999 Then Me.Projection2 = Projection2
                Me.X2 = Math.Round(X2 / CountP2, 0)
                Me.Y2 = Math.Round(Y2 / CountP2, 0)
            End If
            Me.Title = Trim(Me.Title)
            ' Project dates are replaced only when they are before 1/1/1901, and only if some
            ' point supplied a date.
            If Me.DateStart < #1/1/1901# And DateMin < #1/1/2100# Then Me.DateStart = DateMin
            If Me.DateEnd < #1/1/1901# And DateMax > #1/1/1900# Then Me.DateEnd = DateMax
            ' When the fourth character of ProjectNo is "-", the first three characters are read
            ' as the municipality number; for example "157-0042" gives 157. If CInt fails,
            ' MunicipalityNo stays -999.
            If Me.MunicipalityNo = -999 And Mid(ProjectNo, 4, 1) = "-" Then
                Try
                    Me.MunicipalityNo = CInt(Mid(ProjectNo, 1, 3))
                Catch ex As Exception

                End Try
            End If
            ' Writes the results to the row only; the caller must call Save to persist them.
            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
