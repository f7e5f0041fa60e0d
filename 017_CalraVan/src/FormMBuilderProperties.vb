Option Compare Text
Imports Telerik.WinControls.UI
''' <summary>
''' Camera settings of a model builder: the active viewport's camera in a property grid; a changed
''' value redraws the model. Opened by FormMBuilder.CameraSettings as a floating panel.
''' </summary>
Public Class FormMBuilderProperties
    Inherits RadForm

    Private FormMBuilder As FormMBuilder
    Private WithEvents PropertyGrid As New RadPropertyGrid With {.Dock = DockStyle.Fill}

    Sub New(ByVal FormMBuilder As FormMBuilder)
        Try
            Me.FormMBuilder = FormMBuilder
            Controls.Add(PropertyGrid)
            Me.Text = If(GlobalSettings.sys.Setup = "DK", "Kamera", "Camera")
            PropertyGrid.SelectedObject = FormMBuilder.ViewportLayout1.Viewports(0).Camera
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub PropertyGrid_PropertyValueChanged(sender As Object, e As PropertyGridItemValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        FormMBuilder.ViewportLayout1.Invalidate()
    End Sub
End Class
