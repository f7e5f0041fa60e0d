Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities

''' <summary>
''' A construction of the project placed in the model: its four corners as a quad, moved by the
''' model origin (X0, Y0) and the vertical scale like the other features.
''' </summary>
Public Class mConstruction

    Public MBuilder As mBuilder
    Public Construction As PointUtilities.Construction

    Public Sub New(ByVal MBuilder As mBuilder, ByVal Construction As PointUtilities.Construction)
        Me.MBuilder = MBuilder
        Me.Construction = Construction
    End Sub

    ''' <summary>
    ''' Adds the quad to Block, or to the model on LayerName when Block is Nothing. x, y and z shift
    ''' it after the corners are placed.
    ''' </summary>
    Public Sub Add(ByVal Model As Model, Block As Block, LayerName As String, x As Double, y As Double, z As Double)
        Try
            With Construction
                Dim xQuad As New Quad(.X1 - MBuilder.X0 + x, .Y1 - MBuilder.Y0 + y, .Z1 * MBuilder.VertScale + z,
                                      .X2 - MBuilder.X0 + x, .Y2 - MBuilder.Y0 + y, .Z2 * MBuilder.VertScale + z,
                                      .X3 - MBuilder.X0 + x, .Y3 - MBuilder.Y0 + y, .Z3 * MBuilder.VertScale + z,
                                      .X4 - MBuilder.X0 + x, .Y4 - MBuilder.Y0 + y, .Z4 * MBuilder.VertScale + z)
                xQuad.Color = .Color1
                xQuad.ColorMethod = colorMethodType.byEntity
                xQuad.LayerName = LayerName
                If Not IsNothing(Block) Then
                    Block.Entities.Add(xQuad)
                Else
                    Model.Entities.Add(xQuad, LayerName)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
