' Bundles an mBuilder reference with nine mValueExpr fields. The parameterless constructor leaves
' every field Nothing. The full constructor only stores the builder and seven expressions without
' evaluating them, so AngleXE and AngleZE stay Nothing unless they are assigned directly.
Imports devDept.Geometry

Public Class mPoint3D
    Public MBuilder As mBuilder
    Public XE As mValueExpr
    Public YE As mValueExpr
    Public ZE As mValueExpr
    Public XVE As mValueExpr
    Public YVE As mValueExpr
    Public DVE As mValueExpr
    Public ZVE As mValueExpr
    Public AngleXE As mValueExpr
    Public AngleZE As mValueExpr


    Public Sub New()

    End Sub
    Public Sub New(ByVal MBuilder As mBuilder,
                   ByVal XE As mValueExpr,
                   ByVal YE As mValueExpr,
                   ByVal ZE As mValueExpr,
                   ByVal XVE As mValueExpr,
                   ByVal YVE As mValueExpr,
                   ByVal DVE As mValueExpr,
                   ByVal ZVE As mValueExpr)
        Try
            Me.MBuilder = MBuilder
            Me.XE = XE
            Me.YE = YE
            Me.ZE = ZE

            Me.XVE = XVE
            Me.YVE = YVE
            Me.DVE = DVE
            Me.ZVE = ZVE
        Catch ex As Exception

        End Try

    End Sub


    Public Function Point3D() As Point3D

    End Function
End Class
