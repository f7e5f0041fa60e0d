' Two PointObject subclasses each mirror one DataRow field by field: EMMTestValue holds one
' measured value of a classification test, and Municipality holds a municipality record with UTM
' extents. Each object either wraps an existing row or creates a new row in a PointDataSet table.
' Load copies columns into the fields and UpdateRow writes them back; editing a property alone
' leaves the row unchanged. Null columns are read through nz with fallbacks such as -999, "" or
' Guid.Empty, and the same fallbacks go to nulv on write. Every method catches its own exceptions
' and shows them in a message box, so a failed step leaves a partly filled object and the caller
' is never told.
Imports System.Data
Imports System.Data.SqlClient

Imports System.Drawing
Imports System.Math

Imports DBUtilities.dbMisc
Imports DMP.PointUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports SystemUtilities2.CSVUtilities
Imports Utilities

''' <summary>
''' One value row of a classification test; it reaches its Point and Project through the
''' ClassificationTest it is given.
''' </summary>
Public Class EMMTestValue
    Inherits PointObject

    'data table
    Public _TestId As Guid 'automatic, foreign
    Public Property TestId As Guid
        Set(ByVal value As Guid)
            _TestId = value
        End Set
        Get
            TestId = _TestId
        End Get
    End Property
    ''' <summary>
    ''' Primary key; the new-row constructor gives it a fresh Guid.
    ''' </summary>
    Public _ValueId As Guid 'key, automatic
    Public Property ValueId As Guid
        Set(ByVal value As Guid)
            _ValueId = value
        End Set
        Get
            ValueId = _ValueId
        End Get
    End Property
    Public _ValueNo As Integer
    Public Property ValueNo As Integer
        Set(ByVal value As Integer)
            _ValueNo = value
        End Set
        Get
            ValueNo = _ValueNo
        End Get
    End Property
    Public _Type As String 'D, E
    Public Property Type As String
        Set(ByVal value As String)
            _Type = value
        End Set
        Get
            Type = _Type
        End Get
    End Property
    Public _Diameter As Single
    Public Property Diameter As Single
        Set(ByVal value As Single)
            _Diameter = value
        End Set
        Get
            Diameter = _Diameter
        End Get
    End Property
    Public _Length As Single
    Public Property Length As Single
        Set(ByVal value As Single)
            _Length = value
        End Set
        Get
            Length = _Length
        End Get
    End Property
    Public _Volume As Single 'calculated
    Public Property Volume As Single
        Set(ByVal value As Single)
            _Volume = value
        End Set
        Get
            Volume = _Volume
        End Get
    End Property
    Public _WSample As Single
    Public Property WSample As Single
        Set(ByVal value As Single)
            _WSample = value
        End Set
        Get
            WSample = _WSample
        End Get
    End Property
    Public _WTare As Single
    Public Property WTare As Single
        Set(ByVal value As Single)
            _WTare = value
        End Set
        Get
            WTare = _WTare
        End Get
    End Property
    Public _D As Single 'calculated
    Public Property D As Single
        Set(ByVal value As Single)
            _D = value
        End Set
        Get
            D = _D
        End Get
    End Property
    Public _E As Single 'calculated
    Public Property E As Single
        Set(ByVal value As Single)
            _E = value
        End Set
        Get
            E = _E
        End Get
    End Property

    'foreign objects
    Public ClassificationTest As ClassificationTest
    Public Project As Project
    Public Point As Point

    ''' <summary>
    ''' Wraps a row that already exists. Point and Project are reached through the
    ''' ClassificationTest chain, so a test without a Point throws here and DataRow is never set.
    ''' </summary>
    Sub New(ByVal ClassificationTest As ClassificationTest,
            ByVal DataRow As DataRow)

        Try
            Me.ClassificationTest = ClassificationTest
            Me.Point = Me.ClassificationTest.Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new row for the test and adds it to EMMTestValuesDataTab.
    ''' </summary>
    Sub New(ByVal ClassificationTest As ClassificationTest)

        Try
            Me.ClassificationTest = ClassificationTest
            Me.Point = Me.ClassificationTest.Point
            Me.Project = Me.Point.Project

            'create data row
            Me.DataRow = Me.Point.PointDataSet.EMMTestValuesDataTab.NewRow

            ' A fresh row's columns are DBNull unless the table supplies defaults, so the fields
            ' take the nz fallbacks, e.g. ValueNo becomes -999 and WTare becomes 0.
            Load(Me.DataRow)

            Me.TestId = ClassificationTest.TestId
            ValueId() = Guid.NewGuid

            ' Keys and fallbacks are written into the row before it is added, so the row enters
            ' the table with TestId and ValueId already set.
            UpdateRow()

            Me.Point.PointDataSet.EMMTestValuesDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' If one column read throws, for example because the column is missing, the later fields keep
    ''' their previous values. WTare falls back to 0 here, while UpdateRow passes -999 for it.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)

        Try

            Me.TestId = nz(DataRow("TestId"), Guid.Empty)
            Me.ValueId = nz(DataRow("ValueId"), Guid.Empty)
            Me.ValueNo = nz(DataRow("ValueNo"), -999)
            Me.Type = nz(DataRow("Type"), "")
            Me.Diameter = nz(DataRow("Diameter"), -999)
            Me.Length = nz(DataRow("Length"), -999)
            Me.Volume = nz(DataRow("Volume"), -999)
            Me.WSample = nz(DataRow("WSample"), -999)
            Me.WTare = nz(DataRow("WTare"), 0)
            Me.D = nz(DataRow("D"), -999)
            Me.E = nz(DataRow("E"), -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the other value's row into this one and reloads the fields. KeepKey keeps this
    ''' object's own TestId and ValueId; OverwriteIfNull is passed straight to CopyDataRow.
    ''' </summary>
    Sub Copy(ByVal EMMTestValue As EMMTestValue,
             Optional ByVal OverwriteIfNull As Boolean = False,
             Optional ByVal KeepKey As Boolean = False)

        Try
            ' The keys are saved before the copy because the whole source row, key columns
            ' included, is copied over this row.
            Dim TestKey As Guid = Me.TestId
            Dim ValueKey As Guid = Me.ValueId

            CopyDataRow(EMMTestValue.DataRow, Me.DataRow, OverwriteIfNull)

            Load(Me.DataRow)

            ' Without KeepKey this object takes the source's TestId and ValueId.
            If KeepKey Then
                Me.TestId = TestKey
                Me.ValueId = ValueKey

                ' Only the two key columns are written back, so the copied data columns stay as
                ' copied.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only the DataRow is deleted; the object's fields still hold their last values. Under ADO.NET
    ''' rules a row that was added and never accepted is removed from its table, while an existing
    ''' row is marked Deleted.
    ''' </summary>
    Sub Delete()

        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes only the key columns; Copy uses it to restore the saved keys.
    ''' </summary>
    Sub UpdateRowKeys()

        Try
            DataRow("TestId") = nulv(Me.TestId, Guid.Empty)
            DataRow("ValueId") = nulv(Me.ValueId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Must be called after changing properties, because the property setters touch only the fields
    ''' and never the row.
    ''' </summary>
    Sub UpdateRow()

        Try
            Me.DataRow("TestId") = nulv(Me.TestId, Guid.Empty)
            Me.DataRow("ValueId") = nulv(Me.ValueId, Guid.Empty)
            Me.DataRow("ValueNo") = nulv(Me.ValueNo, -999)
            Me.DataRow("Type") = nulv(Me.Type, "")
            Me.DataRow("Diameter") = nulv(Me.Diameter, -999)
            Me.DataRow("Length") = nulv(Me.Length, -999)
            Me.DataRow("Volume") = nulv(Me.Volume, -999)
            Me.DataRow("WSample") = nulv(Me.WSample, -999)
            Me.DataRow("WTare") = nulv(Me.WTare, -999)
            Me.DataRow("D") = nulv(Me.D, -999)
            Me.DataRow("E") = nulv(Me.E, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls; FindByValueNo(3) matches a value whose
    ''' ValueNo is 3. The number is captured in the returned lambda.
    ''' </summary>
    Public Shared Function FindByValueNo(ByVal ValueNo As Integer) As Predicate(Of EMMTestValue)
        Return Function(EMMTestValue2 As EMMTestValue)
                   Return ValueNo = EMMTestValue2.ValueNo
               End Function
    End Function

End Class

''' <summary>
''' A municipality record with its number, region, UTM extent, projection and WKT text.
''' </summary>
Public Class Municipality
    Inherits PointObject

    Public _RegionNo As Integer
    Public Property RegionNo As Integer
        Set(ByVal value As Integer)
            _RegionNo = value
        End Set
        Get
            RegionNo = _RegionNo
        End Get
    End Property
    Public _MunicipalityNo As Integer
    Public Property MunicipalityNo As Integer
        Set(ByVal value As Integer)
            _MunicipalityNo = value
        End Set
        Get
            MunicipalityNo = _MunicipalityNo
        End Get
    End Property
    Public _Municipality As String
    Public Property Municipality As String
        Set(ByVal value As String)
            _Municipality = value
        End Set
        Get
            Municipality = _Municipality
        End Get
    End Property
    ''' <summary>
    ''' XUTMMin, XUTMMax, YUTMMin and YUTMMax are minimum and maximum bounds, and a null column
    ''' loads as -999 for each of them.
    ''' </summary>
    Public _XUTMMin As Double
    Public Property XUTMMin As Double
        Set(ByVal value As Double)
            _XUTMMin = value
        End Set
        Get
            XUTMMin = _XUTMMin
        End Get
    End Property
    Public _XUTMMax As Double
    Public Property XUTMMax As Double
        Set(ByVal value As Double)
            _XUTMMax = value
        End Set
        Get
            XUTMMax = _XUTMMax
        End Get
    End Property
    Public _YUTMMin As Double
    Public Property YUTMMin As Double
        Set(ByVal value As Double)
            _YUTMMin = value
        End Set
        Get
            YUTMMin = _YUTMMin
        End Get
    End Property
    Public _YUTMMax As Double
    Public Property YUTMMax As Double
        Set(ByVal value As Double)
            _YUTMMax = value
        End Set
        Get
            YUTMMax = _YUTMMax
        End Get
    End Property
    Public _WWW As String
    Public Property WWW As String
        Set(ByVal value As String)
            _WWW = value
        End Set
        Get
            WWW = _WWW
        End Get
    End Property
    Public _Projection As Integer
    Public Property Projection As Integer
        Set(ByVal value As Integer)
            _Projection = value
        End Set
        Get
            Projection = _Projection
        End Get
    End Property
    Public _WKT As String
    Public Property WKT As String
        Set(ByVal value As String)
            _WKT = value
        End Set
        Get
            WKT = _WKT
        End Get
    End Property
    Public _Active As Boolean
    Public Property Active As Boolean
        Set(ByVal value As Boolean)
            _Active = value
        End Set
        Get
            Active = _Active
        End Get
    End Property

    'foreign objects
    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' Leaves DataRow unset, so Load, UpdateRow, Copy and Delete fail on this object until a row is
    ''' assigned; their errors are caught and shown.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row and loads its columns into the fields.
    ''' </summary>
    Sub New(ByVal PointDataSet As PointDataSet,
            ByVal DataRow As DataRow)

        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub New(ByVal PointDataSet As PointDataSet)

        Try

            Me.PointDataSet = PointDataSet

            ' The new row comes from PointTypesDataTab.
            Me.DataRow = Me.PointDataSet.PointTypesDataTab.NewRow            'create data row 
            ' No Load runs first, so the fields still hold the type defaults 0, Nothing and False,
            ' and those defaults are passed to nulv rather than the -999 and "" fallbacks that
            ' Load would use.
            UpdateRow()
            Me.PointDataSet.PointTypesDataTab.Rows.Add(Me.DataRow)       'add row to table 

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub Load(ByVal DataRow As DataRow)

        Try

            Me.RegionNo = nz(DataRow.Item("RegionNo"), -999)
            Me.MunicipalityNo = nz(DataRow.Item("MunicipalityNo"), -999)
            Me.Municipality = nz(DataRow.Item("Municipality"), "")
            Me.XUTMMin = nz(DataRow.Item("XUTMMin"), -999)
            Me.XUTMMax = nz(DataRow.Item("XUTMMax"), -999)
            Me.YUTMMin = nz(DataRow.Item("YUTMMin"), -999)
            Me.YUTMMax = nz(DataRow.Item("YUTMMax"), -999)
            Me.WWW = nz(DataRow.Item("WWW"), "")
            Me.Projection = nz(DataRow.Item("Projection"), -999)
            Me.WKT = nz(DataRow.Item("WKT"), "")
            ' A null Active column loads as False.
            Me.Active = nz(DataRow.Item("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRow()

        Try

            Me.DataRow("RegionNo") = nulv(Me.RegionNo, -999)
            Me.DataRow("MunicipalityNo") = nulv(Me.MunicipalityNo, -999)
            Me.DataRow("Municipality") = nulv(Me.Municipality, "")
            Me.DataRow("XUTMMin") = nulv(Me.XUTMMin, -999)
            Me.DataRow("XUTMMax") = nulv(Me.XUTMMax, -999)
            Me.DataRow("YUTMMin") = nulv(Me.YUTMMin, -999)
            Me.DataRow("YUTMMax") = nulv(Me.YUTMMax, -999)
            Me.DataRow("WWW") = nulv(Me.WWW, "")
            Me.DataRow("Projection") = nulv(Me.Projection, -999)
            Me.DataRow("WKT") = nulv(Me.WKT, "")
            ' Active is written directly without nulv, so the column always receives True or
            ' False.
            Me.DataRow("Active") = Me.Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies every column of the other municipality's row, keys included, and reloads the fields.
    ''' Unlike EMMTestValue.Copy, there is no option to keep this object's own keys.
    ''' </summary>
    Sub Copy(ByVal Municipality As Municipality,
             Optional ByVal OverwriteIfNull As Boolean = False)

        Try
            CopyDataRow(Municipality.DataRow, Me.DataRow, OverwriteIfNull)

            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Deletes only the row; the fields keep their values.
    ''' </summary>
    Sub Delete()

        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Returns a predicate over PointType objects rather than Municipality. It matches when
    ''' PointType2.PointType equals the captured string, using VB's = comparison, which follows the
    ''' file's Option Compare setting.
    ''' </summary>
    Public Shared Function FindByPointType(ByVal PointType As String) As Predicate(Of PointType)
        Return Function(PointType2 As PointType)
                   Return PointType = PointType2.PointType
               End Function
    End Function


End Class
