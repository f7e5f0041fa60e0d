' Holds one document-type setup row: its setup and type codes, generic type, description, symbol
' number and active flag. Unlike the item and revision classes, it keeps its own DataRow and
' PointDataSet links and does not inherit PointObject. Either constructor reads the row into
' fields, and UpdateRow writes them back. Errors are shown in a message box and swallowed.
Imports System.Data
Imports Utilities

'**********************************************************************************************************************************
'*** CLASS
'**********************************************************************************************************************************
Public Class DocumentType

#Region "Properties"
    ''' <summary>
    ''' Starts as Unchanged and is not changed anywhere in this class.
    ''' </summary>
    Public RowState As DataRowState = DataRowState.Unchanged

    Public _Setup As String
    Public Property Setup() As String
        Get
            Return _Setup
        End Get
        Set(value As String)
            _Setup = value
        End Set
    End Property

    Public _DocumentType As String
    Public Property DocumentType() As String
        Get
            Return _DocumentType
        End Get
        Set(value As String)
            _DocumentType = value
        End Set
    End Property

    Public _GenericType As String
    Public Property GenericType() As String
        Get
            Return _GenericType
        End Get
        Set(value As String)
            _GenericType = value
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

    Public _SymbolNo As Integer
    Public Property SymbolNo() As Integer
        Get
            Return _SymbolNo
        End Get
        Set(value As Integer)
            _SymbolNo = value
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

    ''' <summary>
    ''' Joins the code and description, so type "GEO" with description "Log" gives "GEO - Log". An
    ''' unset field contributes nothing to the text.
    ''' </summary>
    Public ReadOnly Property Display() As String
        Get
            Return _DocumentType & " - " & _Description
        End Get
    End Property

#End Region
    '**********************************************************************************************************************************
    '*** LINKS
    '**********************************************************************************************************************************
#Region "Links"
    Public PointDataSet As PointDataSet
    Public DataRow As DataRow
#End Region
    '**********************************************************************************************************************************
    '*** CONSTRUCTORS
    '**********************************************************************************************************************************
#Region "Init"
    ''' <summary>
    ''' Reads the row directly and does not set PointDataSet, so that link stays Nothing for objects
    ''' made this way.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Setup = Nz(DataRow("Setup"), "")
            DocumentType = Nz(DataRow("DocumentType"), "")
            GenericType = Nz(DataRow("GenericType"), "")
            Description = Nz(DataRow("Description"), "")
            ' -999 marks a missing symbol number, and UpdateRow writes the same value back.
            SymbolNo = Nz(DataRow("SymbolNo"), -999)
            Active = Nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the dataset link before loading. The fields come out the same as with the
    ''' single-argument constructor.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Load(ByVal DataRow As DataRow)
        Dim object_type As String = ""

        Try
            Setup = Nz(DataRow("Setup"), "")
            DocumentType = Nz(DataRow("DocumentType"), "")
            GenericType = Nz(DataRow("GenericType"), "")
            Description = Nz(DataRow("Description"), "")
            SymbolNo = Nz(DataRow("SymbolNo"), -999)
            Active = Nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("Setup") = Nulv(Setup, "")
            DataRow("DocumentType") = Nulv(DocumentType, "")
            DataRow("GenericType") = Nulv(GenericType, "")
            DataRow("Description") = Nulv(Description, "")
            DataRow("SymbolNo") = Nulv(SymbolNo, -999)
            ' Active is written as is, without Nulv, because a Boolean field always holds True or
            ' False.
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

End Class
