' Holds the fields and disposal logic of a Telerik RadForm: three buttons wired for event
' handling, public fields that callers set for database access and interaction, and private fields
' for point, surface, model and projection data. Dispose releases designer components before the
' base form.
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these buttons' events through Handles clauses.
    ''' </summary>
    Friend WithEvents bWriteValuesToModelLayers As Telerik.WinControls.UI.RadButton
    Friend WithEvents bClearCellLayers As Telerik.WinControls.UI.RadButton
    Friend WithEvents bWriteValuesToActiveSections As Telerik.WinControls.UI.RadButton

    'Loading
    Public DB As MetaDataUtilities2.DB
    Public ConnectData As String
    Public ConnectDraw As String

    'Data
    Dim Project As PointUtilities.Project
    ''' <summary>
    ''' Class-level Dim fields are private to the form and stay Nothing until assigned.
    ''' </summary>
    Dim Area As PointUtilities.Area
    Dim Alignment As PointUtilities.Alignment
    Dim Section As PointUtilities.Section
    Dim Selection As PointUtilities.Selection
    Dim Surface As PointUtilities.Surface
    Dim SurfaceLayer As PointUtilities.SurfaceLayer
    Dim Model As PointUtilities.Model
    Dim ModelBlock As PointUtilities.ModelBlock
    Dim ProjectionList As ProjectionUtilities.ProjectionList
    Dim Projections As List(Of ProjectionUtilities.Projection)
    Dim PointDataSet As PointUtilities.PointDataSet
    Dim ProjectId As Guid
    Dim SectionId As Guid
    Dim SurfaceId As Guid

    'Interaction
    Public DSet As DataSet
    Public FormMain As FormMain

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
