' Represents one drawing symbol definition by joining a row of the drSymbolList table (mode,
' number, name, style, colour, weight) with its matching rows in drSymbolDefs (definition key,
' type, SVG, Base64, geometry, VB text), both read from the Draw.PSet dataset. Constructors find
' the list row by number or name, follow its Defs column into the definition table, and hand each
' matching pair to LoadNew, which copies the columns into properties, builds a DrawExpr and sets
' Valid. Shared Find functions supply predicates for searching collections of these objects, and
' Save writes the definition columns back to the database by DefId. Option Compare Text makes
' every string equality test here case-insensitive, including the NIL checks and the Def and Name
' predicates.
Option Compare Text

Imports System.Collections.Generic
Imports System.Linq
Imports MetaDataUtilities2
Imports DBUtilities
Imports System.Data.SqlClient
Imports Utilities.Strings


Public Class DrawSymbolDef
    ''' <summary>
    ''' Each property is backed by a Public field, so callers can bypass the property; both paths
    ''' read and write the same storage.
    ''' </summary>
    Public _DrawingModeId As Integer
    Public Property DrawingModeId() As Integer
        Get
            Return _DrawingModeId
        End Get
        Set(ByVal value As Integer)
            _DrawingModeId = value
        End Set
    End Property
    Public _SymbolNo As Integer
    Public Property SymbolNo() As Integer
        Get
            Return _SymbolNo
        End Get
        Set(ByVal value As Integer)
            _SymbolNo = value
        End Set
    End Property
    Public _Name As String  'SymbolName
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Public _StyleId As Integer
    Public Property StyleId() As Integer
        Get
            Return _StyleId
        End Get
        Set(ByVal value As Integer)
            _StyleId = value
        End Set
    End Property
    Public _Style As String
    Public Property Style() As String
        Get
            Return _Style
        End Get
        Set(ByVal value As String)
            _Style = value
        End Set
    End Property
    Public _Colorno As Integer
    Public Property Colorno() As Integer
        Get
            Return _Colorno
        End Get
        Set(ByVal value As Integer)
            _Colorno = value
        End Set
    End Property
    Public _Weight As Integer
    Public Property Weight() As Integer
        Get
            Return _Weight
        End Get
        Set(ByVal value As Integer)
            _Weight = value
        End Set
    End Property
    Public _DefId As Guid
    Public Property DefId() As Guid
        Get
            Return _DefId
        End Get
        Set(ByVal value As Guid)
            _DefId = value
        End Set
    End Property
    Public _Def As String
    Public Property Def() As String
        Get
            Return _Def
        End Get
        Set(ByVal value As String)
            _Def = value
        End Set
    End Property
    Public _Type As Draw.SymbolDefType
    Public Property Type() As Draw.SymbolDefType
        Get
            Return _Type
        End Get
        Set(ByVal value As Draw.SymbolDefType)
            _Type = value
        End Set
    End Property
    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public _SVG As String
    Public Property SVG() As String
        Get
            Return _SVG
        End Get
        Set(ByVal value As String)
            _SVG = value
        End Set
    End Property
    Public _Base64 As String
    Public Property Base64() As String
        Get
            Return _Base64
        End Get
        Set(ByVal value As String)
            _Base64 = value
        End Set
    End Property
    Public _X As Single
    Public Property X() As Single
        Get
            Return _X
        End Get
        Set(ByVal value As Single)
            _X = value
        End Set
    End Property
    Public _Y As Single
    Public Property Y() As Single
        Get
            Return _Y
        End Get
        Set(ByVal value As Single)
            _Y = value
        End Set
    End Property
    Public _Width As Single
    Public Property Width() As Single
        Get
            Return _Width
        End Get
        Set(ByVal value As Single)
            _Width = value
        End Set
    End Property
    Public _Height As Single
    Public Property Height() As Single
        Get
            Return _Height
        End Get
        Set(ByVal value As Single)
            _Height = value
        End Set
    End Property
    Public _Scale As Single
    Public Property Scale() As Single
        Get
            Return _Scale
        End Get
        Set(ByVal value As Single)
            _Scale = value
        End Set
    End Property
    Public _VB As String
    Public Property VB() As String
        Get
            Return _VB
        End Get
        Set(ByVal value As String)
            _VB = value
        End Set
    End Property
    Public _AutoSymbol As Integer
    Public Property AutoSymbol() As Integer
        Get
            Return _AutoSymbol
        End Get
        Set(ByVal value As Integer)
            _AutoSymbol = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the DrawSymbol-based constructors; the DrawArea and Def-only DrawArea
    ''' constructors leave it Nothing.
    ''' </summary>
    Public DrawSymbol As DrawSymbol
    Public DrawArea As DrawArea
    ''' <summary>
    ''' Supplies the PSet dataset read by the constructors and the ConnectDraw connection used by
    ''' Save, so Save relies on a constructor having assigned it.
    ''' </summary>
    Public Draw As Draw
    ''' <summary>
    ''' Replaced by a new DrawExpr on each LoadNew call, so after a multi-row load it comes from the
    ''' last definition row.
    ''' </summary>
    Public s As DrawExpr
    ''' <summary>
    ''' False until a LoadNew call completes; every early exit and caught exception leaves or sets
    ''' it False, so callers must check it rather than expect an exception.
    ''' </summary>
    Public Valid As Boolean

    ''' <summary>
    ''' Resolves a symbol by number: first looks for a row matching both DrawingModeId and SymbolNo,
    ''' then falls back to any mode with that SymbolNo, takes the first match, and loads the
    ''' definition rows named by its Defs column. For example, mode 3 and symbol 12 with no mode-3
    ''' row still loads symbol 12 from whichever row Select returns first.
    ''' </summary>
    Public Sub New(ByVal DrawSymbol As DrawSymbol, ByVal DrawingModeId As Integer, ByVal SymbolNo As Integer)
        Valid = False
        Dim SList As DataTable
        Dim DList As DataTable
        Dim LRow As DataRow
        Dim LRows() As DataRow
        Dim DRow As DataRow
        Dim DRows() As DataRow
        Dim Defs As String = ""

        Try
            Me.DrawSymbol = DrawSymbol
            DrawArea = DrawSymbol.DrawArea

            Draw = DrawArea.Draw

            SList = Draw.PSet.Tables("drSymbolList")
            DList = Draw.PSet.Tables("drSymbolDefs")
            ' Records the requested number early; LoadNew overwrites it from the list row on
            ' success.
            Me.SymbolNo = SymbolNo

            'Main List are symbols for this dwgid

            If IsNothing(SList) Or IsNothing(DList) Then
                Valid = False
                Exit Sub
            End If

            ' Integers are concatenated directly into the DataTable.Select filter, giving for
            ' example DrawingModeId=3 And SymbolNo=12.
            LRows = SList.Select("DrawingModeId=" & DrawingModeId & " And SymbolNo=" & SymbolNo)
            If LRows.Length = 0 Then LRows = SList.Select("SymbolNo=" & SymbolNo)
            If LRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            LRow = LRows(0)

            ' NIL is the second argument given to nz here and is then treated as no definition;
            ' with Option Compare Text a stored Defs of nil is rejected the same way.
            Defs = nz(LRow("Defs"), "NIL")
            If Defs = "NIL" Then
                Valid = False
                Exit Sub
            End If

            ' Single quotes are doubled so a Defs value like O'Ring forms the valid filter
            ' Def='O''Ring'.
            DRows = DList.Select("Def='" & Replace(Defs, "'", "''") & "'")
            If DRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            ' Every matching definition row is loaded into the same object, so the properties and
            ' expression come from the last row and Valid reflects only that last call.
            For Each DRow In DRows

                LoadNew(DrawSymbol, LRow, DRow)
            Next
        Catch ex As Exception
            ' Errors are shown in a message box and swallowed; the caller gets an object with
            ' Valid False.
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a symbol by name within one drawing mode; unlike the numeric lookup there is no
    ''' fallback to other modes.
    ''' </summary>
    Public Sub New(ByVal DrawSymbol As DrawSymbol, ByVal DrawingModeId As Integer, ByVal SymbolName As String)
        Valid = False
        Dim SList As DataTable
        Dim DList As DataTable
        Dim LRow As DataRow
        Dim LRows() As DataRow
        Dim DRow As DataRow
        Dim DRows() As DataRow
        Dim Defs As String = ""

        Try
            Me.DrawSymbol = DrawSymbol
            DrawArea = DrawSymbol.DrawArea
            Draw = DrawArea.Draw

            SList = Draw.PSet.Tables("drSymbolList")
            DList = Draw.PSet.Tables("drSymbolDefs")
            Me.SymbolNo = SymbolNo

            'Main List are symbols for this dwgid

            If IsNothing(SList) Or IsNothing(DList) Then
                Valid = False
                Exit Sub
            End If

            ' The name is trimmed and quote-escaped first, so mode 2 and name " Pump " give the
            ' filter DrawingModeId=2 And Name='Pump'.
            LRows = SList.Select("DrawingModeId=" & DrawingModeId & " And Name='" & Replace(Trim(SymbolName), "'", "''") & "'")

            If LRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            LRow = LRows(0)

            Defs = nz(LRow("Defs"), "NIL")
            If Defs = "NIL" Then
                Valid = False
                Exit Sub
            End If

            DRows = DList.Select("Def='" & Replace(Defs, "'", "''") & "'")
            If DRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            For Each DRow In DRows

                LoadNew(DrawSymbol, LRow, DRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Sub

    ''' <summary>
    ''' Same numeric lookup as the DrawSymbol overload but anchored on a DrawArea, so DrawSymbol
    ''' stays Nothing and loading goes through the DrawArea LoadNew, which also passes VB to
    ''' DrawExpr.
    ''' </summary>
    Public Sub New(ByVal DrawArea As DrawArea, ByVal DrawingModeId As Integer, ByVal SymbolNo As Integer)
        Valid = False
        Dim SList As DataTable
        Dim DList As DataTable
        Dim LRow As DataRow
        Dim LRows() As DataRow
        Dim DRow As DataRow
        Dim DRows() As DataRow
        Dim Defs As String = ""

        Try
            Me.DrawArea = DrawArea
            Draw = DrawArea.Draw

            SList = Draw.PSet.Tables("drSymbolList")
            DList = Draw.PSet.Tables("drSymbolDefs")
            Me.SymbolNo = SymbolNo

            'Main List are symbols for this dwgid

            If IsNothing(SList) Or IsNothing(DList) Then
                Valid = False
                Exit Sub
            End If

            LRows = SList.Select("DrawingModeId=" & DrawingModeId & " And SymbolNo=" & SymbolNo)
            If LRows.Length = 0 Then LRows = SList.Select("SymbolNo=" & SymbolNo)
            If LRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            LRow = LRows(0)

            Defs = nz(LRow("Defs"), "NIL")
            If Defs = "NIL" Then
                Valid = False
                Exit Sub
            End If

            DRows = DList.Select("Def='" & Replace(Defs, "'", "''") & "'")
            If DRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            For Each DRow In DRows

                LoadNew(DrawArea, LRow, DRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Sub


    'Named Symbols with no SymbolList
    Public Sub New(ByVal DrawSymbol As DrawSymbol, ByVal Def As String)
        ' Loads definitions straight from drSymbolDefs by key with no list row, so DrawingModeId,
        ' SymbolNo, Name, StyleId, Style, Colorno and Weight keep their type defaults of 0 or
        ' Nothing.
        Valid = False
        Dim DList As DataTable
        Dim Drow As DataRow
        Dim DRows() As DataRow

        Try
            Me.DrawSymbol = DrawSymbol
            DrawArea = DrawSymbol.DrawArea
            Draw = DrawArea.Draw

            DList = Draw.PSet.Tables("drSymbolDefs")

            If IsNothing(DList) Then
                Valid = False
                Exit Sub
            End If

            ' The literal NIL is rejected as a key, matching the marker used when a list row's
            ' Defs is read; the text comparison makes this case-insensitive.
            If Def = "NIL" Then
                Valid = False
                Exit Sub
            End If

            DRows = DList.Select("Def='" & Replace(Def, "'", "''") & "'")
            If DRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            For Each Drow In DRows

                ' Passing Nothing for the list row makes LoadNew skip all list columns.
                LoadNew(DrawSymbol, Nothing, Drow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Sub

    ''' <summary>
    ''' DrawArea counterpart of the Def-only constructor; DrawSymbol stays Nothing and the
    ''' expression is built with the VB text.
    ''' </summary>
    Public Sub New(ByVal DrawArea As DrawArea, ByVal Def As String)
        Valid = False
        Dim DList As DataTable
        Dim Drow As DataRow
        Dim DRows() As DataRow

        Try
            Me.DrawArea = DrawArea
            Draw = DrawArea.Draw

            DList = Draw.PSet.Tables("drSymbolDefs")

            If IsNothing(DList) Then
                Valid = False
                Exit Sub
            End If

            If Def = "NIL" Then
                Valid = False
                Exit Sub
            End If

            DRows = DList.Select("Def='" & Replace(Def, "'", "''") & "'")
            If DRows.Length = 0 Then
                Valid = False
                Exit Sub
            End If

            For Each Drow In DRows

                LoadNew(DrawArea, Nothing, Drow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Sub

    ''' <summary>
    ''' Copies the list row, if any, and then the definition row into the properties, giving nz
    ''' -999, an empty string, Guid.Empty or Marker as the second argument for each column, then
    ''' builds the expression from the DrawSymbol and Def. Unlike the DrawArea overload it never
    ''' reads Scale from the list row and does not pass VB.
    ''' </summary>
    Public Sub LoadNew(ByVal DrawSymbol As DrawSymbol, ByVal LRow As DataRow, ByVal DRow As DataRow)
        Try

            If Not IsNothing(LRow) Then
                Me.DrawingModeId = nz(LRow("DrawingModeId"), -999)
                Me.SymbolNo = nz(LRow("SymbolNo"), -999)
                Me.Name = nz(LRow("Name"), "")
                Me.StyleId = nz(LRow("StyleId"), -999)
                Me.Style = nz(LRow("Style"), "")
                Me.Colorno = nz(LRow("Colorno"), -999)
                Me.Weight = nz(LRow("Weight"), -999)
            End If

            Me.DefId = nz(DRow("DefId"), Guid.Empty)
            Me.Def = nz(DRow("Def"), "")
            Me.Type = nz(DRow("Type"), Draw.SymbolDefType.Marker)
            Me.Description = nz(DRow("Description"), "")
            Me.SVG = nz(DRow("SVG"), "")
            Me.Base64 = nz(DRow("Base64"), "")
            Me.X = nz(DRow("X"), -999)
            Me.Y = nz(DRow("Y"), -999)
            Me.Width = nz(DRow("Width"), -999)
            Me.Height = nz(DRow("Height"), -999)
            Me.Scale = nz(DRow("Scale"), -999)
            Me.VB = nz(DRow("VB"), "")
            Me.AutoSymbol = nz(DRow("AutoSymbol"), -999)
            ' Def must already be assigned because the expression is created from it; Valid
            ' becomes True only after this succeeds.
            s = New DrawExpr(DrawSymbol, Def)
            Valid = True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads the definition row first and the list row second, so when a list row is present its
    ''' Scale column replaces the definition's Scale.
    ''' </summary>
    Public Sub LoadNew(ByVal DrawArea As DrawArea, ByVal LRow As DataRow, ByVal DRow As DataRow)
        Try

            Me.DefId = nz(DRow("DefId"), Guid.Empty)

            Me.Def = nz(DRow("Def"), "")
            Me.Type = nz(DRow("Type"), Draw.SymbolDefType.Marker)
            Me.Description = nz(DRow("Description"), "")
            Me.SVG = nz(DRow("SVG"), "")
            Me.Base64 = nz(DRow("Base64"), "")
            Me.X = nz(DRow("X"), -999)
            Me.Y = nz(DRow("Y"), -999)
            Me.Width = nz(DRow("Width"), -999)
            Me.Height = nz(DRow("Height"), -999)
            Me.Scale = nz(DRow("Scale"), -999)
            Me.VB = nz(DRow("VB"), "")
            Me.AutoSymbol = nz(DRow("AutoSymbol"), -999)

            If Not IsNothing(LRow) Then
                Me.DrawingModeId = nz(LRow("DrawingModeId"), -999)
                Me.SymbolNo = nz(LRow("SymbolNo"), -999)
                Me.Name = nz(LRow("Name"), "")
                Me.StyleId = nz(LRow("StyleId"), -999)
                Me.Style = nz(LRow("Style"), "")
                Me.Colorno = nz(LRow("Colorno"), -999)
                Me.Weight = nz(LRow("Weight"), -999)
                ' For example, a definition Scale of 1.5 and a list Scale of 2 leave Scale at 2;
                ' the list value overwrites even when its column is null.
                Me.Scale = nz(LRow("Scale"), -999)
            End If
            ' VB is passed here, so it must be loaded before this call.
            s = New DrawExpr(DrawArea, Def, VB)
            Valid = True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate usable with List(Of DrawSymbolDef).Find and similar methods; under
    ''' Option Compare Text the Def match ignores case.
    ''' </summary>
    Shared Function FindByDef(ByVal Def As String) As Predicate(Of DrawSymbolDef)
        Return Function(DrawSymbolDef2 As DrawSymbolDef) Def = DrawSymbolDef2.Def
    End Function

    ''' <summary>
    ''' Matches SymbolNo in any drawing mode, so the first hit may belong to a different mode than
    ''' the caller's.
    ''' </summary>
    Shared Function FindBySymbolNo(ByVal SymbolNo As Integer) As Predicate(Of DrawSymbolDef)
        Return Function(DrawSymbolDef2 As DrawSymbolDef) SymbolNo = DrawSymbolDef2.SymbolNo
    End Function

    ''' <summary>
    ''' Matches both mode and number; And evaluates both comparisons, which is harmless for integer
    ''' fields.
    ''' </summary>
    Shared Function FindBySymbolNo(ByVal DrawingModeId As Integer, ByVal SymbolNo As Integer) As Predicate(Of DrawSymbolDef)
        Return Function(DrawSymbolDef2 As DrawSymbolDef) DrawingModeId = DrawSymbolDef2.DrawingModeId And SymbolNo = DrawSymbolDef2.SymbolNo
    End Function

    ''' <summary>
    ''' The name match ignores case but is not trimmed, unlike the name constructor's filter, so
    ''' leading or trailing spaces in SymbolName prevent a match.
    ''' </summary>
    Shared Function FindBySymbolName(ByVal DrawingModeId As Integer, ByVal SymbolName As String) As Predicate(Of DrawSymbolDef)
        Return Function(DrawSymbolDef2 As DrawSymbolDef) DrawingModeId = DrawSymbolDef2.DrawingModeId And SymbolName = DrawSymbolDef2.Name
    End Function
    ''' <summary>
    ''' Writes the definition columns back to the drSymbolDefs rows whose DefId equals this object's
    ''' DefId; list-row fields such as Name, Style and Colorno are not saved, and if no row matches
    ''' nothing is written.
    ''' </summary>
    Public Sub Save()
        Dim DTable As dbTable
        Dim DList As DataTable
        Dim DRow As DataRow
        Dim ErrMessage As String = ""
        Try
            ' Guid.ToString gives the hyphenated 32-digit form, placed between braces in the query
            ' text.
            DTable = New dbTable(Draw.ConnectDraw, "Select * from drSymbolDefs where DefId = {" & DefId.ToString & "}", "drSymbolDefs", True, False, ErrMessage, Nothing)

            DList = DTable.DataTable
            For Each DRow In DList.Rows
                DRow("DefId") = nulv(DefId, Guid.Empty)

                DRow("Def") = nulv(Def, "")
                DRow("Type") = nulv(Type, 1)
                DRow("Description") = nulv(Description, "")
                DRow("SVG") = nulv(SVG, "")
                DRow("Base64") = nulv(Base64, "")
                DRow("X") = nulv(X, -999)
                DRow("Y") = nulv(Y, -999)
                DRow("Width") = nulv(Width, -999)
                DRow("Height") = nulv(Height, -999)
                DRow("Scale") = nulv(Scale, -999)
                DRow("VB") = nulv(VB, "")
                DRow("AutoSymbol") = nulv(AutoSymbol, -999)
            Next
            ' Commits all changed rows in one call after every column has been set.
            DTable.Save(ErrMessage)
        Catch ex As Exception
            ' Failures are reported only through a message box; the caller receives no return
            ' value or exception.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
