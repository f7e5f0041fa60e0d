' Converts single X/Y points from any EPSG code to a target code fixed at construction, looking
' both up in a ProjectionList. When both projections carry a KMS label, a KMSInterface
' transformation is used, relying on the library the constructor initialised with the Geoids
' folder; otherwise a ProjNet transformation is built from WKT. The input projection and the built
' transformation are cached in fields and rebuilt only when the input code changes, so calls on
' one instance share that state.
Option Compare Text

Imports GeoAPI.Geometries
Imports GeoAPI.CoordinateSystems
Imports GeoAPI.CoordinateSystems.Transformations
Imports ProjNet.CoordinateSystems.Transformations
Imports ProjNet.CoordinateSystems
Imports System.IO

Public Class Transformation
    Public ProjectionList As ProjectionList
    Public InProjection As Projection
    Public OutProjection As Projection
    ''' <summary>
    ''' Only the field matching the branch chosen in Transform is rebuilt for a new input code.
    ''' </summary>
    Private KmsError As KMSInterface.TrLib.TR_Error
    Private KmsTr As KMSInterface.CoordinateTransformation
    Private CoordinateTransformationFactory As New CoordinateTransformationFactory()
    Private CoordinateTransformation As ICoordinateTransformation

    ''' <summary>
    ''' KMS initialisation runs only when the target has a KMS label; on failure the constructor
    ''' exits before setting thread mode. An OutEpsg absent from the list leaves OutProjection
    ''' Nothing, so every Transform call then fails.
    ''' </summary>
    Public Sub New(ProjectionList As ProjectionList, OutEpsg As Integer, Path As String)
        Try
            Me.ProjectionList = ProjectionList
            OutProjection = ProjectionList.Projections.Find(Projection.FindByEpsg(OutEpsg))
            If IsNothing(OutProjection) = False Then
                If OutProjection.KMSLabel = "" = False Then
                    KmsError = KMSInterface.TrLib.InitLibrary(System.IO.Path.Combine(Path, "Geoids"))
                    If KmsError <> KMSInterface.TrLib.TR_Error.TR_OK Then Exit Sub
                    KMSInterface.TrLib.SetThreadMode(False)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' On failure returns False with text in ErrMessage, except after an exception, where a message
    ''' box is shown and ErrMessage stays empty. ZOut is always just ZIn.
    ''' </summary>
    Public Function Transform(InEpsg As Integer, XIn As Double, YIn As Double, ZIn As Double, ByRef XOut As Double, ByRef YOut As Double, Optional ByRef ZOut As Double = 0, Optional ByRef ErrMessage As String = "") As Boolean
        Try
            ErrMessage = ""
            If IsNothing(OutProjection) Then
                ErrMessage = "OutProjection undefined"
                Return False
            End If

            If InEpsg <= 0 Then
                ErrMessage = "InProjection undefined"
                Return False
            End If

            ' Equal codes short-circuit before any lookup, even for a code absent from the list.
            If InEpsg = OutProjection.Epsg Then
                XOut = XIn
                YOut = YIn
                ZOut = ZIn
                Return True
            End If

            ' Calls with 25832, 25832, 4326 build a transformation on the first and third call
            ' only.
            If IsNothing(InProjection) OrElse InProjection.Epsg <> InEpsg Then
                InProjection = ProjectionList.Projections.Find(Projection.FindByEpsg(InEpsg))
                If IsNothing(InProjection) Then
                    ErrMessage = "InProjection undefined"
                    Return False
                End If

                If InProjection.KMSLabel <> "" And OutProjection.KMSLabel <> "" Then
                    If InProjection.KMSLabel = "" Then
                        InProjection.KMSLabel = KMSInterface.TrLib.ImportLabel("EPSG:" & InEpsg)
                    End If

                    If OutProjection.KMSLabel = "" Then
                        OutProjection.KMSLabel = KMSInterface.TrLib.ImportLabel("EPSG:" & OutProjection.Epsg)
                    End If

                    ' Closes the previous KMS transformation before replacing it.
                    If Not KmsTr Is Nothing Then
                        If KmsTr.is_init Then KmsTr.Close()
                    End If
                    KmsTr = New KMSInterface.CoordinateTransformation(InProjection.KMSLabel, OutProjection.KMSLabel)
                Else
                    ' EPSG 3857 on either side uses ProjNet's built-in WebMercator instead of the
                    ' list's WKT.
                    If OutProjection.Epsg = 3857 Then
                        CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(InProjection.CoordinateSystem(), ProjectedCoordinateSystem.WebMercator)
                    ElseIf InProjection.Epsg = 3857 Then
                        CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjectedCoordinateSystem.WebMercator, OutProjection.CoordinateSystem)
                    Else
                        CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(InProjection.CoordinateSystem(), OutProjection.CoordinateSystem)
                    End If

                End If
            End If

            If IsNothing(InProjection) Then
                ErrMessage = "InProjection undefined"
                Return False
            End If

            If InProjection.KMSLabel <> "" And OutProjection.KMSLabel <> "" Then
                If Not KmsTr Is Nothing Then
                    If KmsTr.is_init Then
                        ' KMS takes geographic input in radians: 12 degrees becomes 12 × π / 180 ≈
                        ' 0.2094.
                        If InProjection.KMSLabel = "geo_wgs84" Then
                            XIn = XIn * Math.PI / 180
                            YIn = YIn * Math.PI / 180
                        ElseIf InProjection.KMSLabel = "s34j" Or InProjection.KMSLabel = "s34s" Then
                            XIn = Math.Abs(XIn)
                        End If
                        ' Height goes in as 0; only X and Y are transformed.
                        Dim Point As New KMSInterface.Point(XIn, YIn, 0)
                        KmsError = KmsTr.Transform(Point)
                        If KmsError = KMSInterface.TrLib.TR_Error.TR_OK Then
                            XOut = Point.x
                            YOut = Point.y
                            ZOut = ZIn
                            ' Radians back to degrees, mirroring the input conversion.
                            If OutProjection.KMSLabel = "geo_wgs84" Then
                                XOut = XOut * 180 / Math.PI
                                YOut = YOut * 180 / Math.PI
                            End If

                        Else
                            ErrMessage = KmsError.ToString
                            Return False
                        End If
                        Return True
                    End If
                End If
            Else
                If IsNothing(CoordinateTransformation) = False Then
                    Dim Coordinate1 As New Coordinate
                    Dim Coordinate2 As New Coordinate
                    Coordinate1.X = XIn
                    Coordinate1.Y = YIn
                    Coordinate2 = CoordinateTransformation.MathTransform.Transform(Coordinate1)
                    XOut = Coordinate2.X
                    YOut = Coordinate2.Y
                    ZOut = ZIn
                    Return True
                End If
            End If
            ' Reached when the KMS branch applies but KmsTr is missing or uninitialised, or when
            ' no ProjNet transformation exists.
            ErrMessage = "Undefined Error"
            Return False

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

End Class
