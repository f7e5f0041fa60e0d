' Represents one node in a tree of form relations, where each node points to a form, a chart or
' neither and carries folder display settings. The DataRow constructor copies the row's columns
' into the properties and sets Type from whichever target it can resolve. It then recursively
' builds child nodes from the FormRelationTab rows whose sFormRelationId matches this node's
' FormRelationId or its ExprId. The second constructor creates a new folder node under an existing
' parent, and Save and Delete write the node back to the FormRelations table. Exceptions are shown
' in a message box and not rethrown.
Option Compare Text
Imports DBUtilities
Imports LogUtilities
Imports SQLUtilities
Imports SystemUtilities2
Imports Utilities

Public Class metaFormRelation

#Region "Properties"
    ''' <summary>
    ''' The backing fields are public, so other code can read or write them directly; the properties
    ''' add no logic of their own.
    ''' </summary>
    Public _FormRelationId As Guid
    Property FormRelationId() As Guid
        Get
            Return _FormRelationId
        End Get
        Set(ByVal value As Guid)
            _FormRelationId = value
        End Set
    End Property
    Public _Sequence As Integer
    Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property
    Public _FormId As Guid
    Property FormId() As Guid
        Get
            Return _FormId
        End Get
        Set(ByVal value As Guid)
            _FormId = value
        End Set
    End Property
    Public _ChartId As Guid
    Property ChartId() As Guid
        Get
            Return _ChartId
        End Get
        Set(ByVal value As Guid)
            _ChartId = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the parent node's FormRelationId: children are found by matching this column, and the
    ''' creating constructor sets it from the parent.
    ''' </summary>
    Public _sFormRelationId As Guid
    Property sFormRelationId() As Guid
        Get
            Return _sFormRelationId
        End Get
        Set(ByVal value As Guid)
            _sFormRelationId = value
        End Set
    End Property
    Public _uFormRelationId As Guid
    Property uFormRelationId() As Guid
        Get
            Return _uFormRelationId
        End Get
        Set(ByVal value As Guid)
            _uFormRelationId = value
        End Set
    End Property
    ''' <summary>
    ''' When non-empty, rows whose sFormRelationId equals this value are also loaded as children of
    ''' this node.
    ''' </summary>
    Public _ExprId As Guid
    Property ExprId() As Guid
        Get
            Return _ExprId
        End Get
        Set(ByVal value As Guid)
            _ExprId = value
        End Set
    End Property
    Public _Folder As Boolean
    Property Folder() As Boolean
        Get
            Return _Folder
        End Get
        Set(ByVal value As Boolean)
            _Folder = value
        End Set
    End Property
    ''' <summary>
    ''' Only the Bold and Italic flags of this font are stored, so the family and size are fixed
    ''' whenever a node is loaded or created.
    ''' </summary>
    Public _FolderFont As Font
    Property FolderFont() As Font
        Get
            Return _FolderFont
        End Get
        Set(ByVal value As Font)
            _FolderFont = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in the Color column as a signed ARGB integer.
    ''' </summary>
    Public _FolderForeColor As Color
    Property FolderForeColor() As Color
        Get
            Return _FolderForeColor
        End Get
        Set(ByVal value As Color)
            _FolderForeColor = value
        End Set
    End Property
    Public _Expand As Boolean
    Property Expand() As Boolean
        Get
            Return _Expand
        End Get
        Set(ByVal value As Boolean)
            _Expand = value
        End Set
    End Property
    Public _Remark As String
    Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal value As String)
            _Remark = value
        End Set
    End Property
    Public _Active As Boolean
    Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Public metaDB As metaDB
    Public metaPage As metaPage
    Public metaForm As metaForm
    Public metaChart As metaChart
    Public ParentMetaFormRelation As metaFormRelation
    ''' <summary>
    ''' Filled by the recursive loading in the row constructor and by new nodes adding themselves;
    ''' Delete removes the node from its parent's list.
    ''' </summary>
    Public metaFormRelations As New List(Of metaFormRelation)
    ''' <summary>
    ''' 0 means no usable target, 1 a form found with a non-empty SQLSelect, 2 a chart found.
    ''' </summary>
    Public Type As Integer
