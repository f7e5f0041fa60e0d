' Keeps one analysis-sample remark in step with a row of the point's AnalysisRemarksDataTab and
' with the remark records of the Jupiter sample types. The properties act as an in-memory copy of
' the row: Load pulls every column into them, and UpdateRow or UpdateRowKeys push them back, so a
' change made through a property reaches the table only after one of those calls. The
' LoadFromJupiter overloads fill the properties from a Jupiter remark and then call UpdateRow.
' SaveToJupiter writes them out to a Jupiter remark, and EqualJupiter compares against one. Every
' method catches its own exceptions and shows them in a message box instead of passing them to the
' caller.
Option Compare Text
Imports Utilities, Utilities.Strings, Utilities.DataGridView
Imports DBUtilities, DBUtilities.dbMisc
Imports JupiterUtilities3
Imports System.IO, System.Text.RegularExpressions
Imports LogUtilities.Log
Partial Public Class AnalysisRemark : Inherits PointObject

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Member Variables / Properties
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region "Properties"

    ''' <summary>
    ''' Row key that ties the remark to its sample; the new-row constructor copies it from
    ''' AnalysisSample.SampleId.
    ''' </summary>
    Public _SampleId As Guid
    Public Property SampleId() As Guid
        Get
            Return Me._SampleId
        End Get
        Set(ByVal value As Guid)
            Me._SampleId = value
        End Set
    End Property

    Public _RemarkId As Guid
    Public Property RemarkId() As Guid
        Get
            Return Me._RemarkId
        End Get
        Set(ByVal value As Guid)
            Me._RemarkId = value
        End Set
    End Property

    ''' <summary>
    ''' Position of the remark within its sample. It is exchanged with REMARKID on the Jupiter
    ''' records in both directions, and Load falls back to -999 when the column yields nothing.
    ''' </summary>
    Public _LineNo As Integer
    Public Property LineNo() As Integer
        Get
            Return Me._LineNo
        End Get
        Set(ByVal value As Integer)
            Me._LineNo = value
        End Set
    End Property

    Public _Remark As String
    Public Property Remark() As String
        Get
            Return Me._Remark
        End Get
        Set(ByVal value As String)
            Me._Remark = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from REMARKID by LoadFromJupiter, so after a load it holds the same number as LineNo;
    ''' -999 is the fallback used by Load and UpdateRowKeys.
    ''' </summary>
    Public _JupiterId As Long
    Public Property JupiterId() As Long
        Get
            Return Me._JupiterId
        End Get
        Set(ByVal value As Long)
            Me._JupiterId = value
        End Set
    End Property

    ''' <summary>
    ''' Identity of the linked Jupiter remark, searched by FindByJupiterGuid; Guid.Empty is the
    ''' fallback used when reading and writing the row.
    ''' </summary>
    Public _JupiterGuid As Guid
    Public Property JupiterGuid() As Guid
        Get
            Return Me._JupiterGuid
        End Get
        Set(ByVal value As Guid)
            Me._JupiterGuid = value
        End Set
    End Property

    ''' <summary>
    ''' Project, Point and AnalysisSample are set by both constructors by walking
    ''' AnalysisSample.Point.Project, so a sample without a Point makes construction fail at this
    ''' step.
    ''' </summary>
    Public Project As Project

    Public Point As Point

    Public AnalysisSample As AnalysisSample
#End Region
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Constructors
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#Region "Constructors"

    ''' <summary>
    ''' Wraps a row that already exists; Load reads the given row rather than Me.DataRow, and
    ''' nothing is written back or added to the table.
    ''' </summary>
    Public Sub New(ByVal AnalysisSample As AnalysisSample, ByVal DataRow As DataRow)
        Try
            Me.AnalysisSample = AnalysisSample
            Me.Point = AnalysisSample.Point
            Me.Project = Me.Point.Project


            'assign the base type class variables
            Me.DataRow = DataRow

            'Load the current data row 
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new remark row. Me.DataRow has to be assigned before UpdateRow runs, because
    ''' UpdateRow writes into it, and the row is filled before Rows.Add so it enters the table with
    ''' its keys already set.
    ''' </summary>
    Public Sub New(ByVal AnalysisSample As AnalysisSample, Optional ByVal RemarkId As Guid = Nothing)
        Try
            Me.AnalysisSample = AnalysisSample
            Me.Point = AnalysisSample.Point
            Me.Project = Me.Point.Project

            'Initializs a NEW RECORD inside the data row
            Me.DataRow = Me.Point.PointDataSet.AnalysisRemarksDataTab.NewRow

            ' Loading the blank row puts the fallback values (-999, empty string, Guid.Empty) into
            ' the properties before the keys are set.
            Me.Load(Me.DataRow)

            ' The key is taken from the owning sample, so the row is tied to it whatever the blank
            ' row held.
            Me.SampleId = AnalysisSample.SampleId

            'Sets a NEW_UID
            Me.RemarkId = Utilities.Strings.nz(RemarkId, Guid.NewGuid, Guid.Empty)


            'Write the values to the newly created row
            Me.UpdateRow()

            'Add the new row to the data table
            Me.Point.PointDataSet.AnalysisRemarksDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            ' An exception at any step stops the rest, so the object can be left without a row or
            ' with a row that was never added; the caller only sees the message box.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies another remark's row into this one via CopyDataRow, with OverwriteIfNull passed
    ''' through unchanged, and then reloads the properties so they match the copied row.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisRemark As AnalysisRemark, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            'store the keys so they can be reset if need be
            Dim SampleId As Guid = Me.SampleId
            ' Both keys are saved before the copy because CopyDataRow replaces them in Me.DataRow,
            ' and Load then replaces them in the properties.
            Dim RemarkId As Guid = Me.RemarkId
            DBUtilities.dbMisc.CopyDataRow(AnalysisRemark.DataRow, Me.DataRow, OverwriteIfNull)

            'reload the properties from the table
            Me.Load(Me.DataRow)

            ' With KeepKey only SampleId and RemarkId are restored; UpdateRowKeys also writes
            ' JupiterId and JupiterGuid, but those now hold the copied remark's values, so the
            ' Jupiter link is copied either way.
            If KeepKey Then
                Me.SampleId = SampleId
                Me.RemarkId = RemarkId
                'set the values in the table again
                Me.UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'Load current row to element values
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Each column goes through nz with a type-specific fallback, so a missing value
            ' becomes Guid.Empty, -999 or an empty string instead of reaching the typed property.
            Me.SampleId = nz(DataRow("SampleId"), Guid.Empty)
            Me.RemarkId = nz(DataRow("RemarkId"), Guid.Empty)
            ' LineNo and JupiterId share -999 as their fallback, so -999 here cannot be told apart
            ' from a stored -999.
            Me.LineNo = nz(DataRow("LineNo"), -999)
            Me.Remark = nz(DataRow("Remark"), "")
            Me.JupiterId = nz(DataRow("JupiterId"), -999)
            Me.JupiterGuid = nz(DataRow("JupiterGuid"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the key and link columns and leaves LineNo and Remark in the row as they are;
    ''' Copy relies on this to restore keys without disturbing the copied text.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            Me.DataRow("SampleId") = Utilities.Strings.nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("RemarkId") = Utilities.Strings.nulv(Me.RemarkId, Guid.Empty)
            Me.DataRow("JupiterId") = Utilities.Strings.nulv(Me.JupiterId, -999)
            Me.DataRow("JupiterGuid") = Utilities.Strings.nulv(Me.JupiterGuid, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Writes all six properties into Me.DataRow, each passed through nulv with the same fallback
    ''' Load uses for that column.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            'Write current values to row
            Me.DataRow("SampleId") = Utilities.Strings.nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("RemarkId") = Utilities.Strings.nulv(Me.RemarkId, Guid.Empty)
            Me.DataRow("LineNo") = Utilities.Strings.nulv(Me.LineNo, -999)
            Me.DataRow("Remark") = Utilities.Strings.nulv(Me.Remark, "")
            Me.DataRow("JupiterId") = Utilities.Strings.nulv(Me.JupiterId, -999)
            Me.DataRow("JupiterGuid") = Utilities.Strings.nulv(Me.JupiterGuid, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Two remarks count as equal when the text and the line number match; JupiterGuid and
    ''' JupiterId are not compared, and an exception makes the result False.
    ''' </summary>
    Public Function EqualJupiter(ByVal GRWSampleRemark As GRWSampleRemark) As Boolean
        Try
            ' Option Compare Text makes this a text comparison, so remarks that differ only in
            ' letter case count as equal.
            If Not Me.Remark = GRWSampleRemark.REMARK Then Return False
            ' LineNo is compared with REMARKID because LoadFromJupiter and SaveToJupiter map these
            ' two onto each other.
            If Not Me.LineNo = GRWSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Same rule as the GRWSampleRemark overload, applied to the soil remark type.
    ''' </summary>
    Public Function EqualJupiter(ByVal GRWSoilSampleRemark As GRWSoilSampleRemark) As Boolean
        Try
            If Not Me.Remark = GRWSoilSampleRemark.REMARK Then Return False
            If Not Me.LineNo = GRWSoilSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same rule, applied to the air remark type.
    ''' </summary>
    Public Function EqualJupiter(ByVal GRWAirSampleRemark As GRWAirSampleRemark) As Boolean
        Try
            If Not Me.Remark = GRWAirSampleRemark.REMARK Then Return False
            If Not Me.LineNo = GRWAirSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same rule for the water remark type, with the Option Compare Text comparison of Remark.
    ''' </summary>
    Public Function EqualJupiter(ByVal POIWaterSampleRemark As POIWaterSampleRemark) As Boolean
        Try
            If Not Me.Remark = POIWaterSampleRemark.REMARK Then Return False
            If Not Me.LineNo = POIWaterSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Same rule for the soil remark type.
    ''' </summary>
    Public Function EqualJupiter(ByVal POISoilSampleRemark As POISoilSampleRemark) As Boolean
        Try
            If Not Me.Remark = POISoilSampleRemark.REMARK Then Return False
            If Not Me.LineNo = POISoilSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same rule for the air remark type.
    ''' </summary>
    Public Function EqualJupiter(ByVal POIAirSampleRemark As POIAirSampleRemark) As Boolean
        Try
            If Not Me.Remark = POIAirSampleRemark.REMARK Then Return False
            If Not Me.LineNo = POIAirSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same rule for the chemistry remark type.
    ''' </summary>
    Public Function EqualJupiter(ByVal PLTChemSampleRemark As PLTChemSampleRemark) As Boolean
        Try
            If Not Me.Remark = PLTChemSampleRemark.REMARK Then Return False
            If Not Me.LineNo = PLTChemSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same rule for this air remark type.
    ''' </summary>
    Public Function EqualJupiter(ByVal PLTAirSampleRemark As PLTAirSampleRemark) As Boolean
        Try
            If Not Me.Remark = PLTAirSampleRemark.REMARK Then Return False
            If Not Me.LineNo = PLTAirSampleRemark.REMARKID Then Return False
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

#Region "Jupiter"

#Region "Save"

    ''' <summary>
    ''' Writes the text and line number into the Jupiter remark and sets REMARKTYPE to 1. The
    ''' remark's own UpdateRow then pushes the values into its row, and this object's row is not
    ''' touched.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal GRWAirSampleRemark As GRWAirSampleRemark)
        Try
            GRWAirSampleRemark.REMARK = Me.Remark
            GRWAirSampleRemark.REMARKID = Me.LineNo
            GRWAirSampleRemark.REMARKTYPE = 1
            GRWAirSampleRemark.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Same mapping as the air overload above.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal GRWSoilSampleRemark As GRWSoilSampleRemark)
        Try
            GRWSoilSampleRemark.REMARK = Me.Remark
            GRWSoilSampleRemark.REMARKID = Me.LineNo
            GRWSoilSampleRemark.REMARKTYPE = 1
            GRWSoilSampleRemark.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping; REMARKID receives LineNo, so a round trip through LoadFromJupiter keeps the
    ''' number.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal GRWSampleRemark As GRWSampleRemark)
        Try
            GRWSampleRemark.REMARK = Me.Remark
            GRWSampleRemark.REMARKID = Me.LineNo
            GRWSampleRemark.REMARKTYPE = 1
            GRWSampleRemark.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a Jupiter remark into the properties and then calls UpdateRow so the table row
    ''' matches. REMARKID feeds both JupiterId and LineNo, so a remark with REMARKID 3 ends up with
    ''' LineNo 3 and JupiterId 3.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal GRWSampleRemark As GRWSampleRemark)
        Try
            Me.JupiterId = GRWSampleRemark.REMARKID
            ' nz is given GUIDORG, then GUID, then Guid.Empty, so the link prefers GUIDORG over
            ' GUID.
            Me.JupiterGuid = nz(GRWSampleRemark.GUIDORG, GRWSampleRemark.GUID, Guid.Empty)
            Me.Remark = GRWSampleRemark.REMARK
            Me.LineNo = GRWSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the GRWSampleRemark overload, for the air remark type.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal GRWAirSampleRemark As GRWAirSampleRemark)
        Try
            Me.JupiterId = GRWAirSampleRemark.REMARKID
            Me.JupiterGuid = nz(GRWAirSampleRemark.GUIDORG, GRWAirSampleRemark.GUID, Guid.Empty)
            Me.Remark = GRWAirSampleRemark.REMARK
            Me.LineNo = GRWAirSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for the soil remark type.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal GRWSoilSampleRemark As GRWSoilSampleRemark)
        Try
            Me.JupiterId = GRWSoilSampleRemark.REMARKID
            Me.JupiterGuid = nz(GRWSoilSampleRemark.GUIDORG, GRWSoilSampleRemark.GUID, Guid.Empty)
            Me.Remark = GRWSoilSampleRemark.REMARK
            Me.LineNo = GRWSoilSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as the other SaveToJupiter overloads, with REMARKTYPE set to 1.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal POIAirSampleRemark As POIAirSampleRemark)
        Try
            POIAirSampleRemark.REMARK = Me.Remark
            POIAirSampleRemark.REMARKID = Me.LineNo
            POIAirSampleRemark.REMARKTYPE = 1
            POIAirSampleRemark.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the other loaders, choosing JupiterGuid from GUIDORG and GUID.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal POIWaterSampleRemark As POIWaterSampleRemark)
        Try
            Me.JupiterId = POIWaterSampleRemark.REMARKID
            Me.JupiterGuid = nz(POIWaterSampleRemark.GUIDORG, POIWaterSampleRemark.GUID, Guid.Empty)
            Me.Remark = POIWaterSampleRemark.REMARK
            Me.LineNo = POIWaterSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for the air remark type.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal POIAirSampleRemark As POIAirSampleRemark)
        Try
            Me.JupiterId = POIAirSampleRemark.REMARKID
            Me.JupiterGuid = nz(POIAirSampleRemark.GUIDORG, POIAirSampleRemark.GUID, Guid.Empty)
            Me.Remark = POIAirSampleRemark.REMARK
            Me.LineNo = POIAirSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for the chemistry remark type.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal PLTChemSampleRemark As PLTChemSampleRemark)
        Try
            Me.JupiterId = PLTChemSampleRemark.REMARKID
            Me.JupiterGuid = nz(PLTChemSampleRemark.GUIDORG, PLTChemSampleRemark.GUID, Guid.Empty)
            Me.Remark = PLTChemSampleRemark.REMARK
            Me.LineNo = PLTChemSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for this air remark type.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal PLTAirSampleRemark As PLTAirSampleRemark)
        Try
            Me.JupiterId = PLTAirSampleRemark.REMARKID
            Me.JupiterGuid = nz(PLTAirSampleRemark.GUIDORG, PLTAirSampleRemark.GUID, Guid.Empty)
            Me.Remark = PLTAirSampleRemark.REMARK
            Me.LineNo = PLTAirSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadFromJupiter(ByVal POISoilSampleRemark As POISoilSampleRemark)
        Try
            Me.JupiterId = POISoilSampleRemark.REMARKID
            ' Unlike the other loaders, this one takes GUID directly with no GUIDORG preference
            ' and no fallback.
            Me.JupiterGuid = POISoilSampleRemark.GUID
            Me.Remark = POISoilSampleRemark.REMARK
            Me.LineNo = POISoilSampleRemark.REMARKID
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as the other SaveToJupiter overloads.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal POISoilSampleRemark As POISoilSampleRemark)
        Try
            POISoilSampleRemark.REMARK = Me.Remark
            POISoilSampleRemark.REMARKID = Me.LineNo
            POISoilSampleRemark.REMARKTYPE = 1
            POISoilSampleRemark.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping: text, LineNo as REMARKID, REMARKTYPE 1, then the target's UpdateRow.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal POIWaterSampleRemark As POIWaterSampleRemark)
        Try
            POIWaterSampleRemark.REMARK = Me.Remark
            POIWaterSampleRemark.REMARKID = Me.LineNo
            POIWaterSampleRemark.REMARKTYPE = 1
            POIWaterSampleRemark.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


#End Region

#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' Builds a predicate for List(Of AnalysisRemark).Find or FindAll; the closure captures the
    ''' given RemarkId.
    ''' </summary>
    Public Shared Function FindByRemarkId(ByVal RemarkId As Guid) As Predicate(Of AnalysisRemark)
        Return Function(AnalysisRemark2 As AnalysisRemark) AnalysisRemark2.RemarkId = RemarkId
    End Function

    ''' <summary>
    ''' Matches on JupiterGuid. Remarks loaded without a link hold Guid.Empty, so searching for
    ''' Guid.Empty can match many of them.
    ''' </summary>
    Public Shared Function FindByJupiterGuid(ByVal JupiterGuid As Guid) As Predicate(Of AnalysisRemark)
        Return Function(AnalysisRemark2 As AnalysisRemark) AnalysisRemark2.JupiterGuid = JupiterGuid
    End Function

    ''' <summary>
    ''' Matches on LineNo. Because LoadFromJupiter sets LineNo from REMARKID, this also finds a
    ''' remark by its Jupiter remark number.
    ''' </summary>
    Public Shared Function FindByLineNo(ByVal LineNo As Integer) As Predicate(Of AnalysisRemark)
        Return Function(AnalysisRemark2 As AnalysisRemark) AnalysisRemark2.LineNo = LineNo
    End Function


#End Region

End Class
