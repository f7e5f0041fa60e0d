Imports MetaDataUtilities2.DB
Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports GISUtilitiesForms2

Public Class FormTester2
  Private DB As MetaDataUtilities2.DB
  Private ConnectData As String

  Private Loading As Boolean

  Public Sub New()
    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Private Sub FormTester2_Load(sender As Object, e As EventArgs) Handles Me.Load
    Dim DBName As String = ""
    Dim UserName As String = ""
    Try

    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Handles works only because bUpdate is declared WithEvents in the designer part; renaming it
  ''' there breaks the binding.
  ''' </summary>
  Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click

  End Sub
End Class
