' Form class holding the designer-managed component container, a Dispose override and fields that
' keep state between calls: database and drawing objects, printing and grid scale settings, layout
' flags, integer action and status codes, and point and scale values. With no initializers,
' numeric fields start at zero, Booleans at False and references at Nothing until assigned.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports ChartUtilities2
Imports System.Web
Imports SystemUtilities2
Imports DrawUtilities2
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' The container is disposed only on explicit disposal, not during finalization, and
            ' the Nothing check covers a form that never created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sys As SystemUtilities2.sysDefinition
    Public DB As MetaDataUtilities2.DB
    Public ConnectData As String
    Public Filename As String
    Public Setup As String
    Public Draw As DrawUtilities2.Draw
    Public DrawGDI As DrawUtilities2.DrawGDI

    Public Printer As String
    Public VertScale As Double
    Public VertMajorGridInterval As Single
    Public VertMinorGridInterval As Single
    Public HorzScale As Double
    Public HorzMajorGridInterval As Single
    Public HorzMinorGridInterval As Single
    Public AutoArrangeDistance As Single
    Public AutoArrange As Boolean
    Public DisplayMap As Boolean
    Public BlackAndWhite As Boolean
    Public MultiPageView As Boolean

    Public cAction As Integer
    Public cStatus As Integer

    Private c As Point
    Private c0 As Point
    Private c1 As Point
    Private c2 As Point
    Private dx As Integer
    Private dy As Integer
    Private dx1 As Integer
    Private dy1 As Integer
    Private sc As Single
    Private scx As Single
    Private scy As Single
    Private p0 As Point
    Private p1 As Point
    Private p2 As Point
    Private uTime As DateTime
    Public FormParameters As FormParameters

    Private GridGroupsExpandedCount As Integer

#Region "Event"

#End Region
End Class
