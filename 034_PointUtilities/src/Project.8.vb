' Extends Project with per-project operations: running calculations on every point, deleting or
' refreshing a child record located by Guid, and aligning stored coordinates. AlignCoordinates
' takes each point, and then the project itself, through the same ordered passes: reorder the
' primary/secondary pair toward the database projection, refresh the UTM32EUREF89 pair, refresh
' longitude/latitude, then rebuild the WKT. Each pass reads what the previous one wrote. A record
' is written with UpdateRow only when some pass changed it, and the ByRef HasUpdates flag reports
' that to the caller. Every public method catches exceptions and shows them in a message box
' instead of rethrowing, and Option Compare Text makes string comparisons here, such as the WKT
' check, case-insensitive.
Option Compare Text
Partial Public Class Project
    Inherits PointObject
#Region " Project Collections "
#End Region

    Public Sub DeleteAnalysisPlanningYears(ByVal PlanningYearId As Object)
        Try
            ' CType unboxes the argument to a Guid, so anything that is not a boxed Guid throws
            ' here and ends up in the message box. Only the single item that Find returns, if any,
            ' is deleted.
            Dim AnalysisPlanningYear As AnalysisPlanningYear = Me.AnalysisPlanningYears.Find(PointUtilities.AnalysisPlanningYear.FindByPlanningYearId(CType(PlanningYearId, System.Guid)))
            ' A missing planning year is not an error; the call simply does nothing.
            If Not IsNothing(AnalysisPlanningYear) Then AnalysisPlanningYear.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateProjectPhaseReferences(ByVal PhaseId As Guid)
        Try
            ' The predicate built by FindByPhaseId selects the phase; when no phase matches,
            ' nothing is updated and no message is shown.
            Dim ProjectPhase As ProjectPhase = Me.ProjectPhases.Find(PointUtilities.ProjectPhase.FindByPhaseId(PhaseId))
            If IsNothing(ProjectPhase) = False Then
                ProjectPhase.UpdateReferences()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#Region " Water Volume "
    Public Sub CalculateWaterVolumes()
        Try
            ' An exception from one point ends the loop, so later points are not calculated, while
            ' earlier ones keep their results.
            For Each Point In Me.Points
                Point.CalculateWaterVolumes()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
#Region " Vane Tests "
    Public Sub CalculateInSituVaneTests()
        Try
            ' Same pattern as the water volume pass: the first failing point stops the remaining
            ' ones.
            For Each Point In Me.Points
                Point.CalculateInSituVaneTests()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
#Region " SPT Tests "
    Public Sub CalculateSPTTests()
        Try
            ' Same pattern as the other calculation passes: the first failing point stops the
            ' remaining ones.
            For Each Point In Me.Points
                Point.CalculateSPTTests()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
#Region " Classification Tests "
    Public Sub CalculateClassificationTests()
        Try
            ' Same pattern as the other calculation passes: the first failing point stops the
            ' remaining ones.
            For Each Point In Me.Points
                Point.CalculateClassificationTests()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
