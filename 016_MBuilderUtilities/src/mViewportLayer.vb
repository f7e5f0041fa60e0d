' Holds the settings of one named layer within a viewport (visible, selectable, clipped) as a row
' of MViewportLayersTab that carries ViewportId and LayerId. An mViewport creates these from the
' child rows of its "ViewportLayers" relation. The other constructors make a new row, which
' UpdateRow fills before it joins the table. Load copies columns into properties, UpdateRow copies
' them back, and Save pushes this row and then saves the shared data set. Under Option Compare
' Text, the name match in FindByName ignores case.
Option Compare Text

Imports devDept.Eyeshot
Imports devDept.Geometry

Public Class mViewportLayer
    Public Property ViewportId As Guid
    Public Property LayerId As Guid
    Public Property Layer As String
    Public Property Visible As Boolean
    Public Property Selectable As Boolean
    Public Property Clip As Boolean
    Public DataRow As DataRow
    Public MBuilder As mBuilder
    Public MViewport As mViewport

#Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Wraps an existing row. MBuilder comes from the owning viewport, which must already have its
    ''' own MBuilder set.
    ''' </summary>
    Public Sub New(ByVal MViewport As mViewport, ByVal DataRow As DataRow)
        Try
            Me.MViewport = MViewport
            MBuilder = MViewport.MBuilder
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' New layer entry tied to the viewport's current ViewportId. It is not added to
    ''' MViewport.MViewportLayers here.
    ''' </summary>
    Public Sub New(ByVal MViewport As mViewport)
        Try
            Me.MViewport = MViewport
            MBuilder = MViewport.MBuilder
            ViewportId = MViewport.ViewportId
            LayerId = Guid.NewGuid
            Layer = "New Layer"
            DataRow = MBuilder.MBuilderDataSet.MViewportLayersTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MViewportLayersTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' As above, but with the layer name supplied instead of "New Layer".
    ''' </summary>
    Public Sub New(ByVal MViewport As mViewport, ByVal Layer As String)
        Try
            Me.MViewport = MViewport
            MBuilder = MViewport.MBuilder
            ViewportId = MViewport.ViewportId
            LayerId = Guid.NewGuid
            Me.Layer = Layer
            DataRow = MBuilder.MBuilderDataSet.MViewportLayersTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MViewportLayersTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Functions"
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            ViewportId = Utilities.Strings.nz(DataRow("ViewportId"), Guid.Empty)
            LayerId = Utilities.Strings.nz(DataRow("LayerId"), Guid.Empty)
            Layer = Utilities.Strings.nz(DataRow("Layer"), "")
            ' Flag columns are read through nz with False as the second value; UpdateRow writes
            ' the flags straight back without nulv.
            Visible = Utilities.Strings.nz(DataRow("Visible"), False)
            Selectable = Utilities.Strings.nz(DataRow("Selectable"), False)
            Clip = Utilities.Strings.nz(DataRow("Clip"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("ViewportId") = Utilities.Strings.nulv(ViewportId, Guid.Empty)
            DataRow("LayerId") = Utilities.Strings.nulv(LayerId, Guid.Empty)
            DataRow("Layer") = Utilities.Strings.nulv(Layer, "")
            DataRow("Visible") = Visible
            DataRow("Selectable") = Selectable
            DataRow("Clip") = Clip
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function Copy() As mViewportLayer
        Dim CopyString As String = ""

        Try
            ' Works like mViewport.Copy: the new row takes every column of this one, including
            ' LayerId and the name. The new LayerId and the " Copy" suffix stay on the properties
            ' until UpdateRow runs on the copy. Copy.Layer holds "New Layer" at this point.
            Copy = New mViewportLayer(MViewport)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.LayerId = Guid.NewGuid
            Copy.Layer = Copy.Layer & " Copy"
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Public Sub Delete()
        Try
            ' Affects only the row; the object remains in its viewport's MViewportLayers list.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Routines"
    Public Sub Save()
        UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)
    End Sub
    Public Shared Function FindByName(ByVal Layer As String) As Predicate(Of mViewportLayer)
        ' Because of Option Compare Text, FindByName("walls") also matches a layer named "Walls".
        Return Function(mViewportLayer As mViewportLayer) Layer = mViewportLayer.Layer
    End Function
#End Region

End Class
