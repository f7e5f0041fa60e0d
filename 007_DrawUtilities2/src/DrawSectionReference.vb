' Holds one row that links a drawing to a section: three Guid identifiers and an Active flag, with
' no Visible flag unlike the other reference types. The constructor that takes a Draw loads the
' properties from a DataRow. SaveReference writes them to the drDrawingSections rows matched by
' DrawingSectionId through Draw.ConnectDraw, so Draw must be set before saving.
Imports Utilities.Strings
Imports DBUtilities
Public Class DrawSectionReference

#Region " Properties "
    ''' <summary>
    ''' Fields are public alongside their properties; either can be set, and no validation happens
    ''' on assignment.
    ''' </summary>
    Public _DrawingId As Guid
    Public Property DrawingId() As Guid
        Get
            Return _DrawingId
        End Get
        Set(value As Guid)
            _DrawingId = value
        End Set
    End Property

    Public _DrawingSectionId As Guid
    Public Property DrawingSectionId() As Guid
        Get
            Return _DrawingSectionId
        End Get
        Set(value As Guid)
            _DrawingSectionId = value
        End Set
    End Property

    Public _SectionId As Guid
    Public Property SectionId() As Guid
        Get
            Return _SectionId
        End Get
        Set(value As Guid)
            _SectionId = value
        End Set
    End Property

    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    Public Draw As Draw
    Public DrawArea As DrawArea

#End Region

#Region " Constructor "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loading here means a row missing a column still yields an object, with the failure shown in
    ''' a message box.
    ''' </summary>
    Public Sub New(ByVal Draw As Draw, ByVal DRow As DataRow)

    '--- set class reference
    Me.Draw = Draw

        '--- load reference from data row
        LoadReference(DRow)

    End Sub
#End Region

#Region " Methods "

    Public Sub LoadReference(ByVal DRow As DataRow)
        Try

            ' drawing identifier
            DrawingId = nz(DRow("DrawingId"), Guid.Empty)

            ' drawing section identifier
            DrawingSectionId = nz(DRow("DrawingSectionId"), Guid.Empty)

            ' section identifier
            SectionId = nz(DRow("SectionId"), Guid.Empty)

            ' active flag
            Active = nz(DRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Any exception, including one from a Nothing Draw, is caught and shown, and no values reach
    ''' the database.
    ''' </summary>
    Public Sub SaveReference()
        Try

            Dim Table As dbTable
            Dim DataTable As DataTable
            Dim DRow As DataRow

            '--- create table and data table objects
            Dim Statement As String = ""
            ' Braces are added around the Guid text because Guid.ToString returns it without them.
            Table = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingSections WHERE DrawingSectionId = {" + DrawingSectionId.ToString + "}", "drDrawingSections", True, False, Statement, Nothing)
            DataTable = Table.DataTable

            '--- iterate through data rows
            For Each DRow In DataTable.Rows
                ' drawing identifier
                DRow("DrawingId") = nulv(DrawingId, Guid.Empty)

                ' drawing section identifier
                DRow("DrawingSectionId") = nulv(DrawingSectionId, Guid.Empty)

                ' section identifier
                DRow("SectionId") = nulv(SectionId, Guid.Empty)

                ' active flag
                DRow("Active") = Active

            Next

            Table.Save(Statement)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

End Class