#Region " Align Coordinates "
    ''' <summary>
    ''' HasUpdates is only ever set to True, never reset, so a caller can pass one flag through
    ''' several calls and test it once afterwards. Points already written by UpdateRow stay written
    ''' if a later point throws.
    ''' </summary>
    Public Sub AlignCoordinates(ByVal DB As Database, ByVal Sys As SystemUtilities2.sysDefinition, ByRef HasUpdates As Boolean)
        Try
            Dim HasChildUpdates As Boolean
            Dim TransformationError As String = ""
            ' The three transformers are built once per call and reused for every point. TRANS
            ' targets the database's own projection, and the other two target the fixed codes used
            ' for longitude/latitude and for the UTM32EUREF89 pair.
            Dim ProjectionList As New ProjectionUtilities.ProjectionList(Me.ConnectData)
            Dim TRANS As New ProjectionUtilities.Transformation(ProjectionList, CType(DB.Projection, Integer), Sys.Path)
            Dim TRANS4326 As New ProjectionUtilities.Transformation(ProjectionList, 4326, Sys.Path)
            Dim TRANS25832 As New ProjectionUtilities.Transformation(ProjectionList, 25832, Sys.Path)
            ' Shared output buffers for every Transform call. They are only read inside the branch
            ' whose Transform call returned True, so values left from an earlier point never leak
            ' into another.
            Dim X, Y As Double

            For Each Point3 As PointUtilities.Point In Me.Points
                ' Reset per point so each point is written only for its own changes, while
                ' HasUpdates accumulates across all of them.
                HasChildUpdates = False

                '---------------------------------------------------
                ' Swap Coordinates 1 & 2 if coordinate 2 align with DB
                '---------------------------------------------------
                If DB.ReOrder AndAlso (Point3.Projection1 <> DB.Projection OrElse (Point3.X1 <> -999 AndAlso Point3.Y1 <> -999)) Then
                    ' When the secondary pair is already in the database projection and set, the
                    ' two slots are exchanged in full, including method, source and quality,
                    ' without any transformation.
                    If Point3.Projection2 = DB.Projection AndAlso (Point3.X2 <> -999 AndAlso Point3.Y2 <> -999) Then
                        Dim Projection As Integer = Point3.Projection1
                        Dim X_ As Double = Point3.X1
                        Dim Y_ As Double = Point3.Y1
                        Dim CoordinateMethod As String = Point3.CoordinateMethod1
                        Dim CoordinateSource As String = Point3.CoordinateSource1
                        Dim CoordinateQuality As String = Point3.CoordinateQuality1
                        Point3.Projection1 = Point3.Projection2
                        Point3.X1 = Point3.X2
                        Point3.Y1 = Point3.Y2
                        Point3.CoordinateMethod1 = Point3.CoordinateMethod2
                        Point3.CoordinateSource1 = Point3.CoordinateSource2
                        Point3.CoordinateQuality1 = Point3.CoordinateQuality2
                        Point3.Projection2 = Projection
                        Point3.X2 = X_
                        Point3.Y2 = Y_
                        Point3.CoordinateMethod2 = CoordinateMethod
                        Point3.CoordinateSource2 = CoordinateSource
                        Point3.CoordinateQuality2 = CoordinateQuality
                        HasChildUpdates = True
                    ElseIf Point3.X1 <> -999 AndAlso Point3.Y1 <> -999 Then
                        ' The Transform call only runs when the source code is in the conversion
                        ' list, because AndAlso short-circuits. A False result leaves the point
                        ' untouched.
                        If IsValidForConversion(Point3.Projection1) AndAlso TRANS.Transform(Point3.Projection1, Point3.X1, Point3.Y1, CType(Point3.Z1, Double), X, Y, , TransformationError) Then
                            Point3.Projection2 = Point3.Projection1
                            Point3.X2 = Point3.X1
                            Point3.Y2 = Point3.Y1
                            Point3.CoordinateMethod2 = Point3.CoordinateMethod1
                            Point3.CoordinateSource2 = Point3.CoordinateSource1
                            Point3.CoordinateQuality2 = Point3.CoordinateQuality1
                            Point3.Projection1 = DB.Projection
                            Point3.X1 = Math.Round(X, 2)
                            Point3.Y1 = Math.Round(Y, 2)
                            HasChildUpdates = True
                        End If
                    ElseIf IsValidForConversion(Me.Projection2) AndAlso Point3.X2 <> -999 AndAlso Point3.Y2 <> -999 Then
                        ' The secondary pair is converted into a new primary pair and kept as it
                        ' is, so both slots then hold the same location. Method, source and
                        ' quality are copied from it.
                        If IsValidForConversion(Point3.Projection2) AndAlso TRANS.Transform(Point3.Projection2, Point3.X2, Point3.Y2, CType(Point3.Z2, Double), X, Y, , TransformationError) Then
                            Point3.Projection1 = DB.Projection
                            Point3.X1 = Math.Round(X, 2)
                            Point3.Y1 = Math.Round(Y, 2)
                            Point3.CoordinateMethod1 = Point3.CoordinateMethod2
                            Point3.CoordinateSource1 = Point3.CoordinateSource2
                            Point3.CoordinateQuality1 = Point3.CoordinateQuality2
                            HasChildUpdates = True
                        End If
                    End If
                End If
                '---------------------------------------------------
                ' Update UTM32EUREF89
                ' If the primary coordinates are using the UTM32 projection, this should be X1 & Y1
                ' Update if new UTM32EUREF89 coordinates are probably faulty (more than 0.01 meter off)
                '---------------------------------------------------
                If DB.UpdateUTM32EUREF89 Then
                    ' The 0.01 tolerance avoids rewrites from rounding noise. For example, with X1
                    ' = 500000.004 and XUTM32EUREF89 = 500000.00 the difference 0.004 is not above
                    ' 0.01, so nothing changes, while 500000.02 would be copied. Zero and -999
                    ' both count as unset.
                    If Point3.Projection1 = 25832 AndAlso Point3.X1 <> -999 AndAlso Point3.Y1 <> -999 AndAlso Point3.X1 <> 0 AndAlso Point3.Y1 <> 0 AndAlso (Math.Abs(Point3.X1 - Point3.XUTM32EUREF89) > 0.01 OrElse Math.Abs(Point3.Y1 - Point3.YUTM32EUREF89) > 0.01) Then
                        Point3.XUTM32EUREF89 = Point3.X1
                        Point3.YUTM32EUREF89 = Point3.Y1
                        HasChildUpdates = True
                    ElseIf Point3.Projection2 = 25832 AndAlso Point3.X2 <> -999 AndAlso Point3.Y2 <> -999 AndAlso Point3.X2 <> 0 AndAlso Point3.Y2 <> 0 AndAlso (Math.Abs(Point3.X2 - Point3.XUTM32EUREF89) > 0.01 OrElse Math.Abs(Point3.Y2 - Point3.YUTM32EUREF89) > 0.01) Then
                        Point3.XUTM32EUREF89 = Point3.X2
                        Point3.YUTM32EUREF89 = Point3.Y2
                        HasChildUpdates = True
                    ElseIf Point3.X1 <> -999 AndAlso Point3.Y1 <> -999 AndAlso Point3.X1 <> 0 AndAlso Point3.Y1 <> 0 AndAlso IsValidForConversion(Point3.Projection1) AndAlso TRANS25832.Transform(Point3.Projection1, Point3.X1, Point3.Y1, CType(Point3.Z1, Double), X, Y, , TransformationError) AndAlso (Math.Abs(X - Point3.XUTM32EUREF89) > 0.01 OrElse Math.Abs(Y - Point3.YUTM32EUREF89) > 0.01) Then
                        Point3.XUTM32EUREF89 = Math.Round(X, 2)
                        Point3.YUTM32EUREF89 = Math.Round(Y, 2)
                        HasChildUpdates = True
                    End If
                End If
                '---------------------------------------------------
                ' Update Longitude & Latitude
                '---------------------------------------------------
                If DB.UpdateLatLon Then
                    ' The 0.000001 tolerance suits degrees. A pair already in code 4326 is copied
                    ' without rounding, while converted values below are rounded to 7 decimals.
                    If Point3.Projection1 = 4326 AndAlso Point3.X1 <> -999 AndAlso Point3.Y1 <> -999 AndAlso Point3.X1 <> 0 AndAlso Point3.Y1 <> 0 Then
                        If Math.Abs(Point3.X1 - Point3.Longitude) > 0.000001 OrElse Math.Abs(Point3.Y1 - Point3.Latitude) > 0.000001 Then
                            Point3.Longitude = Point3.X1
                            Point3.Latitude = Point3.Y1
                            HasChildUpdates = True
                        End If
                    ElseIf Point3.Projection2 = 4326 AndAlso Point3.X2 <> -999 AndAlso Point3.Y2 <> -999 AndAlso Point3.X2 <> 0 AndAlso Point3.Y2 <> 0 Then
                        If Math.Abs(Point3.X2 - Point3.Longitude) > 0.000001 OrElse Math.Abs(Point3.Y2 - Point3.Latitude) > 0.000001 Then
                            Point3.Longitude = Point3.X2
                            Point3.Latitude = Point3.Y2
                            HasChildUpdates = True
                        End If
                    ElseIf Point3.Projection1 = 34003 OrElse Point3.Projection1 = 34005 OrElse Point3.Projection1 = 45001 Then
                        If Point3.XUTM32EUREF89 <> -999 AndAlso Point3.YUTM32EUREF89 <> -999 Then
                            If TRANS4326.Transform(25832, Point3.XUTM32EUREF89, Point3.YUTM32EUREF89, CType(Point3.Z1, Double), X, Y, , TransformationError) Then
                                If Math.Abs(X - Point3.Longitude) > 0.000001 OrElse Math.Abs(Y - Point3.Latitude) > 0.000001 Then
                                    Point3.Longitude = Math.Round(X, 7)
                                    Point3.Latitude = Math.Round(Y, 7)
                                    HasChildUpdates = True
                                End If
                            End If
                        End If
                    ElseIf Point3.X1 <> -999 AndAlso Point3.Y1 <> -999 AndAlso Point3.X1 <> 0 AndAlso Point3.Y1 <> 0 AndAlso IsValidForConversion(Point3.Projection1) AndAlso TRANS4326.Transform(Point3.Projection1, Point3.X1, Point3.Y1, CType(Point3.Z1, Double), X, Y, , TransformationError) AndAlso (Math.Abs(X - Point3.Longitude) > 0.000001 OrElse Math.Abs(Y - Point3.Latitude) > 0.000001) Then
                        Point3.Longitude = Math.Round(X, 7)
                        Point3.Latitude = Math.Round(Y, 7)
                        HasChildUpdates = True
                    End If
                End If
                '---------------------------------------------------
                ' Update WKT for UTM32EUREF89
                '---------------------------------------------------
                If DB.UpdateWKT AndAlso Point3.XUTM32EUREF89 <> -999 AndAlso Point3.YUTM32EUREF89 <> -999 Then
                    ' Str puts a leading space before non-negative numbers and always uses a
                    ' period as the decimal separator, so the text stored in Wkt carries those
                    ' extra spaces.
                    Dim NewWkt As String = "POINT (" & Str(Point3.XUTM32EUREF89) & " " & Str(Point3.YUTM32EUREF89) & ")"
                    ' Because of Option Compare Text this comparison ignores case. Any other
                    ' difference, including number formatting, counts as a change.
                    If NewWkt <> Point3.Wkt Then
                        Point3.Wkt = NewWkt
                        HasChildUpdates = True
                    End If
                End If

                ' One UpdateRow per changed point, after all passes, rather than one per pass.
                If HasChildUpdates Then
                    Point3.UpdateRow()
                    HasUpdates = True
                End If
            Next

            '---------------------------------------------------
            ' Project Coordinates
            '---------------------------------------------------
            HasChildUpdates = False
            'UPDATE CORDINATES
            If Me.X1 = -999 OrElse Me.Y1 = -999 Then Me.UpdateCoordinates(False)

            '------------------------------------------
            ' Swap Coordinates 1 & 2 if coordinate 2 align with DB
            '------------------------------------------
            If DB.ReOrder AndAlso (Me.Projection1 <> DB.Projection OrElse (Me.X1 <> -999 AndAlso Me.Y1 <> -999)) Then
                ' The project-level swap exchanges only projection and coordinates; the project
                ' has no method, source or quality fields touched here.
                If Me.Projection2 = DB.Projection AndAlso (Me.X2 <> -999 AndAlso Me.Y2 <> -999) Then
                    Dim Projection As Integer = Me.Projection1
                    Dim X_ As Double = Me.X1
                    Dim Y_ As Double = Me.Y1
                    Me.Projection1 = Me.Projection2
                    Me.X1 = Me.X2
                    Me.Y1 = Me.Y2
                    Me.Projection2 = Projection
                    Me.X2 = X_
                    Me.Y2 = Y_
                    HasChildUpdates = True
                ElseIf Me.X1 <> -999 AndAlso Me.Y1 <> -999 Then
                    ' The project has no elevation here, so 0 is passed as Z to every
                    ' project-level Transform.
                    If IsValidForConversion(Me.Projection1) AndAlso TRANS.Transform(Me.Projection1, Me.X1, Me.Y1, 0, X, Y, , TransformationError) Then
                        Me.Projection2 = Me.Projection1
                        Me.X2 = Me.X1
                        Me.Y2 = Me.Y1
                        Me.Projection1 = DB.Projection
                        Me.X1 = Math.Round(X, 2)
                        Me.Y1 = Math.Round(Y, 2)
                        HasChildUpdates = True
                    End If
                ElseIf Me.Projection2 <> -999 AndAlso Me.X2 <> -999 AndAlso Me.Y2 <> -999 Then
                    If IsValidForConversion(Me.Projection2) AndAlso TRANS.Transform(Me.Projection2, Me.X2, Me.Y2, 0, X, Y, , TransformationError) Then
                        Me.Projection1 = DB.Projection
                        Me.X1 = Math.Round(X, 2)
                        Me.Y1 = Math.Round(Y, 2)
                        HasChildUpdates = True
                    End If
                End If
            End If

            '------------------------------------------
            ' Update UTM32EUREF89
            ' If the primary coordinates is using the UTM32 projection, this should be X1 & Y1
            '------------------------------------------
            If DB.UpdateUTM32EUREF89 Then
                ' Same rules and 0.01 tolerance as for points, applied to the project's own pairs.
                If Me.Projection1 = 25832 AndAlso Me.X1 <> -999 AndAlso Me.Y1 <> -999 AndAlso Me.X1 <> 0 AndAlso Me.Y1 <> 0 AndAlso (Math.Abs(Me.X1 - Me.XUTM32EUREF89) > 0.01 OrElse Math.Abs(Me.Y1 - Me.YUTM32EUREF89) > 0.01) Then
                    Me.XUTM32EUREF89 = Me.X1
                    Me.YUTM32EUREF89 = Me.Y1
                    HasChildUpdates = True
                ElseIf Me.Projection2 = 25832 AndAlso Me.X2 <> -999 AndAlso Me.Y2 <> -999 AndAlso Me.X2 <> 0 AndAlso Me.Y2 <> 0 AndAlso (Math.Abs(Me.X2 - Me.XUTM32EUREF89) > 0.01 OrElse Math.Abs(Me.Y2 - Me.YUTM32EUREF89) > 0.01) Then
                    Me.XUTM32EUREF89 = Me.X2
                    Me.YUTM32EUREF89 = Me.Y2
                    HasChildUpdates = True
                ElseIf Me.X1 <> -999 AndAlso Me.Y1 <> -999 AndAlso Me.X1 <> 0 AndAlso Me.Y1 <> 0 AndAlso IsValidForConversion(Me.Projection1) AndAlso TRANS25832.Transform(Me.Projection1, Me.X1, Me.Y1, 0, X, Y, , TransformationError) AndAlso (Math.Abs(X - Me.XUTM32EUREF89) > 0.01 OrElse Math.Abs(Y - Me.YUTM32EUREF89) > 0.01) Then
                    Me.XUTM32EUREF89 = Math.Round(X, 2)
                    Me.YUTM32EUREF89 = Math.Round(Y, 2)
                    HasChildUpdates = True
                End If
            End If
            '------------------------------------------
            ' Update Lon & Lat from Primary Coordinates
            '------------------------------------------
            If DB.UpdateLatLon Then
                ' Same order and tolerances as the point pass: a direct copy from a 4326 pair
                ' first, then derivation via UTM32EUREF89 for the three listed codes, then direct
                ' conversion.
                If Me.Projection1 = 4326 AndAlso Me.X1 <> -999 AndAlso Me.Y1 <> -999 AndAlso Me.X1 <> 0 AndAlso Me.Y1 <> 0 AndAlso (Math.Abs(Me.X1 - Me.Longitude) > 0.000001 OrElse Math.Abs(Me.Y1 - Me.Latitude) > 0.000001) Then
                    Me.Longitude = Me.X1
                    Me.Latitude = Me.Y1
                    HasChildUpdates = True
                ElseIf Me.Projection2 = 4326 AndAlso Me.X2 <> -999 AndAlso Me.Y2 <> -999 AndAlso Me.X2 <> 0 AndAlso Me.Y2 <> 0 AndAlso (Math.Abs(Me.X2 - Me.Longitude) > 0.000001 OrElse Math.Abs(Me.Y2 - Me.Latitude) > 0.000001) Then
                    Me.Longitude = Me.X2
                    Me.Latitude = Me.Y2
                    HasChildUpdates = True
                ElseIf Me.Projection1 = 34003 OrElse Me.Projection1 = 34005 OrElse Me.Projection1 = 45001 Then
                    If Me.XUTM32EUREF89 <> -999 AndAlso Me.YUTM32EUREF89 <> -999 Then
                        If TRANS4326.Transform(25832, Me.XUTM32EUREF89, Me.YUTM32EUREF89, 0, X, Y, , TransformationError) Then
                            If Math.Abs(X - Me.Longitude) > 0.000001 OrElse Math.Abs(Y - Me.Latitude) > 0.000001 Then
                                Me.Longitude = Math.Round(X, 7)
                                Me.Latitude = Math.Round(Y, 7)
                                HasChildUpdates = True
                            End If
                        End If
                    End If
                ElseIf Me.X1 <> -999 AndAlso Me.Y1 <> -999 AndAlso Me.X1 <> 0 AndAlso Me.Y1 <> 0 AndAlso IsValidForConversion(Me.Projection1) AndAlso TRANS4326.Transform(Me.Projection1, Me.X1, Me.Y1, 0, X, Y, , TransformationError) AndAlso (Math.Abs(X - Me.Longitude) > 0.000001 OrElse Math.Abs(Y - Me.Latitude) > 0.000001) Then
                    Me.Longitude = Math.Round(X, 7)
                    Me.Latitude = Math.Round(Y, 7)
                    HasChildUpdates = True
                End If
            End If

            '------------------------------------------
            ' Update WKT for UTM32EUREF89
            '------------------------------------------
            If DB.UpdateWKT Then
                ' Built from the UTM32EUREF89 pair refreshed above, with the same Str formatting
                ' as for points.
                Dim NewWkt As String = "POINT (" & Str(Me.XUTM32EUREF89) & " " & Str(Me.YUTM32EUREF89) & ")"
                If NewWkt <> Me.Wkt Then
                    Me.Wkt = NewWkt
                    HasChildUpdates = True
                End If
            End If

            ' The project row is written only if one of its own passes changed it; changes to
            ' points alone do not write it.
            If HasChildUpdates Then
                Me.UpdateRow()
                HasUpdates = True
            End If

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Returns whether a projection code appears in the fixed list of codes that the transforms
    ''' above are attempted for. -999, the unset marker, is rejected before the lookup.
    ''' </summary>
    Private Function IsValidForConversion(ByVal Projection As Integer)
        If Projection = -999 Then Return False
        ' Leading and trailing commas let every entry be matched as ",code,". This way 2583 does
        ' not match inside ",25832,", but 25832 matches exactly.
        Dim List As String = ",2196,2197,2198,3857,4093,4094,4095,4096,5596,23028,23029,23030,23031,23032,23033,23034,23035,23036,23037,23038,25828,25829,25830,25831,25832,25833,25834,25835,25836,25837,25838,34003,34005,45001,50001,"
        Return (InStr(List, "," & Projection.ToString & ",", CompareMethod.Text) > 0)
    End Function
#End Region
#Region " Enums "
    ''' <summary>
    ''' UTM is an alias with the same value as UTM32EUREF89, so both names compare equal. The gap
    ''' after Secondary leaves 3 and 4 unused.
    ''' </summary>
    Public Enum CoordinatesType
        Primary = 1
        Secondary
        UTM32EUREF89 = 5
        UTM = UTM32EUREF89
    End Enum
    ''' <summary>
    ''' Members without a value count up from the previous one, so SearchByContinuousLineOnMap is 2
    ''' through SearchByChainage at 6, then 10 and 20.
    ''' </summary>
    Public Enum SearchModeSection
        SearchBy3ClickMap = 1
        SearchByContinuousLineOnMap
        SearchBy2PointsAndDistance
        SearchByAlignment
        SearchByAlignmentVertices
        SearchByChainage
        SearchByDefault = 10
        SearchSimple = 20
    End Enum
    ''' <summary>
    ''' Explicit values starting at 0 make SearchByCircle the default for an uninitialised field of
    ''' this type.
    ''' </summary>
    Public Enum SearchModeSelection
        SearchByCircle = 0
        SearchByRectangle = 1
        SearchByArea = 2
    End Enum
    ''' <summary>
    ''' DefinitionByPoints is 2 and DefinitionByAlignment is 11, each one more than the member
    ''' before it.
    ''' </summary>
    Public Enum ModelDefinitionMode
        DefinitionByExtent = 1
        DefinitionByPoints
        DefinitionByArea = 10
        DefinitionByAlignment
        ' Names the model builder uses for the same modes; Alignment2 is its second alignment mode.
        Extent = DefinitionByExtent
        Alignment = DefinitionByAlignment
        ''' <summary>
        ''' Alignment2 takes 12 because it follows Alignment, which equals 11. A new member inserted
        ''' right after DefinitionByAlignment would also get 12 and collide with it.
        ''' </summary>
        Alignment2
    End Enum
    ''' <summary>
    ''' None is 0, so it is the default value of any field of this type that has not been set.
    ''' </summary>
    Public Enum SubSectionType
        None = 0
        SubSection = 1
        CrossSection = 2
    End Enum
#End Region
End Class
