' Represents one chart definition and its per-setup description, loaded from a DataRow and written
' back through metaDB.ConnectSystem. Load fills the fields with chained fallbacks: Title defaults
' to Chart, ChartName to Chart, and ChartTitle to ChartName. Save upserts the Charts row selected
' by ChartId. It then upserts the ChartDescriptions row selected by ChartId and metaDB.Setup, so
' one chart can carry different names per setup.
Imports System.Data.SqlClient

Public Class metaChart

    Public _DBFormat As String
    Public Property DBFormat() As String
        Get
            Return _DBFormat
        End Get
        Set(value As String)
            _DBFormat = value
        End Set
    End Property

    Public _ChartId As Guid
    Public Property ChartId() As Guid
        Get
            Return _ChartId
        End Get

        Set(value As Guid)
            _ChartId = value
        End Set
    End Property

    Public _Chart As String
    Public Property Chart() As String
        Get
            Return _Chart
        End Get
        Set(value As String)
            _Chart = value
        End Set
    End Property

    Public _Title As String
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    Public metaDB As metaDB

    Public ChartName As String
    Public ChartTitle As String

    ''' <summary>
    ''' metaDB must be set before Save, which reads its ConnectSystem, DBFormat and Setup.
    ''' </summary>
    Sub New(ByVal metaDB As metaDB, ByVal DataRow As DataRow)

        Me.metaDB = metaDB

        Load(DataRow)

    End Sub

    Private Sub Load(ByVal DataRow As DataRow)

        Dim DebugString As String = ""

        Try

            Me.DBFormat = Utilities.Strings.nz(DataRow("DBFormat"), "")
            Me.ChartId = Utilities.Strings.nz(DataRow("ChartId"), System.Guid.Empty)
            Me.Chart = Utilities.Strings.nz(DataRow("Chart"), "")
            ' If Title is null and Chart is "Sales", Title becomes "Sales".
            Me.Title = Utilities.Strings.nz(Utilities.Strings.nz(DataRow("Title"), Me.Chart), "")

            Me.ChartName = Utilities.Strings.nz(Utilities.Strings.nz(DataRow("ChartName"), Me.Chart), "")
            ' Falls back through ChartName, so with ChartTitle and ChartName both null and Chart
            ' "Sales", both end up "Sales".
            Me.ChartTitle = Utilities.Strings.nz(Utilities.Strings.nz(DataRow("ChartTitle"), Me.ChartName), "")

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Sub Save(Optional ByVal ErrMessage As String = "")

        ErrMessage = ""

        Try

            ' The Guid string has no quotes of its own, so it can be placed directly inside the
            ' SQL literal.
            Dim dbTable As New DBUtilities.dbTable(Me.metaDB.ConnectSystem, "Select * From Charts Where ChartId = '" & Me.ChartId.ToString & "'", "Charts", True, False, ErrMessage, Nothing)
            Dim DataTable As DataTable = dbTable.DataTable
            Dim DataRow As DataRow

            ' With no match, one new row is added. Otherwise every selected row is overwritten,
            ' which makes this an insert-or-update.
            If dbTable.RowCount = 0 Then
                DataRow = DataTable.NewRow
                DataTable.Rows.Add(DataRow)
            End If

            For Each DataRow In DataTable.Rows

                ' The row gets the owning metaDB's DBFormat, not this chart's own DBFormat
                ' property.
                DataRow("DBFormat") = Utilities.Strings.nulv(Me.metaDB.DBFormat, "")
                DataRow("ChartId") = Utilities.Strings.nulv(Me.ChartId, System.Guid.Empty)
                DataRow("Chart") = Utilities.Strings.nulv(Me.Chart, "")
                DataRow("Title") = Utilities.Strings.nulv(Me.Title, "")

            Next

            dbTable.Save(ErrMessage)

            ' Single quotes in Setup are doubled so the value stays one SQL literal: a'b is sent
            ' as 'a''b'.
            Dim ChartDescriptionsdbTable As New DBUtilities.dbTable(Me.metaDB.ConnectSystem, "Select * From ChartDescriptions Where ChartId = '" & Me.ChartId.ToString & "' And Setup = '" & Replace(Me.metaDB.Setup, "'", "''") & "'", "ChartDescriptions", True, False, ErrMessage, Nothing)
            Dim ChartDescriptionsdataTable As DataTable = ChartDescriptionsdbTable.DataTable
            Dim ChartDescriptionsdataRow As DataRow

            If ChartDescriptionsdbTable.RowCount = 0 Then
                ChartDescriptionsdataRow = ChartDescriptionsdataTable.NewRow
                ChartDescriptionsdataTable.Rows.Add(ChartDescriptionsdataRow)
            End If

            For Each ChartDescriptionsdataRow In ChartDescriptionsdataTable.Rows
                ' Setup is stored unescaped here, because the doubling only applies to the query
                ' text.
                ChartDescriptionsdataRow("Setup") = Me.metaDB.Setup
                ChartDescriptionsdataRow("ChartId") = Me.ChartId
                ' ChartDescriptions takes ChartName and ChartTitle, while Charts takes Chart and
                ' Title.
                ChartDescriptionsdataRow("Chart") = Utilities.Strings.nulv(Me.ChartName, "")
                ChartDescriptionsdataRow("Title") = Utilities.Strings.nulv(Me.ChartTitle, "")
            Next

            ChartDescriptionsdbTable.Save(ErrMessage)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of metaChart).Find that matches on ChartId.
    ''' </summary>
    Shared Function FindByChartId(ByVal ChartId As Guid) As System.Predicate(Of metaChart)
        Return Function(metaChart2 As metaChart) ChartId = metaChart2.ChartId
    End Function

End Class
