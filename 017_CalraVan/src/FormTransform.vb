' Converts one X/Y pair between two projections taken from the open database's projection list.
' Both drop-downs list the same projections, shown by name and keyed by EPSG code. The button
' builds a Transformation for the chosen output projection and transforms the typed pair from the
' chosen input projection. It shows either the result or the error text.
Option Compare Text
Imports Telerik.WinControls.UI
Imports ProjectionUtilities
''' <summary>
''' Transforms one coordinate between two projections of the open CalraVan database's projection
''' list (ProjectionUtilities.Transformation). Opened by FormMain's Transform button.
''' </summary>
Public Class FormTransform
    Inherits RadForm

    Private Sys As SystemUtilities2.sysDefinition
    Private ProjectionList As ProjectionList

    Private InList As New RadDropDownList With {.Dock = DockStyle.Top}
    Private XIn As New RadTextBox With {.Dock = DockStyle.Top}
    Private YIn As New RadTextBox With {.Dock = DockStyle.Top}
    Private OutList As New RadDropDownList With {.Dock = DockStyle.Top}
    Private Result As New RadLabel With {.Dock = DockStyle.Top}
    Private WithEvents bTransform As New RadButton With {.Text = "Transform", .Dock = DockStyle.Bottom}

    Sub New(ByVal Sys As SystemUtilities2.sysDefinition)
        Try
            Me.Sys = Sys
            ' Docked controls are laid out from the last added to the first, so InList ends up at
            ' the top and Result lowest among the Top-docked ones.
            Controls.AddRange(New Control() {Result, OutList, YIn, XIn, InList, bTransform})
            Me.Text = If(Sys.Setup = "DK", "Transformér koordinater", "Transform coordinates")
            ProjectionList = New ProjectionList(GlobalSettings.cFormPage.DB.Connect)
            ' Each list gets its own copy of the projections; if both were bound to one list
            ' instance, choosing in one drop-down would move the other's selection too.
            InList.DataSource = New List(Of Projection)(ProjectionList.Projections)
            OutList.DataSource = New List(Of Projection)(ProjectionList.Projections)
            For Each List In {InList, OutList}
                List.DisplayMember = "Projection"
                List.ValueMember = "Epsg"
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bTransform_Click(sender As Object, e As EventArgs) Handles bTransform.Click
        Try
            Dim X, Y As Double
            Dim ErrMessage As String = ""
            ' CInt and CDbl throw on an empty or non-numeric box, and the catch shows that in a
            ' message box rather than in Result.
            Dim Transformation As New Transformation(ProjectionList, CInt(OutList.SelectedValue), Sys.Path)
            ' X and Y receive the transformed pair through the call's parameters, and ErrMessage
            ' receives the reason when it returns False.
            If Transformation.Transform(CInt(InList.SelectedValue), CDbl(XIn.Text), CDbl(YIn.Text), 0, X, Y, 0, ErrMessage) Then
                Result.Text = X.ToString & "  " & Y.ToString
            Else
                Result.Text = ErrMessage
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