#End Region

    Public Sub New(ByVal metaPage As metaPage, ByVal MetaFormRelation As metaFormRelation, ByVal RRow As DataRow)
        Try
            Me.metaPage = metaPage
            metaDB = Me.metaPage.metaDB
            ParentMetaFormRelation = MetaFormRelation

            ' This column has no fallback, unlike the others, so a null here raises an error that
            ' ends in the catch block.
            FormRelationId = RRow("FormRelationId")
            Sequence = nz(RRow("Sequence"), 0)
            FormId = nz(RRow("FormId"), Guid.Empty)
            ChartId = nz(RRow("ChartId"), Guid.Empty)
            sFormRelationId = nz(RRow("sFormRelationId"), Guid.Empty)
            uFormRelationId = nz(RRow("uFormRelationId"), Guid.Empty)
            ExprId = nz(RRow("ExprId"), Guid.Empty)
            Folder = nz(RRow("Folder"), False)
            ' The two flags pick one of four styles; for example, Bold true and Italic false gives
            ' a bold font.
            If RRow("Bold") And RRow("Italic") Then
                FolderFont = New Font("Segoe UI", 8.25, FontStyle.Bold Or FontStyle.Italic)
            ElseIf RRow("Bold") Then
                FolderFont = New Font("Segoe UI", 8.25, FontStyle.Bold)
            ElseIf RRow("Italic") Then
                FolderFont = New Font("Segoe UI", 8.25, FontStyle.Italic)
            Else
                FolderFont = New Font("Segoe UI", 8.25, FontStyle.Regular)
            End If
            ' A missing color falls back to black's ARGB value, which FromArgb turns back into
            ' black.
            FolderForeColor = Color.FromArgb(nz(RRow("Color"), Color.Black.ToArgb))
            Expand = nz(RRow("Expand"), False)
            Active = nz(RRow("Active"), False)
            Remark = nz(RRow("Remark"), "")

            ' FormId takes precedence: if a form is set but its SQLSelect is empty, Type becomes 0
            ' and ChartId is never checked.
            If FormId = Guid.Empty And ChartId = Guid.Empty Then
                Type = 0
            ElseIf FormId <> Guid.Empty Then
                Me.metaForm = metaDB.FormById(FormId)
                If IsNothing(Me.metaForm) Then
                    Type = 0
                ElseIf Me.metaForm.SQLSelect = "" Then
                    Type = 0
                Else
                    Type = 1
                End If
            ElseIf ChartId <> Guid.Empty Then
                Me.metaChart = metaDB.ChartById(ChartId)
                If IsNothing(Me.metaChart) Then
                    Type = 0
                Else
                    Type = 2
                End If
            End If

            ' A row listed as its own parent would match its own select below and recurse forever,
            ' so child loading stops here.
            If FormRelationId = sFormRelationId Then Return
            If FormRelationId <> Guid.Empty Then

                ' Children are built depth-first with this node as their parent, in the order
                ' Select returns them rather than by Sequence.
                For Each RRow In metaDB.FormRelationTab.Select("sFormRelationId='" & FormRelationId.ToString & "'")
                    metaFormRelations.Add(New metaFormRelation(metaPage, Me, RRow))
                Next
            End If
            ' Children linked through ExprId are appended after the direct children, in the same
            ' list.
            If ExprId <> Guid.Empty Then
                For Each RRow In metaDB.FormRelationTab.Select("sFormRelationId='" & ExprId.ToString & "'")
                    metaFormRelations.Add(New metaFormRelation(metaPage, Me, RRow))
                Next
            End If
        Catch ex As Exception
            ' The error does not propagate, so the caller receives a node that may be only partly
            ' filled.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The parent must not be Nothing, because its FormRelationId and child list are used. The
    ''' order matters: the new form is saved first so its FormId exists, then the node joins the
    ''' parent's list, then it is saved.
    ''' </summary>
    Public Sub New(ByVal metaPage As metaPage, ByVal MetaFormRelation As metaFormRelation)
        Try
            Me.metaPage = metaPage
            metaDB = Me.metaPage.metaDB
            ParentMetaFormRelation = MetaFormRelation

            FormRelationId = Guid.NewGuid
            Sequence = 0
            sFormRelationId = MetaFormRelation.FormRelationId
            uFormRelationId = Guid.Empty
            ExprId = Guid.Empty
            Folder = True
            FolderFont = New Font("Segoe UI", 8.25, FontStyle.Regular)
            FolderForeColor = Color.Black
            Expand = False
            Active = True
            Remark = ""
            Me.metaForm = New metaForm(metaDB)
            Me.metaForm.Save("")
            FormId = Me.metaForm.FormId
            ParentMetaFormRelation.metaFormRelations.Add(Me)
            Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the node's row or inserts one. ErrMessage is passed by value, so any text the
    ''' dbTable calls place in it stays inside this method.
    ''' </summary>
    Public Sub Save(Optional ErrMessage As String = "")
        Try
            ErrMessage = ""

            Dim dbTable As New dbTable(metaDB.ConnectSystem, "Select * From FormRelations Where FormRelationId = '" & FormRelationId.ToString & "'", "FormRelations", True, False, ErrMessage, Nothing)

            Dim DataTable As DataTable = dbTable.DataTable
            ' The query matches on FormRelationId. With no match, a new row is added; otherwise
            ' each matched row is overwritten. Both branches write the same columns, so a column
            ' change must be made in both.
            If dbTable.RowCount = 0 Then
                Dim DRow As DataRow = DataTable.NewRow
                DataTable.Rows.Add(DRow)
                DRow("DBFormat") = nulv(metaDB.DBFormat, "")
                DRow("FormRelationId") = nulv(FormRelationId, Guid.Empty)
                DRow("Sequence") = Sequence
                DRow("FormId") = nulv(FormId, Guid.Empty)
                DRow("ChartId") = nulv(ChartId, Guid.Empty)
                DRow("sFormRelationId") = nulv(sFormRelationId, Guid.Empty)
                DRow("uFormRelationId") = nulv(uFormRelationId, Guid.Empty)
                DRow("ExprId") = nulv(ExprId, Guid.Empty)
                DRow("Folder") = Folder
                ' Font family and size are not stored, only these two flags.
                DRow("Bold") = FolderFont.Bold
                DRow("Italic") = FolderFont.Italic
                DRow("Color") = FolderForeColor.ToArgb
                DRow("Expand") = Expand
                DRow("Active") = Active
                DRow("Remark") = nulv(Remark, "")
            Else
                For Each DRow As DataRow In DataTable.Rows
                    DRow("DBFormat") = nulv(metaDB.DBFormat, "")
                    DRow("FormRelationId") = nulv(FormRelationId, Guid.Empty)
                    DRow("Sequence") = Sequence
                    DRow("FormId") = nulv(FormId, Guid.Empty)
                    DRow("ChartId") = nulv(ChartId, Guid.Empty)
                    DRow("sFormRelationId") = nulv(sFormRelationId, Guid.Empty)
                    DRow("uFormRelationId") = nulv(uFormRelationId, Guid.Empty)
                    DRow("ExprId") = nulv(ExprId, Guid.Empty)
                    DRow("Folder") = Folder
                    DRow("Bold") = FolderFont.Bold
                    DRow("Italic") = FolderFont.Italic
                    DRow("Color") = FolderForeColor.ToArgb
                    DRow("Expand") = Expand
                    DRow("Active") = Active
                    DRow("Remark") = nulv(Remark, "")
                Next
            End If
            ' Row changes reach the database only through this call.
            dbTable.Save(ErrMessage)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only this node's own row is deleted; child nodes and their rows are left untouched. The
    ''' database delete is saved before the node is removed from its parent's list.
    ''' </summary>
    Public Sub Delete(Optional ErrMessage As String = "")
        ErrMessage = ""
        Try
            Dim dbTable As New dbTable(metaDB.ConnectSystem, "Select * From FormRelations Where FormRelationId = '" & FormRelationId.ToString & "'", "FormRelations", True, False, ErrMessage, Nothing)
            Dim DataTable As DataTable = dbTable.DataTable
            For Each DRow As DataRow In DataTable.Rows
                DRow.Delete()
            Next
            dbTable.Save(ErrMessage)
            ParentMetaFormRelation.metaFormRelations.Remove(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find or similar calls; for example,
    ''' metaFormRelations.Find(FindByFormRelationId(id)) returns the first node whose FormRelationId
    ''' equals id.
    ''' </summary>
    Public Shared Function FindByFormRelationId(FormRelationId As Guid) As Predicate(Of metaFormRelation)
        Return Function(metaFormRelation2) FormRelationId = metaFormRelation2.FormRelationId
    End Function

End Class
