' Creates, reloads and copies Point objects, each backed by a row in the project's point data
' table. The constructor and LoadNew first take the project's syntax, layer series, data set and
' connection data. They then create and load a new row, set default values, write them back with
' UpdateRow, and only then add the row to the table. Copy overwrites this point's row from another
' point and can keep the old key, while the CopyMe overloads and CopyAnalysisSample pass rows to
' the data set's copy routines. Every method catches any exception and shows it in a message box
' instead of passing it on.
Option Compare Text
Imports PointUtilities.Point
Imports ProjectUtilities.Project
Imports DocumentUtilities2.Document
Imports SampleUtilities2.Sample
Imports SampleUtilities2.PenetrationTest
Imports AnalysisUtilities.AnalysisSample
''' <summary>Borer point class.</summary>
Partial Public Class Point : Inherits PointObject

#Region "Declarations - Point"

    '"Layer Syntax" object


#End Region

#Region "Constructor - Point"

    ''' <summary>Point constructor.</summary>
    Public Sub New(ByVal Project As Project, _
                   Optional ByVal Prefix As String = "B", _
                   Optional ByVal PointId As Guid = Nothing)

        Dim PointNoNr As Integer = 0
        Dim PointNoNrMax As Integer = 0

        Try

            ' PROJECT
            '--------
            Me.Project = Project
            ' Me.Project must be assigned first, because this and the following lines read shared
            ' objects from it.
            Me.Syntax = Me.Project.Syntax
            Me.LayerSeries = Me.Project.LayerSeries
            Me.LayerSeries2 = Me.Project.LayerSeries2
            Me.LayerSeriesCalc = Me.Project.LayerSeriesCalc
            Me.LayerSeriesClass = Me.Project.LayerSeriesClass
            Me.PointDataSet = Me.Project.PointDataSet
            Me.ConnectData = Project.ConnectData

            ' DATAROW
            '--------
            Me.DataRow = PointDataSet.PointsDataTab.NewRow
            ' The object is loaded from the blank row before defaults are set, so the defaults
            ' below are not overwritten by it.
            Me.Load(Me.DataRow)

            ' USER DEFINED DEFAULT VALUES
            '----------------------------
            Me.ProjectId = Me.Project.ProjectId
            ' An omitted PointId arrives as Guid.Empty, the default value of a Guid.
            Me.PointId = Utilities.Strings.nz(PointId, Guid.NewGuid, Guid.Empty)

            ' An empty Prefix skips the numbering, so PointNo keeps whatever value Load gave it.
            If Prefix <> "" Then
                'Default PointNo value
                For i As Integer = 1 To 1000
                    ' Each candidate number from 01 to 1000 is tested, and the highest one that
                    ' already exists is remembered; the "00" format pads only up to two digits, so
                    ' 7 gives B07 and 100 gives B100.
                    Me.PointNo = Prefix & Format(i, "00")
                    If Me.Project.Points.Exists(FindByPointNo(Me.PointNo)) Then
                        PointNoNrMax = i
                    End If
                Next
                ' The new number is one above the highest existing one, and gaps are not reused:
                ' with B01 and B03 present, the maximum is 3 and the result is B04. With no
                ' matches the result is B01.
                Me.PointNo = Prefix & Format(PointNoNrMax + 1, "00")
            End If

            Me.Top = 0F
            Me.Active = True

            ' ROW UPDATE
            '-----------
            Me.UpdateRow()

            ' The row is added only after UpdateRow has filled it, and an exception in an earlier
            ' step means it is never added.
            PointDataSet.PointsDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try

    End Sub 'New

#End Region

#Region "Load - Point"

    ''' <summary>Copies new DataRow in Point object.</summary>
    Public Sub LoadNew(ByVal Project As Project)

        Dim PointNoNr As Integer = 0

        Try

            ' PROJECT
            '--------
            Me.Project = Project
            Me.Syntax = Me.Project.Syntax
            Me.LayerSeries = Me.Project.LayerSeries
            Me.LayerSeries2 = Me.Project.LayerSeries2
            Me.LayerSeriesCalc = Me.Project.LayerSeriesCalc
            Me.LayerSeriesClass = Me.Project.LayerSeriesClass
            Me.PointDataSet = Me.Project.PointDataSet
            Me.ConnectData = Project.ConnectData

            ' DATAROW
            '--------
            Me.DataRow = PointDataSet.PointsDataTab.NewRow
            Me.Load(Me.DataRow)

            ' USER DEFINED DEFAULT VALUES
            '----------------------------
            Me.ProjectId = Me.Project.ProjectId
            ' Unlike the constructor, this always creates a new key and sets no PointNo or Top
            ' default.
            Me.PointId = System.Guid.NewGuid

            Me.Active = True

            ' ROW UPDATE
            '-----------
            Me.UpdateRow()

            PointDataSet.PointsDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try

    End Sub 'LoadNew(ByVal Project As Project)

#End Region

#Region "Copy - Point"

    ''' <summary>Copies Point to current Point object.</summary>
    ''' <param name="Point">Source Point object.</param>
    ''' <param name="OverWriteIfNull">True = overwrites if null; False = no overwrite if null.</param>
    ''' <param name="KeepKey">True = keep key; False = do not keep key.</param>
    Public Sub Copy(ByVal Point As Point, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Dim PointId As Guid

        Try

            ' The current key is saved before the row copy, because the copy and Load replace the
            ' fields with the source's values.
            PointId = Me.PointId

            ' DATAROW
            DBUtilities.dbMisc.CopyDataRow(Point.DataRow, Me.DataRow, OverwriteIfNull)
            Me.Load(Me.DataRow)

            ' KEY OVERRIDE
            If KeepKey Then
                Me.PointId = PointId
                ' UpdateRowKeys writes the restored key back into the row, so this point keeps its
                ' identity; without KeepKey it takes the source's PointId.
                Me.UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try

    End Sub 'Copy(ByVal Point As Point)

#End Region

#Region "SetDataSource - Point"
    ''' <summary>
    ''' Set DataSource code
    ''' </summary>
    ''' <param name="DataSourceId">DataSourceId GUID</param>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            ' Both the property and the row column are set here, because this method does not call
            ' UpdateRow.
            Me.DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
#End Region

#Region "Duplicate - Point"

    Public Sub CopyMe(ByVal ProjectId As Guid, ByVal PointNo As String)
        Try
            ' Nothing is passed as the target point id, and the given project id and PointNo go to
            ' the data set's copy.
            Me.PointDataSet.CopyPoint(Me.DataRow, ProjectId, Nothing, PointNo)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub CopyMe(Optional ByVal TargetPointId As Guid = Nothing)
        Try
            If IsNothing(TargetPointId) Then
                Me.PointDataSet.CopyPoint(Me.DataRow, Nothing, Nothing, "")
            Else
                Me.PointDataSet.CopyPoint(Me.DataRow, Nothing, TargetPointId, "")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub CopyAnalysisSample(ByVal SampleId As Guid)
        Try
            ' When no analysis sample of this point has the given SampleId, Find returns Nothing
            ' and nothing is copied.
            Dim analysisS As AnalysisSample = Me.AnalysisSamples.Find(AnalysisSample.FindBySampleId(SampleId))
            If Not IsNothing(analysisS) Then
                Me.PointDataSet.CopyAnalysisSample(analysisS.DataRow)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


#End Region


End Class 'Point
