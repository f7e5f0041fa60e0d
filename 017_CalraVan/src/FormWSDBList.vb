' Lets a user pick a database from the list a web service returns, then writes the choice back
' into the FormDBLink the form was opened from. The constructor copies the link fields and
' resolves the service address. It sets Windows credentials when needed, loads the list into a
' read-only, sortable grid and then applies captions. Select turns the current row into a
' WS/DBShort/DBType connect string on FormDBLink, while Cancel only closes; both close the dock
' host when the form sits in one. Option Compare Text makes = and <> string tests here
' case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports DBUtilities
Imports Utilities

Public Class FormWSDBList

  Public FormDBLink As FormDBLink

  ''' <summary>
  ''' Service URL as left by dbMisc.GetWS; it becomes the web service address and is reused on
  ''' Select to build the connect string.
  ''' </summary>
  Private WS As String
  Private DBShort As String
  Private DBType As String
  Private DBConnect As String
  Private DBUsername As String
  Private DBPassword As String

  Public Sub New(ByVal FormDBLink As FormDBLink)
    Try
      InitializeComponent()

      Me.TopMost = True

      'Init
      Me.FormDBLink = FormDBLink
      DBShort = Me.FormDBLink.DBShort.Text
      DBConnect = Me.FormDBLink.DBConnect.Text
      DBUsername = Me.FormDBLink.DBUsername.Text
      DBPassword = Me.FormDBLink.DBPassword.Text

      Dim ds As New DataSet

      ' Contains is a case-sensitive method that Option Compare Text does not affect, so only
      ' exact lower-case endings count; any other address gets /service.asmx appended.
      If Not (DBConnect.Contains("/service.asmx") Or DBConnect.Contains("/geoservice.asmx")) Then DBConnect += "/service.asmx"
      dbMisc.GetWS(DBConnect, WS, DBShort, DBUsername, DBPassword, "", "")
      Dim WebService As New wwwDBServer.Service
      WebService.Url = WS

      'Bruger Windows Authentifikation
      If Not DBUsername Is Nothing AndAlso DBUsername.Contains("\") Then
        Dim P() As String = DBUsername.Split("\")
        Dim DBDomain As String = P(0)
        Dim DBU As String = P(1)

        WebService.Credentials = New System.Net.NetworkCredential(DBU, DBPassword, DBDomain)
      End If

      'Hent DataSet
      ds = WebService.GetDBList

      ' Only the first table is bound, and the column settings below expect DBShort, DBType and
      ' Descr in it; a missing column throws and is shown by the MsgBox.
      RadGridDBList.DataSource = ds.Tables(0)

      'Grid 
      RadGridDBList.AllowAddNewRow = False           'Mulighed tilføje data i griddet
      RadGridDBList.AllowColumnReorder = False        'Mulighed for reorganisere data i griddet
      RadGridDBList.AllowDeleteRow = False            'Mulighed for at slette data i griddet
      RadGridDBList.MultiSelect = False
      RadGridDBList.EnableGrouping = False            'Mulighed for gruppering af data
      RadGridDBList.EnableSorting = True              'Mulighed for sortering af data


      RadGridDBList.Columns("DBShort").MinWidth = 180
      RadGridDBList.Columns("DBShort").MaxWidth = 180
      RadGridDBList.Columns("DBType").MinWidth = 100
      RadGridDBList.Columns("DBType").MaxWidth = 100
      RadGridDBList.Columns("Descr").MinWidth = 160
      RadGridDBList.Columns("Descr").MaxWidth = 160

      RadGridDBList.MasterTemplate.EnableSorting = True
      RadGridDBList.SortDescriptors.Add("DBShort", ListSortDirection.Ascending)

      ' Must run after binding, because it sets headers on the bound columns.
      WSDBListLanguage()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub WSDBListLanguage()
    Try
      ' Any failure in here, such as a missing column, is silently ignored.
      If sys.Setup = "DK" Then
        Me.Text = "Database Liste"
        RadGridDBList.Columns("DBShort").HeaderText = "Database"
        RadGridDBList.Columns("DBType").HeaderText = "Type"
        RadGridDBList.Columns("Descr").HeaderText = "Beskrivelse"

        bSelect.Text = "Vælg"
        bCancel.Text = "Fortryd"
      Else
        Me.Text = "Database List"
        RadGridDBList.Columns("DBShort").HeaderText = "Database"
        RadGridDBList.Columns("DBType").HeaderText = "Type"
        RadGridDBList.Columns("Descr").HeaderText = "Description"

        bSelect.Text = "Select"
        bCancel.Text = "Cancel"
      End If
    Catch ex As Exception
    End Try
  End Sub

  Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
    If IsNothing(Me.Parent) Then Me.Close() Else DirectCast(Me.Parent, DockWindow).Close()
  End Sub

  Private Sub bSelect_Click(sender As Object, e As EventArgs) Handles bSelect.Click
    Try
      ' With no current row the click does nothing and the form stays open.
      If Not IsNothing(RadGridDBList.CurrentRow) Then
        Dim row As DataRow = TryCast(RadGridDBList.CurrentRow.DataBoundItem, DataRowView).Row
        ' This local DBShort shadows the field of the same name.
        Dim DBShort As String = nz(row("DBShort"), "")
        DBType = nz(row("DBType"), "SQL Server")

        ' A database name already typed in FormDBLink is kept.
        If FormDBLink.DBShort.Text = "" Then FormDBLink.DBShort.Text = DBShort
        ' For example, WS X, DBShort Main and DBType SQL Server give WS="X" DBShort="Main"
        ' DBType="SQL Server".
        FormDBLink.DBConnect.Text = "WS=""" & WS & """ DBShort=""" & DBShort & """ DBType=""" & DBType & """"

        If IsNothing(Me.Parent) Then Me.Close() Else DirectCast(Me.Parent, DockWindow).Close()
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

End Class
