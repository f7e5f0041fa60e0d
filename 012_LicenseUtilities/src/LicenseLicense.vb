' Maps rows of a license data set onto two editable objects, User and Version, and writes changes
' back to the same rows. Each object keeps its source DataRow; the constructor copies the columns
' into properties through Load, callers change the properties, and UpdateRow writes them back to
' those columns. User also takes its owning Company, builds Installation objects from related
' child rows, and can save through the company's data set. User.LAUser sends the user's mail,
' username and password as a form POST to a helpdesk customer API. Most methods catch exceptions
' and show them in a message box instead of passing them on.
Imports System.Net.Http
Imports Utilities.Strings

Public Class User
    Public Property CompanyId As Guid
    Public Property UserId As Guid
    Public Property CompanyUser As String
    Public Property AddressUser As String
    Public Property CVRUser As String
    Public Property EANUser As String
    Public Property Username As String
    Public Property Name As String
    Public Property Mail As String
    Public Property Password As String

    Public Property Active As Boolean

    ''' <summary>
    ''' Supplies LicenseDataSet, which the constructor checks for an installations table and which
    ''' Save persists.
    ''' </summary>
    Public Company As Company
    Public Installation As List(Of Installation)
    Public DataRow As DataRow
    ''' <summary>
    ''' Created with the object, so it is an empty list rather than Nothing when no installations
    ''' table exists or the loop fails.
    ''' </summary>
    Public Installations As New List(Of Installation)

    Public Sub New(Company As Company, DataRow As DataRow)
        Try
            Me.Company = Company
            Me.DataRow = DataRow

            ' Load catches its own exceptions, so a bad column does not stop the installation rows
            ' below from being read.
            Load(DataRow)

            ' Child rows are followed only when the installations table exists; otherwise
            ' Installations stays empty.
            If Not IsNothing(Me.Company.LicenseDataSet.InstallationsDataTab) Then
                For Each row As DataRow In DataRow.GetChildRows("UserInstallations")
                    Installations.Add(New Installation(Me, row))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Username, Name and Mail are trimmed but the company fields and Password are not, so a round
    ''' trip through UpdateRow can strip surrounding spaces from those three columns only.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)

        Dim DocMsg As String = ""

        Try

            CompanyId = nz(DataRow("CompanyId"), Guid.Empty)
            UserId = nz(DataRow("UserId"), Guid.Empty)

            CompanyUser = nz(DataRow("CompanyUser"), "")
            AddressUser = nz(DataRow("AddressUser"), "")
            CVRUser = nz(DataRow("CVRUser"), "")
            EANUser = nz(DataRow("EANUser"), "")

            Username = Trim(nz(DataRow("Username"), ""))
            Name = Trim(nz(DataRow("Name"), ""))
            Mail = Trim(nz(DataRow("Mail"), ""))
            Password = nz(DataRow("Password"), "")

            Active = nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Writes each property to the same column Load read it from, with the same fallback values;
    ''' Active is written directly.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow("CompanyId") = nulv(CompanyId, Guid.Empty)
            DataRow("UserId") = nulv(UserId, Guid.Empty)
            DataRow("CompanyUser") = nulv(CompanyUser, "")
            DataRow("AddressUser") = nulv(AddressUser, "")
            DataRow("CVRUser") = nulv(CVRUser, "")
            DataRow("EANUser") = nulv(EANUser, "")
            DataRow("Username") = nulv(Username, "")
            DataRow("Name") = nulv(Name, "")
            DataRow("Mail") = nulv(Mail, "")
            DataRow("Password") = nulv(Password, "")
            DataRow("Active") = Active


        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    Public Sub Save()
        ' The row must be updated first, or the data set would save the values from before the
        ' edits.
        UpdateRow()
        Company.LicenseDataSet.Save()
    End Sub

    Public Sub Delete()

        Try
            ' In ADO.NET this only marks the row for deletion (or drops an unsaved new row);
            ' nothing is persisted until the data set is saved.
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' LadeskUser
    ''' </summary>
    Public Sub LAUser()
        Try
            Dim client As New System.Net.Http.HttpClient()
            client.BaseAddress = New Uri("https://helpdesk.example")
            Dim url As String = "api/customers"

            ' Opret en ordbog til at indsamle formularfelter
            Dim formFields As New Dictionary(Of String, String)
            formFields.Add("apikey", "YOUR_API_KEY")
            formFields.Add("email", Me.Mail)
            formFields.Add("phone", "12345678")
            formFields.Add("name", Me.Username)
            formFields.Add("role", "R")
            formFields.Add("password", Me.Password)
            formFields.Add("customfields", "")
            formFields.Add("uniquefields", "")
            formFields.Add("note", "Firma: privat")
            formFields.Add("send_registration_mail", "Y")

            ' Konverter ordbogen til en almindelig tekststreng
            Dim formContent As String = ""
            For Each pair As KeyValuePair(Of String, String) In formFields
                ' Values are URL-encoded but keys are not; for example, name "Jo Ann" and email
                ' "a@b" become "name=Jo+Ann&email=a%40b" after the trailing ampersand is trimmed.
                formContent &= pair.Key & "=" & System.Net.WebUtility.UrlEncode(pair.Value) & "&"
            Next
            formContent = formContent.TrimEnd("&"c)

            ' Opret en HttpContent-objekt til POST-anmodningen
            Dim content As HttpContent = New StringContent(formContent, System.Text.Encoding.UTF8, "application/x-www-form-urlencoded")

            ' Result blocks the calling thread until the POST completes.
            Dim response As HttpResponseMessage = client.PostAsync(url, content).Result

            Try
                response.EnsureSuccessStatusCode()

            Catch ex As Exception

            End Try

            If response.IsSuccessStatusCode Then

                ' Hent indholdet på svaret og parse det som JSON-array

                Dim jsonData As String = "[" & response.Content.ReadAsStringAsync().Result & "]"

                ' Wrapping the body in brackets lets a single JSON object parse as a one-element
                ' array; each item must hold a "response" object with name and contactid.
                Dim jsonArray As Object = Newtonsoft.Json.Linq.JArray.Parse(jsonData)

                ' Loop gennem arrayet og udskriv brugeroplysninger
                For Each item As Object In jsonArray
                    ' Item is Object, so these lookups are late-bound and resolved at run time.
                    Debug.Print("Brugeren '" + item.item("response").item("name").ToString() + "' oprettet med contactid=" + item.item("response").item("contactid").ToString())
                Next
            Else
                MsgBox("Fejl ved kald af: helpdesk.example" & vbCrLf & vbCrLf & response.ToString)

            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

End Class

''' <summary>
''' Holds one version record with the same load, update and delete pattern as User, but without a
''' parent object.
''' </summary>
Public Class Version
    Public Property VersionId As Guid
    Public Property VersionNo As Integer
    Public Property Version As String
    Public Property ReleaseDate As Date

    Public DataRow As DataRow

    Public Sub New(DataRow As DataRow)
        Try
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)

        Dim DocMsg As String = ""

        Try

            VersionId = nz(DataRow("VersionId"), Guid.Empty)
            ' The fallbacks -999 and 1/1/1900 mark missing values; UpdateRow passes the same
            ' values back, so Load and UpdateRow stay consistent.
            VersionNo = nz(DataRow("VersionNo"), -999)
            ' Qualified with Me because the property has the same name as the class.
            Me.Version = nz(DataRow("Version"), "")
            ReleaseDate = nz(DataRow("ReleaseDate"), #1/1/1900#)

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    Public Sub UpdateRow()

        Try

            DataRow("VersionId") = nulv(VersionId, Guid.Empty)
            DataRow("VersionNo") = nulv(VersionNo, -999)
            DataRow("Version") = nulv(Me.Version, "")
            DataRow("ReleaseDate") = nulv(ReleaseDate, #1/1/1900#)

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Only copies properties into the row; saving the data set is left to the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
    End Sub

    Public Sub Delete()

        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

End Class
