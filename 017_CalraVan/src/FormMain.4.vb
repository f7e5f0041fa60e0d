' Declares two public RadMenuItem fields on the FormMain ribbon form. Because they are declared
' WithEvents, any FormMain method can handle their events through a Handles clause without wiring
' them up by hand.
#Region "Imports"

Imports System.Runtime.InteropServices.WindowsRuntime
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DBUtilities
Imports Jupiter
Imports Jupiter.ImportExport
Imports LicenseUtilities
Imports LogUtilities
Imports MailUtilities3
Imports MapUtilities2
Imports MarkerUtilities
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Win32
Imports NetTopologySuite
Imports NetTopologySuite.Geometries
Imports PivotUtilities
Imports PointUtilities
Imports ProjectionUtilities
Imports Telerik.Data.Expressions
Imports Telerik.Windows.Data
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.RichTextBoxUI
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Commands.Export
Imports Telerik.WinControls.UI.Localization
Imports ReportUtilities2
Imports MBuilderUtilities
Imports Telerik.WinControls.UI.Grouping
Imports Telerik.WinControls.UI.Export
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports SystemUtilities2
Imports JupiterUtilities3
Imports Utilities
Imports GISUtilities2
Imports ImportUtilities2
Imports SharpMap.Data.Providers
Imports System.Security.Policy
Imports System.Net.WebRequestMethods
Imports System.Diagnostics.Eventing
Imports Telerik.WinControls.UI.Calendar
Imports SQLUtilities
Imports System.Diagnostics.Tracing
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.Docking
Imports DrawUtilities2
Imports QuickImportUtilities
Imports Telerik.WinControls.RichTextEditor.UI

#End Region

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region "Fields"

    ''' <summary>
    ''' Because the field is WithEvents, assigning a different item to it moves every Handles-bound
    ''' handler to the new item. Setting it to Nothing leaves those handlers unattached. Being
    ''' Public, code outside the form can also replace the item.
    ''' </summary>
    Public WithEvents DrawingSinglePageViewMenuItem As RadMenuItem
    ''' <summary>
    ''' This field is Nothing until something assigns it, so no Handles-bound handler runs before an
    ''' item is stored here.
    ''' </summary>
    Public WithEvents DrawingMultiPageViewMenuItem As RadMenuItem

#End Region

End Class
