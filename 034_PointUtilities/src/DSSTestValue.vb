' Wraps one row of DSSTestValuesDataTab as a typed object that belongs to a DSSTest. Both
' constructors get Sample, Point and Project by walking up from the parent test. One constructor
' wraps an existing child row, the other creates a new row keyed to the parent's TestId. Load and
' UpdateRow move the column values between the row and the public fields, and each method shows
' any exception it catches in a message box.
Imports System.Guid
Imports Utilities
Imports DBUtilities

Public Class DSSTestValue
    Inherits PointObject
    'local variable(s) to hold property value(s)
    Public _TestId As Guid
    Public _ValueId As Guid
    Public _TTime As Single 'D
    Public _r As Single 'D
    Public _Ea As Single 'D
    Public _GAMh As Single 'D
    Public _Sa As Single 'D
    Public _TAUh As Single 'D
    Public _u As Single 'D
    ''' <summary>
    ''' Parent references, set by the constructors in the order DSSTest, then Sample, then Point,
    ''' then Project; each step reads the one before it.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    Public DSSTest As DSSTest
#Region "Getters/Setters"
    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = value      'D
        End Set
    End Property

    Public Property ValueId() As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal value As Guid)
            _ValueId = value      'D
        End Set
    End Property
    Public Property TTime() As Single
        Get
            Return _TTime
        End Get
        Set(ByVal value As Single)
            _TTime = value      'D
        End Set
    End Property
    Public Property r() As Single
        Get
            Return _r
        End Get
        Set(ByVal value As Single)
            _r = value      'D
        End Set
    End Property
    Public Property Ea() As Single
        Get
            Return _Ea
        End Get
        Set(ByVal value As Single)
            _Ea = value      'D
        End Set
    End Property
    Public Property GAMh() As Single
        Get
            Return _GAMh
        End Get
        Set(ByVal value As Single)
            _GAMh = value      'D
        End Set
    End Property
    Public Property Sa() As Single
        Get
            Return _Sa
        End Get
        Set(ByVal value As Single)
            _Sa = value      'D
        End Set
    End Property
    Public Property TAUh() As Single
        Get
            Return _TAUh
        End Get
        Set(ByVal value As Single)
            _TAUh = value      'D
        End Set
    End Property
    Public Property u() As Single
        Get
            Return _u
        End Get
        Set(ByVal value As Single)
            _u = value      'D
        End Set
    End Property

#End Region


#Region "Constructors"
    ''' <summary>
    ''' Used by DSSTest.Load for each child row it finds; it reads DSSTest.Sample, so the parent
    ''' must have its Sample set first.
    ''' </summary>
    Public Sub New(ByVal DSSTest As DSSTest, ByVal DataRow As DataRow)
        MyBase.New()
        Try
            Me.DSSTest = DSSTest
            Me.Sample = Me.DSSTest.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow 'D 
            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new row keyed to the parent test and adds it to DSSTestValuesDataTab; the new
    ''' object is not added to the parent's DSSTestValues list here.
    ''' </summary>
    Public Sub New(ByVal DSSTest As DSSTest)
        MyBase.New()
        Try
            Me.DSSTest = DSSTest
            Me.Sample = Me.DSSTest.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = Me.Point.PointDataSet.DSSTestValuesDataTab.NewRow   'D
            ' Loading the fresh row fills every field before the keys are set and UpdateRow writes
            ' them all back.
            Load(Me.DataRow)
            ' Taking the parent's TestId is what links this row to the parent, as the
            ' DSSTestDSSTestValues relation that DSSTest.Load follows.
            Me.TestId = Me.DSSTest.TestId        'D
            Me.ValueId = Guid.NewGuid        'D
            UpdateRow()    'D
            ' The row is added only after its keys are written, so it enters the table already
            ' linked to the parent.
            Me.Point.PointDataSet.DSSTestValuesDataTab.Rows.Add(Me.DataRow)           'D    
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Copies another value's row into this one with OverwriteIfNull passed to dbMisc.CopyDataRow,
    ''' reloads the fields, and with KeepKey True restores this object's own TestId and ValueId.
    ''' </summary>
    Sub Copy(ByVal DSSTestValue As DSSTestValue, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' The keys are saved before the copy, because Load replaces the fields with whatever
            ' the row holds afterwards.
            Dim TestId = Me.TestId
            Dim ValueId = Me.ValueId    'T
            dbMisc.CopyDataRow(DSSTestValue.DataRow, Me.DataRow, OverwriteIfNull)    'O
            Load(Me.DataRow)            'D
            If KeepKey Then
                Me.TestId = TestId    'K
                Me.ValueId = ValueId        'K
                UpdateRowKeys() 'K
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Load/Update/Delete"
    ''' <summary>
    ''' Unlike DSSTest.Load, this reads no child rows; numbers get -999 and ids get Guid.Empty as
    ''' the second argument to nz, the same values UpdateRow passes to nulv.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try

            Me.TestId = nz(DataRow("TestId"), Guid.Empty)
            Me.ValueId = nz(DataRow("ValueId"), Guid.Empty)
            Me.TTime = nz(DataRow("TTime"), -999)
            Me.r = nz(DataRow("r"), -999)
            Me.Ea = nz(DataRow("Ea"), -999)
            Me.GAMh = nz(DataRow("GAMh"), -999)
            Me.Sa = nz(DataRow("Sa"), -999)
            Me.TAUh = nz(DataRow("TAUh"), -999)
            Me.u = nz(DataRow("u"), -999)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns, so the other copied columns stay as they are.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            Me.DataRow("TestId") = nulv(Me.TestId, Guid.Empty)
            Me.DataRow("ValueId") = nulv(Me.ValueId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub UpdateRow()
        Try
            Me.DataRow("TestId") = nulv(Me.TestId, Guid.Empty)
            Me.DataRow("ValueId") = nulv(Me.ValueId, Guid.Empty)
            Me.DataRow("TTime") = nulv(Me.TTime, -999)
            Me.DataRow("r") = nulv(Me.r, -999)
            Me.DataRow("Ea") = nulv(Me.Ea, -999)
            Me.DataRow("GAMh") = nulv(Me.GAMh, -999)
            Me.DataRow("Sa") = nulv(Me.Sa, -999)
            Me.DataRow("TAUh") = nulv(Me.TAUh, -999)
            Me.DataRow("u") = nulv(Me.u, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Marks only the row with DataRow.Delete; the parent's DSSTestValues list still holds this
    ''' object.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Matches TTime by exact Single equality, with no tolerance as in DSSTest.FindByDistance, so a
    ''' time reached by a different calculation may not match even when it prints the same.
    ''' </summary>
    Public Shared Function FindByTTime(ByVal TTime As Single) As Predicate(Of DSSTestValue)
        Return Function(DSSTestValue As DSSTestValue) DSSTestValue.TTime = TTime
    End Function

End Class
