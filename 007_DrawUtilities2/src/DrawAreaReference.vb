' Holds one drawing-to-area link from the drDrawingAreas table, with its page, sequence, anchor
' and display flags. A reference is either created empty or filled from a DataRow by
' LoadReference, which copies each column into the matching property. SaveReference later writes
' those properties back to the stored row or rows with the same DrawingAreaId. The public fields
' and the properties share the same values, so changing either one changes what gets saved.
Imports System.Data
Imports DBUtilities
Imports Utilities
Imports devDept.Eyeshot

Public Class DrawAreaReference
    Public _DrawingId As Guid
    Public _AreaId As Guid
    Public _DrawingAreaId As Guid
    Public _Sequence As Integer
    Public _sAreaId As Guid
    Public _Page As Integer
    Public _Anchor As System.Windows.Forms.AnchorStyles
    Public _AnchorPoint As System.Drawing.PointF
    Public _Master As Boolean
    Public _MasterScale As Boolean
    Public _DisableBoundaries As Boolean
    Public _Visible As Boolean
    Public _Active As Boolean

    ''' <summary>
    ''' Owning drawing. SaveReference reads Draw.ConnectDraw to get its connection, so this must be
    ''' set before saving.
    ''' </summary>
    Public Draw As Draw
    Public DrawArea As DrawArea

    Public Property DrawingAreaId As Guid
        Get
            Return _DrawingAreaId
        End Get
        Set(ByVal Value As Guid)
            _DrawingAreaId = Value
        End Set
    End Property

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            _Sequence = Value
        End Set
    End Property
    Public Property DrawingId As Guid
        Get
            Return _DrawingId
        End Get
        Set(ByVal Value As Guid)
            _DrawingId = Value
        End Set
    End Property

    Public Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(ByVal Value As Guid)
            _AreaId = Value
        End Set
    End Property

    Public Property sAreaId As Guid
        Get
            Return _sAreaId
        End Get
        Set(ByVal Value As Guid)
            _sAreaId = Value
        End Set
    End Property
    Public Property Page As Integer
        Get
            Return _Page
        End Get
        Set(ByVal Value As Integer)
            _Page = Value
        End Set
    End Property
    Public Property Anchor As System.Windows.Forms.AnchorStyles
        Get
            Return _Anchor
        End Get
        Set(ByVal Value As System.Windows.Forms.AnchorStyles)
            _Anchor = Value
        End Set
    End Property
    Public Property AnchorPoint As System.Drawing.PointF
        Get
            Return _AnchorPoint
        End Get
        Set(ByVal Value As System.Drawing.PointF)
            _AnchorPoint = Value
        End Set
    End Property
    Public Property Master As Boolean
        Get
            Return _Master
        End Get
        Set(ByVal Value As Boolean)
            _Master = Value
        End Set
    End Property
    Public Property MasterScale As Boolean
        Get
            Return _MasterScale
        End Get
        Set(ByVal Value As Boolean)
            _MasterScale = Value
        End Set
    End Property
    Public Property DisableBoundaries As Boolean
        Get
            Return _DisableBoundaries
        End Get
        Set(ByVal Value As Boolean)
            _DisableBoundaries = Value
        End Set
    End Property


    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal Value As Boolean)
            _Visible = Value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves Draw unset. The caller must assign Draw before calling SaveReference; otherwise the
    ''' save fails inside its Try, and the only sign of the failure is a message box.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Draw is assigned before loading, so an instance built this way can be saved right after
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Draw As Draw, ByVal ARow As DataRow)
        Me.Draw = Draw
        LoadReference(ARow)
    End Sub

    ''' <summary>
    ''' Each column is read through Strings.nz together with a default: Guid.Empty for the ids, -999
    ''' for Sequence and Page, 0 for AnchorX and AnchorY, and False for the flags.
    ''' </summary>
    Public Sub LoadReference(ByVal ARow As DataRow)
        ' An exception stops the copy at the failing column. Properties set before it hold the new
        ' row's values, while later ones keep their previous values. The error is shown but not
        ' rethrown, so the caller cannot tell that the load was partial.
        Try
            DrawingId = Strings.nz(ARow("DrawingId"), Guid.Empty)
            DrawingAreaId = Strings.nz(ARow("DrawingAreaId"), Guid.Empty)
            Sequence = Strings.nz(ARow("Sequence"), -999)
            AreaId = Strings.nz(ARow("AreaId"), Guid.Empty)
            sAreaId = Strings.nz(ARow("SAreaId"), Guid.Empty)
            Page = Strings.nz(ARow("Page"), -999)
            Anchor = Strings.nz(ARow("Anchor"), 4 & 2)
            AnchorPoint = New System.Drawing.PointF(Strings.nz(ARow("AnchorX"), 0), Strings.nz(ARow("AnchorY"), 0))
            Master = Strings.nz(ARow("Master"), False)
            MasterScale = Strings.nz(ARow("MasterScale"), False)
            DisableBoundaries = Strings.nz(ARow("DisableBoundaries"), False)
            Visible = Strings.nz(ARow("Visible"), False)
            Active = Strings.nz(ARow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites every column of each row the query returns, then commits with a single
    ''' Table.Save. If no row matches, the loop writes nothing.
    ''' </summary>
    Public Sub SaveReference()
        Try
            Dim Msg As String = ""
            ' The current DrawingAreaId, wrapped in braces, selects the row to update. Changing
            ' DrawingAreaId before saving therefore targets a different stored row.
            Dim Table As New DBUtilities.dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingAreas WHERE DrawingAreaId = {" + DrawingAreaId.ToString + "}", "drDrawingAreas", True, False, Msg, Nothing)
            Dim DT As DataTable = Table.DataTable
            For Each DR As DataRow In DT.Rows
                ' The id, Sequence, Page and anchor-coordinate values go through Strings.nulv with
                ' a default. Anchor and the Boolean flags are written as they are.
                DR("DrawingId") = Strings.nulv(DrawingId, Guid.Empty)
                DR("DrawingAreaId") = Strings.nulv(DrawingAreaId, Guid.Empty)
                DR("Sequence") = Strings.nulv(Sequence, -999)
                DR("AreaId") = Strings.nulv(AreaId, Guid.Empty)
                DR("SAreaId") = Strings.nulv(sAreaId, Guid.Empty)
                DR("Page") = Strings.nulv(Page, -999)
                DR("Anchor") = Anchor
                DR("AnchorX") = Strings.nulv(AnchorPoint.X, -999)
                DR("AnchorY") = Strings.nulv(AnchorPoint.Y, -999)
                DR("Master") = Master
                DR("MasterScale") = MasterScale
                DR("DisableBoundaries") = DisableBoundaries
                DR("Visible") = Visible
                DR("Active") = Active
            Next
            ' Save runs once after the loop, so all edited rows are committed together. Msg is not
            ' inspected afterwards.
            Table.Save(Msg)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
