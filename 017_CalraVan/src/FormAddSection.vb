' Designer partial of a Telerik RadForm that releases its component container before the base form
' is disposed. It also declares the form-level state: system and metadata database handles, a
' connection string, a loading flag, point project, section and alignment objects, a point data
' set, a project id, map objects and a FormMap reference.
#Region "Imports"

Imports DBUtilities
Imports LogUtilities
Imports MapUtilities2
Imports MetaDataUtilities2
Imports PointUtilities
Imports SystemUtilities2
Imports Telerik.WinControls.UI
Imports GISUtilities2
Imports JupiterUtilities3
Imports Telerik.WinControls
Imports Utilities

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormAddSection
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only when disposing is True, meaning an explicit Dispose
            ' call rather than finalization, and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this runs in Finally, the base form is disposed even if releasing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Parameters"
    Dim Sys As SystemUtilities2.sysDefinition
    Dim DB As MetaDataUtilities2.DB
    Dim ConnectData As String
    Dim Loading As Boolean

    Dim PList As PointUtilities.ProjectList
    Dim Project As PointUtilities.Project
    Dim Section As PointUtilities.Section
    Dim Alignment As PointUtilities.Alignment
    Dim Alignments As List(Of PointUtilities.Alignment)

    Dim PointDataSet As PointUtilities.PointDataSet


    Dim ProjectId As Guid
    Dim Map As MapUtilities2.Map
    Dim MapProject As MapUtilities2.MapProject

    Dim FormMap As FormMap

#End Region

End Class
