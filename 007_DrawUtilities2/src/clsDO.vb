''' <summary>
''' Holds two drawing records. DrawLith carries a sample number, a depth pair, an interpolation code
''' and a symbol number, and Valid screens that record before use. DrawLogo reads position, angle,
''' size and display settings from a DataRow whose column names are a prefix plus a field name, and
''' records which columns were present. Save writes the fields back to those same prefixed columns.
''' Both classes show errors in a message box instead of rethrowing.
''' </summary>
Public Class DrawLith
    Public SampleNo As Integer
    Public Depth1 As Single
    Public Depth2 As Single
    Public Interpolate As Integer
    Public SymbolNo As Integer

    Public Sub New(SampleNo As Integer, Depth1 As Single, Depth2 As Single, Interpolate As Integer, SymbolNo As Integer)
        Try
            Me.SampleNo = SampleNo
            Me.Depth1 = Depth1
            Me.Depth2 = Depth2
            Me.Interpolate = Interpolate
            Me.SymbolNo = SymbolNo
        Catch e As Exception
            MsgBox(e.ToString)
        End Try

    End Sub

    Public Function Valid() As Boolean
        Try
            ' Passes only when Interpolate is below 2 and the depths differ by more than 0.02 in
            ' either order. For example, depths 10.00 and 10.01 differ by 0.01 and fail.
            Return (Interpolate < 2) And Math.Abs(Depth2 - Depth1) > 0.02
        Catch e As Exception
            MsgBox(e.ToString)
            Return False
        End Try
    End Function
End Class

Public Class DrawLogo
    Public Anchor As Draw.Anchor
    Public p As PointF
    Public Angle As Single
    Public Width As Single
    Public Height As Single
    Public Display As Boolean
    ''' <summary>
    ''' These flags are set only by the DataRow constructor, and only when the matching column
    ''' exists.
    ''' </summary>
    Public bAnchor As Boolean = False
    Public bPointF As Boolean = False
    Public bAngle As Boolean = False
    Public bWidth As Boolean = False
    Public bHeight As Boolean = False
    Public bDisplay As Boolean = False
    Public Prefix As String
    Dim Draw As Draw

    ''' <summary>
    ''' Prefix stays Nothing here, so column names reduce to the bare field names such as "X".
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(Draw As Draw, Prefix As String)
        Me.Draw = Draw
        Me.Prefix = Prefix
    End Sub

    Public Sub New(Draw As Draw, DataRow As DataRow, Prefix As String, Optional DefaultStyleId As Integer = 0)
        Try
            Me.Draw = Draw
            Me.Prefix = Prefix
            ' Column names are the prefix joined to the field name, so prefix "Logo" gives
            ' "LogoAnchor". A missing column leaves the field at its default and its flag False.
            If DataRow.Table.Columns.Contains(Prefix & "Anchor") Then
                Anchor = Utilities.Strings.nz(DataRow(Prefix & "Anchor"), 0)
                bAnchor = True
            End If
            If DataRow.Table.Columns.Contains(Prefix & "X") Then
                p.X = Utilities.Strings.nz(DataRow(Prefix & "X"), 0)
                bPointF = True
            End If
            ' bPointF is shared by X and Y, so True means at least one of the two columns existed.
            If DataRow.Table.Columns.Contains(Prefix & "Y") Then
                p.Y = Utilities.Strings.nz(DataRow(Prefix & "Y"), 0)
                bPointF = True
            End If
            If DataRow.Table.Columns.Contains(Prefix & "Angle") Then
                Angle = Utilities.Strings.nz(DataRow(Prefix & "Angle"), 0)
                bAngle = True
            End If
            If DataRow.Table.Columns.Contains(Prefix & "Width") Then
                Width = Utilities.Strings.nz(DataRow(Prefix & "Width"), 9999)
                bWidth = True
            End If
            If DataRow.Table.Columns.Contains(Prefix & "Height") Then
                Height = Utilities.Strings.nz(DataRow(Prefix & "Height"), 9999)
                bHeight = True
            End If
            If DataRow.Table.Columns.Contains(Prefix & "Display") Then
                Display = Utilities.Strings.nz(DataRow(Prefix & "Display"), False)
                bDisplay = True
            End If
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each field is written whenever its column exists, whatever the b flags say.
    ''' </summary>
    Public Sub Save(DataRow As DataRow)
        Try
            If DataRow.Table.Columns.Contains(Prefix & "Anchor") Then DataRow(Prefix & "Anchor") = Anchor
            If DataRow.Table.Columns.Contains(Prefix & "X") Then DataRow(Prefix & "X") = p.X
            If DataRow.Table.Columns.Contains(Prefix & "Y") Then DataRow(Prefix & "Y") = p.Y
            If DataRow.Table.Columns.Contains(Prefix & "Angle") Then DataRow(Prefix & "Angle") = Angle
            If DataRow.Table.Columns.Contains(Prefix & "Width") Then DataRow(Prefix & "Width") = Width
            If DataRow.Table.Columns.Contains(Prefix & "Height") Then DataRow(Prefix & "Height") = Height
            If DataRow.Table.Columns.Contains(Prefix & "Display") Then DataRow(Prefix & "Display") = Display
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub
End Class
