' Aquifer holds one record of the project's aquifers table in memory, keeping a typed field for
' each column of its DataRow. Load reads the row into the fields and UpdateRow writes them back,
' so property edits reach the row only after UpdateRow or Save. Save calls UpdateRow and then asks
' the project's PointDataSet to save. Option Compare Text makes the string comparison in
' FindByAquifer case-insensitive.
Option Compare Text

Imports DBUtilities

Partial Public Class Aquifer
    Inherits PointObject

    ''' <summary>
    ''' The backing fields are Public, so code can change them without going through the property
    ''' setters.
    ''' </summary>
    Public _ProjectId As Guid
    Public Property ProjectId() As Guid
        Get
            Return _ProjectId
        End Get
        Set(value As Guid)
            _ProjectId = value
        End Set
    End Property

    Public _AquiferId As Guid
    Public Property AquiferId() As Guid
        Get
            Return _AquiferId
        End Get
        Set(value As Guid)
            _AquiferId = value
        End Set
    End Property

    Public _AquiferNo As Integer
    Public Property AquiferNo() As Integer
        Get
            Return _AquiferNo
        End Get
        Set(value As Integer)
            _AquiferNo = value
        End Set
    End Property

    Public _Aquifer As String
    Public Property Aquifer() As String
        Get
            Return _Aquifer
        End Get
        Set(value As String)
            _Aquifer = value
        End Set
    End Property

    Public _AquiferTypeId As Integer
    Public Property AquiferTypeId() As Integer
        Get
            Return _AquiferTypeId
        End Get
        Set(value As Integer)
            _AquiferTypeId = value
        End Set
    End Property

    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property


    Public _Color As Long
    Public Property Color() As Long
        Get
            Return _Color
        End Get
        Set(value As Long)
            _Color = value
        End Set
    End Property

    Public _DataSourceId As Guid
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property


    Public Project As Project

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps a row that already exists and fills the fields from it. Errors are shown in a message
    ''' box rather than thrown, so the object can end up only partly loaded.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
        Try

            Me.Project = Project
            Me.DataRow = DataRow
            Load(Me.DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub

    Public Sub New(ByVal Project As Project)
        Try

            Me.Project = Project

            ' A new row is created from the aquifers table but is not added to it until the end of
            ' this constructor.
            DataRow = Me.Project.PointDataSet.AquifersDataTab.NewRow()

            ' Load must come before the keys are assigned, because Load resets every field from
            ' the blank row and would overwrite them.
            Load(DataRow)

            ProjectId = Me.Project.ProjectId
            AquiferId = Guid.NewGuid

            ' Every field is written into the row before Rows.Add, so the row enters the table
            ' already holding its ProjectId and new AquiferId.
            UpdateRow()

            ' Add the row
            Me.Project.PointDataSet.AquifersDataTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the other aquifer's row into this row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull, and then reloads the fields. When KeepKey is False, the fields keep
    ''' whatever keys Load read after the copy.
    ''' </summary>
    Public Sub Copy(ByVal Aquifer As Aquifer, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try

            ' Preserve this DataRow's ProjectId because if we are copying from another project,
            ' then this DataRows ProjectId will get overwritten below leading to problems
            ' when we go to save using the wrong ProjectId
            Dim ProjectId As Guid = Me.ProjectId
            Dim AquiferId As Guid = Me.AquiferId

            ' Copy
            dbMisc.CopyDataRow(Aquifer.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

            If KeepKey = True Then
                ' Restore this DataRow's ProjectId after copying from another project
                Me.ProjectId = ProjectId
                Me.AquiferId = AquiferId
                ' Only the two key columns are written back to the row; the copied values in the
                ' other columns stay as they are.
                UpdateRowKeys()
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Sets both the field and the row column at once, so no UpdateRow call is needed for this
    ''' value.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(ByVal DataRow As DataRow)
        Try

            ' The defaults passed to nz are Guid.Empty for ids, -999 for numbers and "" for text.
            ' UpdateRow passes the same values to nulv.
            ProjectId = Utilities.Strings.nz(DataRow("ProjectId"), Guid.Empty)
            AquiferId = Utilities.Strings.nz(DataRow("AquiferId"), Guid.Empty)
            AquiferNo = Utilities.Strings.nz(DataRow("AquiferNo"), -999)
            Aquifer = Utilities.Strings.nz(DataRow("Aquifer"), "")
            AquiferTypeId = Utilities.Strings.nz(DataRow("AquiferTypeId"), -999)
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            Color = Utilities.Strings.nz(DataRow("Color"), -999)
            DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), Guid.Empty)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes only the key columns, so edits to the other fields stay out of the row.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("ProjectId") = Utilities.Strings.nulv(ProjectId, Guid.Empty)
            DataRow("AquiferId") = Utilities.Strings.nulv(AquiferId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("ProjectId") = Utilities.Strings.nulv(ProjectId, Guid.Empty)
            DataRow("AquiferId") = Utilities.Strings.nulv(AquiferId, Guid.Empty)
            DataRow("AquiferNo") = Utilities.Strings.nulv(AquiferNo, -999)
            DataRow("Aquifer") = Utilities.Strings.nulv(Aquifer, "")
            DataRow("AquiferTypeId") = Utilities.Strings.nulv(AquiferTypeId, -999)
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("Color") = Utilities.Strings.nulv(Color, -999)
            DataRow("DataSourceId") = Utilities.Strings.nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' There is no Try block here, so an exception from the dataset save reaches the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Delete()
        Try
            ' Delete marks the row in the DataTable. The object's fields are not changed, and the
            ' change reaches storage only when the dataset is saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByAquiferId(ByVal AquiferId As Guid) _
                      As Predicate(Of Aquifer)
        ' Returns a predicate for List.Find and similar methods; the closure captures the Guid
        ' that was passed in.
        Return Function(Aquifer2 As Aquifer) AquiferId = Aquifer2.AquiferId
    End Function

    Public Shared Function FindByAquifer(ByVal Aquifer As String) _
                      As Predicate(Of Aquifer)
        ' With Option Compare Text this match is case-insensitive, so "Sand" finds an aquifer
        ' named "SAND".
        Return Function(Aquifer2 As Aquifer) Aquifer = Aquifer2.Aquifer
    End Function

End Class
