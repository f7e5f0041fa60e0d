' Opens a client channel to a web service, either directly at an address from appSettings or after
' a WS-Trust sign-in. The public GetPCJupiterXLService10 checks the user input and picks test or
' production endpoints. Once a fixed switch-over time has passed, it also picks the "OCES3"
' identities. It loads the client certificate and gets a token, either by user name and password
' or, for a value of the form URL|identifier, through a Windows-authenticated token from that
' identity provider that is then exchanged. The private overload builds the binding, pins the
' service certificate and creates the channel with the token. Failures return Nothing and put a
' message in ErrMessage.
Imports System.IdentityModel.Tokens
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports Microsoft.IdentityModel.Protocols.WSTrust

Public Class DMP2

    ''' <summary>
    ''' Token used for the channel. The public method sets it to Nothing before each sign-in, so a
    ''' call that gets that far always requests a new token rather than reusing an older one.
    ''' </summary>
    Private Shared dmpTokenPCJupiter As SecurityToken

    Public Shared PCJupiterChannel As PCJupiterXLProd.PCJupiterXLChannel


    ''' <summary>
    ''' Service endpoints for test and production. The Uri also keys the pinned service certificate
    ''' in the private overload, and the address is passed to each token request.
    ''' </summary>
    Private Shared ServiceAddressGeusPCJupiterXLTest As New EndpointAddress(New Uri("http://geusjuptest.geus.dk/miljoeportal.pcjupiterxl.1.0/PCJupiterXL"),
                                                                         New DnsEndpointIdentity("geusjuptest-encryption.dk"))

    Private Shared ServiceAddressGeusPCJupiterXLProd As New EndpointAddress(New Uri("http://data.geus.dk/miljoeportal.pcjupiterxl.1.0/PCJupiterXL"),
                                                                           New DnsEndpointIdentity("geuswebs-encryption"))

    ''' <summary>
    ''' User-name STS endpoint for test. The OCES3 variant has the same URI and differs only in the
    ''' expected DNS identity, so the switch-over changes which identity the STS must present, not
    ''' where requests go.
    ''' </summary>
    Private Shared StsAddressUserNameTest As New EndpointAddress(New Uri("http://log-in.test.miljoeportal.dk/runtime/services/trust/14/username"),
                                                                 New DnsEndpointIdentity("log-in.test.miljoeportal.dk signing"))

    Private Shared StsAddressUserNameTestOCES3 As New EndpointAddress(New Uri("http://log-in.test.miljoeportal.dk/runtime/services/trust/14/username"),
                                                                     EndpointIdentity.CreateDnsIdentity("OCES3"))

    ''' <summary>
    ''' The production pair is built the same way as the test pair.
    ''' </summary>
    Private Shared StsAddressUserNameProd As New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/username"),
                                                                  New DnsEndpointIdentity("log-in.miljoeportal.dk signing"))
    Private Shared StsAddressUserNameProdOCES3 As New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/username"),
                                                                     EndpointIdentity.CreateDnsIdentity("OCES3"))


    ''' <summary>
    ''' Returns a ready channel or Nothing. A UserName such as "user1" takes the user-name route
    ''' with Password. A value starting with "http" must hold "|" and is split into an
    ''' identity-provider URL and the DNS identity expected from it, and Password is then ignored.
    ''' On success ErrMessage ends empty, because the private overload clears it again.
    ''' </summary>
    Public Shared Function GetPCJupiterXLService10(ByVal UserName As String, ByVal Password As String, ByVal UseTestServices As Boolean,
                                                    ByRef ErrMessage As String) As PCJupiterXLProd.PCJupiterXLChannel

        Try
            ' Nov2025 chan  til OC3 20-11-2025 16:00:00
            Dim UseOCES3 As Boolean
            Dim SwitchToOCES3 As DateTime

            ' Test switches to the OCES3 identities earlier than production. The digits-only
            ' format reads the same whatever culture the Nothing provider resolves to.
            If UseTestServices Then
                SwitchToOCES3 = DateTime.ParseExact("202511201600", "yyyyMMddHHmm", Nothing)
            Else
                SwitchToOCES3 = DateTime.ParseExact("202512101600", "yyyyMMddHHmm", Nothing)
            End If

            ' The comparison uses local Now, so the machine's local clock decides. Because the
            ' test is strictly greater, the old identities are still used at exactly the
            ' switch-over minute.
            If (Now > SwitchToOCES3) Then
                UseOCES3 = True
            Else
                UseOCES3 = False
            End If

            ErrMessage = ""
            ' Checked before any configuration or network access. A Nothing UserName also equals
            ' "" in Visual Basic string comparison and is refused here.
            If UserName = "" Then
                ErrMessage = "Der skal angives brugernavn eller vælges partnerorganisation før der kan logges på Jupiter."
                Return Nothing
            End If
            ' A provider value without "|" is refused here, so the later Split always has a
            ' separator to work on.
            If (Left(UserName, 4) = "http") And (InStr(UserName, "|") = 0) Then
                ErrMessage = "Den angivne identityprovider '" & UserName & "' skal indeholde både en PartnerUrl og en PartnerIdentifier."
                Return Nothing
            End If

            ' An address for the service in the program's settings (appSettings PCJupiterXLUrl, or
            ' PCJupiterXLTestUrl for the test service) is called as it stands, without the sign-in.
            Dim SettingUrl As String = System.Configuration.ConfigurationManager.AppSettings.Get(If(UseTestServices, "PCJupiterXLTestUrl", "PCJupiterXLUrl"))
            ' The shortcut uses a plain BasicHttpBinding with the receive limit at
            ' Integer.MaxValue bytes and no token or certificates. The user-name checks above
            ' still run first, so even this route needs a non-empty UserName.
            If Not String.IsNullOrEmpty(SettingUrl) Then
                Return New ChannelFactory(Of PCJupiterXLProd.PCJupiterXLChannel)(New BasicHttpBinding With {.MaxReceivedMessageSize = 2147483647}, New EndpointAddress(SettingUrl)).CreateChannel()
            End If

            dmpTokenPCJupiter = Nothing

            If (dmpTokenPCJupiter IsNot Nothing) Then
                If (dmpTokenPCJupiter.ValidTo < DateTime.UtcNow) Then dmpTokenPCJupiter = Nothing
            End If

            If (dmpTokenPCJupiter Is Nothing) Then

                Dim clientCredentialsOutService As System.Security.Cryptography.X509Certificates.X509Certificate2

                ' One of four appSettings keys is chosen by test/production and OCES3. The
                ' certificate is used by both sign-in routes below.
                If (UseTestServices) Then
                    If (UseOCES3) Then
                        clientCredentialsOutService = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64TestOCES3", ErrMessage)
                    Else
                        clientCredentialsOutService = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64Test", ErrMessage)
                    End If

                Else
                    If (UseOCES3) Then
                        clientCredentialsOutService = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64ProdOCES3", ErrMessage)
                    Else
                        clientCredentialsOutService = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64Prod", ErrMessage)
                    End If
                End If
                ' The loader already wrote the exception text to ErrMessage; it is replaced here
                ' by a short Danish message.
                If (clientCredentialsOutService Is Nothing) Then
                    ErrMessage = "Fejl ved indlæsning af Miljøportal certifikat"
                    Return Nothing
                End If

                ' Provider route: the value names an identity provider instead of a user.
                If Left(UserName, 4) = "http" Then
                    Dim UserID As String
                    Dim UserUrl As String
                    Dim tekst() As String

                    ' "url|id" splits into two parts: the provider URL and the identifier that
                    ' becomes its expected DNS identity.
                    tekst = Split(UserName, "|")
                    If tekst.Length = 2 Then
                        UserUrl = tekst(0)
                        UserID = tekst(1)
                    End If

                    ' Herefter svarer det næsten til admin brugeren

                    ' to connect to the arbitrary STS, first use the Windows STS to get a token that is used authenticate the arbitrary STS request
                    Dim Adress1 As New EndpointAddress(New Uri(UserUrl), EndpointIdentity.CreateDnsIdentity(UserID))

                    ' Two steps follow. First a token comes from the provider via Windows
                    ' authentication. That token is then presented at the issued-token endpoint,
                    ' together with the client certificate, to get the token used for the service.
                    ' Each step has its own error message, so the failing step can be told apart.
                    Dim dmpTokenLocal As SecurityToken = Nothing

                    If (UseTestServices) Then
                        Dim WSTrust13Format As EndpointAddress
                        ' With OCES3 only the expected DNS identity of the trust endpoint changes;
                        ' its URI is the same either way.
                        If (UseOCES3) Then
                            WSTrust13Format = New EndpointAddress(New Uri("https://log-in.test.miljoeportal.dk/runtime/services/trust/"), EndpointIdentity.CreateDnsIdentity("OCES3"))
                        Else
                            WSTrust13Format = New EndpointAddress(New Uri("https://log-in.test.miljoeportal.dk/runtime/services/trust/"), EndpointIdentity.CreateDnsIdentity("https://log-in.test.miljoeportal.dk/runtime/services/trust/"))
                        End If
                        ' Issued-token endpoint where the provider's token is exchanged.
                        Dim Adress3 As New EndpointAddress(New Uri("http://log-in.test.miljoeportal.dk/runtime/services/trust/14/issuedtokensymmetricbasic256sha256"), EndpointIdentity.CreateDnsIdentity("log-in.test.miljoeportal.dk signing"))

                        dmpTokenLocal = WsTrustClient.RequestSecurityTokenWithWindowsAuth(Adress1, WSTrust13Format, ErrMessage, Nothing, Nothing)
                        If dmpTokenLocal Is Nothing Then
                            ErrMessage = "Kunne ikke logge på Miljøportalen med den valgte identityprovider."
                            Return Nothing
                        End If
                        dmpTokenPCJupiter = WsTrustClient.RequestSecurityTokenWithIssuedTokenAuth(Adress3, ServiceAddressGeusPCJupiterXLTest, Adress1, dmpTokenLocal, clientCredentialsOutService, ErrMessage)
                    Else
                        ' Production counterpart of the test branch, with the same OCES3 rule for
                        ' the trust endpoint's identity.
                        Dim Adress1o As EndpointAddress
                        If (UseOCES3) Then
                            Adress1o = New EndpointAddress(New Uri("https://log-in.miljoeportal.dk/runtime/services/trust"), EndpointIdentity.CreateDnsIdentity("OCES3"))
                        Else
                            Adress1o = New EndpointAddress(New Uri("https://log-in.miljoeportal.dk/runtime/services/trust"), EndpointIdentity.CreateDnsIdentity("https://log-in.miljoeportal.dk/runtime/services/trust"))
                        End If
                        Dim Adress3 As New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/issuedtokensymmetricbasic256sha256"), EndpointIdentity.CreateDnsIdentity("log-in.miljoeportal.dk signing"))

                        dmpTokenLocal = WsTrustClient.RequestSecurityTokenWithWindowsAuth(Adress1, Adress1o, ErrMessage, Nothing, Nothing)
                        If dmpTokenLocal Is Nothing Then
                            ErrMessage = "Kunne ikke logge på Miljøportalen med den valgte identityprovider."
                            Return Nothing
                        End If
                        dmpTokenPCJupiter = WsTrustClient.RequestSecurityTokenWithIssuedTokenAuth(Adress3, ServiceAddressGeusPCJupiterXLProd, Adress1, dmpTokenLocal, clientCredentialsOutService, ErrMessage)
                    End If

                    ' Only the exchange step can leave this Nothing here, since a failed first
                    ' step has already returned.
                    If dmpTokenPCJupiter Is Nothing Then
                        ErrMessage = "Kunne ikke logge på Miljøportalen med den valgte identityprovider (kunne ikke veksle lokalt token til DMP token)."
                        Return Nothing
                    End If

                Else

                    ' User name and password go to the user-name STS for test/production and
                    ' OCES3, together with the client certificate and the service address.
                    If (UseTestServices) Then
                        If (UseOCES3) Then
                            dmpTokenPCJupiter = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameTestOCES3, clientCredentialsOutService, ServiceAddressGeusPCJupiterXLTest, UserName, Password, ErrMessage, Nothing)
                        Else
                            dmpTokenPCJupiter = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameTest, clientCredentialsOutService, ServiceAddressGeusPCJupiterXLTest, UserName, Password, ErrMessage, Nothing)
                        End If
                    Else
                        If (UseOCES3) Then
                            dmpTokenPCJupiter = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameProdOCES3, clientCredentialsOutService, ServiceAddressGeusPCJupiterXLProd, UserName, Password, ErrMessage, Nothing)
                        Else
                            dmpTokenPCJupiter = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameProd, clientCredentialsOutService, ServiceAddressGeusPCJupiterXLProd, UserName, Password, ErrMessage, Nothing)
                        End If
                    End If
                    If dmpTokenPCJupiter Is Nothing Then
                        ' Keeps the STS's own text on a new line after the line naming the user.
                        ErrMessage = "Kunne ikke hente DMP Token for bruger '" & UserName & "'" & vbCrLf & ErrMessage
                        Return Nothing
                    End If
                End If
            End If
            If (dmpTokenPCJupiter Is Nothing) Then Return Nothing

            ' The private overload repeats the OCES3 time check on its own before building the
            ' binding.
            Return GetPCJupiterXLService10(dmpTokenPCJupiter, UseTestServices, ErrMessage)
        Catch ex As Exception
            ' ex.ToString gives the type, message and stack trace, and all of it ends up in
            ' ErrMessage.
            ErrMessage = ex.ToString()
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds the channel for a token already obtained. The binding is derived from the STS binding
    ''' and the user-name STS address for test/production and OCES3, whichever route produced the
    ''' token. ErrMessage is cleared at the start, so it is empty on success. dmpToken is ByRef but
    ''' not reassigned.
    ''' </summary>
    Private Shared Function GetPCJupiterXLService10(ByRef dmpToken As SecurityToken, ByVal UseTestServices As Boolean, ByRef ErrMessage As String) As PCJupiterXLProd.PCJupiterXLChannel
        Try
            ' Nov2025 chan  til OC3 20-11-2025 16:00:00
            Dim UseOCES3 As Boolean
            Dim SwitchToOCES3 As DateTime

            If UseTestServices Then
                SwitchToOCES3 = DateTime.ParseExact("202511201600", "yyyyMMddHHmm", Nothing)
            Else
                SwitchToOCES3 = DateTime.ParseExact("202512101600", "yyyyMMddHHmm", Nothing)
            End If

            If (Now > SwitchToOCES3) Then
                UseOCES3 = True
            Else
                UseOCES3 = False
            End If

            ErrMessage = ""

            Dim stsBinding As WS2007HttpBinding = WsTrustClient.GetStsBinding()
            Dim geusServiceBinding As WS2007FederationHttpBinding

            If (UseTestServices) Then
                If (UseOCES3) Then
                    geusServiceBinding = WsTrustClient.GetServiceBinding(stsBinding, False, StsAddressUserNameTestOCES3)
                Else
                    geusServiceBinding = WsTrustClient.GetServiceBinding(stsBinding, False, StsAddressUserNameTest)
                End If
            Else
                If (UseOCES3) Then
                    geusServiceBinding = WsTrustClient.GetServiceBinding(stsBinding, False, StsAddressUserNameProdOCES3)
                Else
                    geusServiceBinding = WsTrustClient.GetServiceBinding(stsBinding, False, StsAddressUserNameProd)
                End If
            End If

            ' Receive size and name-table limits go to Integer.MaxValue (2147483647) so large
            ' replies fit. They are set before this binding is passed on to build the custom
            ' binding.
            geusServiceBinding.MaxReceivedMessageSize = 2147483647
            geusServiceBinding.ReaderQuotas.MaxNameTableCharCount = Integer.MaxValue

            ' GEUS uses a DMP binding configured without secure conversation - Konfigurerer service binding og service channel factory
            Dim geusServiceCustomBinding As CustomBinding = WsTrustClient.CreateWsFederationBindingWithoutSecureConversation(geusServiceBinding)

            Dim geusServiceChannelFactory As ChannelFactory(Of PCJupiterXLProd.PCJupiterXLChannel)
            If (UseTestServices) Then
                geusServiceChannelFactory = New ChannelFactory(Of PCJupiterXLProd.PCJupiterXLChannel)(geusServiceCustomBinding, ServiceAddressGeusPCJupiterXLTest)
            Else
                geusServiceChannelFactory = New ChannelFactory(Of PCJupiterXLProd.PCJupiterXLChannel)(geusServiceCustomBinding, ServiceAddressGeusPCJupiterXLProd)
            End If

            ' The exception lands in the Catch below, so it surfaces as Nothing with the exception
            ' text in ErrMessage.
            If geusServiceChannelFactory.Credentials Is Nothing Then
                Throw New ApplicationException("ChannelFactory must have credentials")
            End If

            Dim externalServiceCertificate As System.Security.Cryptography.X509Certificates.X509Certificate2

            ' One key for test and one for production; unlike the client certificate, this choice
            ' does not depend on OCES3.
            If (UseTestServices) Then
                externalServiceCertificate = LoadX509CertificateFromConfigFile("GeusTestServiceCertificateBase64", ErrMessage)
            Else
                externalServiceCertificate = LoadX509CertificateFromConfigFile("GeusServiceCertificateBase64", ErrMessage)
            End If
            If (externalServiceCertificate Is Nothing) Then
                ErrMessage = "Fejl ved indlæsning af GEUS certifikat"
                Return Nothing
            End If

            ' Scoped to the endpoint URI, so this certificate is used only for messages to that
            ' address.
            If (UseTestServices) Then
                geusServiceChannelFactory.Credentials.ServiceCertificate.ScopedCertificates.Add(ServiceAddressGeusPCJupiterXLTest.Uri, externalServiceCertificate)
            Else
                geusServiceChannelFactory.Credentials.ServiceCertificate.ScopedCertificates.Add(ServiceAddressGeusPCJupiterXLProd.Uri, externalServiceCertificate)
            End If

            ' for publik server cert i msg
            geusServiceChannelFactory.Credentials.ServiceCertificate.Authentication.CertificateValidationMode = System.ServiceModel.Security.X509CertificateValidationMode.None
            geusServiceChannelFactory.Credentials.ServiceCertificate.Authentication.RevocationMode = System.Security.Cryptography.X509Certificates.X509RevocationMode.NoCheck

            ' Runs after the certificates are set and before the channel is created.
            ChannelFactoryOperations.ConfigureChannelFactory(geusServiceChannelFactory)

            ' Create the channel with the issued token
            Dim PCJupiterXLChannel As PCJupiterXLProd.PCJupiterXLChannel = geusServiceChannelFactory.CreateChannelWithIssuedToken(dmpToken)
            Return PCJupiterXLChannel
        Catch ex As Exception
            ErrMessage = ex.ToString()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads a Base64 certificate from appSettings. An empty or Nothing key, a missing or empty
    ''' setting, bad Base64 or unreadable certificate bytes all end in the Catch. That path returns
    ''' Nothing with the exception text in ErrMessage; ErrMessage is untouched on success.
    ''' </summary>
    Private Shared Function LoadX509CertificateFromConfigFile(ByVal configKey As String, ByRef ErrMessage As String) As System.Security.Cryptography.X509Certificates.X509Certificate2
        Try
            If configKey = "" Then Throw New ArgumentNullException("configKey")
            Dim certBase64 As String = System.Configuration.ConfigurationManager.AppSettings.[Get](configKey)
            If String.IsNullOrEmpty(certBase64) Then Throw New ArgumentException("Config key: " & configKey & " is empty")
            Dim clientCredentials As New System.Security.Cryptography.X509Certificates.X509Certificate2(Convert.FromBase64String(certBase64))
            Return clientCredentials
        Catch ex As Exception
            ErrMessage = ex.ToString()
            Return Nothing
        End Try
    End Function

End Class
