' Gets a client channel to a groundwater write web service, in a test variant and a production
' variant, authenticated with a security token from a WS-Trust token service. Each public function
' first checks the login string. It then reuses the shared cached token for its environment until
' that token expires. Otherwise it requests a new token, either with user name and password or,
' when the login string starts with "http", through an identity provider whose token is then
' exchanged for a service token. The token goes to a private overload that builds the federation
' binding and channel factory, attaches the service certificate loaded from app settings, and
' creates the channel. Every failure returns Nothing and leaves a message in the ByRef ErrMessage
' argument.
Imports System.IdentityModel.Tokens
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Security
Imports Microsoft.IdentityModel.Protocols.WSTrust

''' <summary>
''' All members are Shared, so the cached tokens and endpoint addresses are process-wide and every
''' caller in the application uses the same instances.
''' </summary>
Public Class DMP
    ' Varighed for dmpToken er 5 min - cache det lokal og forny kun lokalt token når det udløber.
    Public Shared dmpTokenTest As SecurityToken
    ''' <summary>
    ''' Test and production tokens are cached separately, so logging on to one environment never
    ''' reuses or clears the other's token. A cached token serves every later call, whatever user
    ''' name is passed, until its ValidTo has passed.
    ''' </summary>
    Public Shared dmpTokenProd As SecurityToken

    ' Jupiter TEST services
    Private Shared ServiceAddressGeusTest As New EndpointAddress(New Uri("http://geusjuptest.geus.dk/jupiter.write.1.2.0/jupiterwrite.svc"),
                                                     New DnsEndpointIdentity("geusjuptest-encryption.dk"), New System.ServiceModel.Channels.AddressHeader() {})

    ''' <summary>
    ''' This test address is used both for the password logon and as the issuer address given to
    ''' GetServiceBinding when the channel binding is built. The binding uses it even when the token
    ''' came through an identity provider.
    ''' </summary>
    Private Shared StsAddressUserNameTest As New EndpointAddress(New Uri("http://log-in.test.miljoeportal.dk/runtime/services/trust/14/username"),
                                                 New DnsEndpointIdentity("log-in.test.miljoeportal.dk signing"), New System.ServiceModel.Channels.AddressHeader() {})
    ' OBS Alle klientnavne skal i further registres som Partner, ellers kan de ikke logge på ADFS via Domain Federation Trust (Via windows bruger)

    ' Jupiter PROD services
    Private Shared ServiceAddressGeusProd As New EndpointAddress(New Uri("http://webs.geus.dk/miljoeportal.groundwater.write.1.2.0/jupiterwrite.svc"),
                                                     New DnsEndpointIdentity("geuswebs-encryption"), New System.ServiceModel.Channels.AddressHeader() {})

    ''' <summary>
    ''' Production counterpart of the test user-name STS address, used in the same two ways by the
    ''' production functions.
    ''' </summary>
    Private Shared StsAddressUserNameProd As New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/username"),
                                                 New DnsEndpointIdentity("log-in.miljoeportal.dk signing"), New System.ServiceModel.Channels.AddressHeader() {})
    ' OBS Alle klientnavne skal i further registres som Partner, ellers kan de ikke logge på ADFS via Domain Federation Trust (Via windows bruger)


    '***************************************************************************************
    ' TEST Jupiter access with Username and Password - WS-Trust 1.3 and WS-Fed Passive 1.2 *
    '***************************************************************************************
    Public Shared Function GetJupiterServiceTest12(UserName As String, Password As String, ByRef ErrMessage As String) As JupiterWriteTest12.JupiterWrite
        ' Any exception below, including one from a malformed identity-provider URL, is caught at
        ' the end and returned as Nothing with the full exception text in ErrMessage.
        Try
            ' In Visual Basic a Nothing string compares equal to "", so a missing user name is
            ' rejected here as well.
            If UserName = "" Then
                ErrMessage = "Der skal angives brugernavn eller vælges identityprovider før der kan logges på Jupiter."
                Return Nothing
            End If

            ' A login string starting with "http" names an identity provider as
            ' PartnerUrl|PartnerIdentifier. One without any "|" is rejected before any certificate
            ' is loaded or any network call is made.
            If Left(UserName, 4) = "http" And InStr(UserName, "|") = 0 Then
                ErrMessage = "Den angivne identityprovider '" & UserName & "' skal indeholde både en PartnerUrl og en PartnerIdentifier."
                Return Nothing
            End If

            ' Expired tokens are dropped so that a new one is requested below. For example, a
            ' token with ValidTo 10:05 UTC is reused at 10:04 and discarded at 10:06. Both sides
            ' of the comparison are UTC.
            If (dmpTokenTest IsNot Nothing) AndAlso (dmpTokenTest.ValidTo < Date.UtcNow) Then
                dmpTokenTest = Nothing
            End If

            ' Get DMP token
            If (dmpTokenTest Is Nothing) Then
                ' The token-service certificate is loaded only when a new token is needed. On
                ' failure the loader puts the exception text in ErrMessage, which the generic
                ' message below then overwrites.
                Dim CertMiljoeportal As X509Certificate2 = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64Test", ErrMessage)
                If CertMiljoeportal Is Nothing Then
                    ErrMessage = "Fejl ved indlæsning af miljøportal certifikat"
                    Return Nothing
                End If

                ' The same prefix test as above picks the logon path: a string starting with
                ' "http" goes through the identity provider, and anything else is taken as a user
                ' name for the password logon.
                If Left(UserName, 4) = "http" Then
                    '*************************************
                    ' LogOn with Windows Identity Provider
                    '*************************************
                    Dim PartnerUrl As String = ""
                    Dim PartnerIdentifier As String = ""
                    Dim UserNameIdentityProvider() As String
                    UserNameIdentityProvider = Split(UserName, "|")
                    ' Only an exact two-part split fills the partner fields; for "httpX|Y" they
                    ' become "httpX" and "Y". With three or more parts they stay empty, so New
                    ' Uri("") below throws a UriFormatException, and the outer Catch returns its
                    ' text in ErrMessage.
                    If UserNameIdentityProvider.Length = 2 Then
                        PartnerUrl = UserNameIdentityProvider(0)
                        PartnerIdentifier = UserNameIdentityProvider(1)
                    End If
                    Dim EndpointAddressUNWindows1 As EndpointAddress = New EndpointAddress(New Uri(PartnerUrl), EndpointIdentity.CreateDnsIdentity(PartnerIdentifier), New System.ServiceModel.Channels.AddressHeader() {})
                    ' The second address is passed with the partner address to the first token
                    ' request. The third address is the endpoint that accepts an issued token,
                    ' used later for the exchange.
                    Dim EndpointAddressUNWindows2 As EndpointAddress = New EndpointAddress(New Uri("https://log-in.test.miljoeportal.dk/runtime/services/trust/"), EndpointIdentity.CreateDnsIdentity("https://log-in.test.miljoeportal.dk/runtime/services/trust/"), New System.ServiceModel.Channels.AddressHeader() {})
                    Dim EndpointAddressUNWindows3 As EndpointAddress = New EndpointAddress(New Uri("http://log-in.test.miljoeportal.dk/runtime/services/trust/14/issuedtokensymmetricbasic256sha256"), EndpointIdentity.CreateDnsIdentity("log-in.test.miljoeportal.dk signing"), New System.ServiceModel.Channels.AddressHeader() {})
                    Dim MiljoeportalToken As SecurityToken = Nothing
                    ' This is the first of two token requests. Its result is only an intermediate
                    ' token and is never stored in the shared cache.
                    MiljoeportalToken = WsTrustClient.RequestSecurityTokenWithWindowsAuth(EndpointAddressUNWindows1, EndpointAddressUNWindows2, ErrMessage, Nothing, Nothing)
                    If MiljoeportalToken Is Nothing Then
                        ErrMessage = "Kunne ikke logge på Miljøportalen med den valgte identityprovider."
                        Return Nothing
                    Else
                        ' Veksl lokalt token til DMP token
                        dmpTokenTest = WsTrustClient.RequestSecurityTokenWithIssuedTokenAuth(EndpointAddressUNWindows3, ServiceAddressGeusTest, EndpointAddressUNWindows1, MiljoeportalToken, CertMiljoeportal, ErrMessage)
                        If dmpTokenTest Is Nothing Then
                            ErrMessage = "Kunne ikke logge på Miljøportalen med den valgte identityprovider (kunne ikke veksle lokalt token til DMP token)."
                            Return Nothing
                        End If

                    End If
                Else
                    '******************************************
                    ' LogOn with Miljøportal UserName - password
                    '******************************************
                    dmpTokenTest = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameTest, CertMiljoeportal, ServiceAddressGeusTest, UserName, Password, ErrMessage, Nothing)
                    If dmpTokenTest Is Nothing Then
                        ' The error text is searched for the ID3242 code to tell a rejected user
                        ' name or password apart from other failures. Any other text gives the
                        ' generic logon message.
                        If InStr(ErrMessage, "ID3242: The security token could not be authenticated or authorized.") > 0 Then
                            ErrMessage = "Forkert brugernavn/password: '" & UserName & "'"
                        Else
                            ErrMessage = "Kunne ikke logge på Miljøportalen med bruger '" & UserName & "'"
                        End If
                        Return Nothing
                    End If
                End If
            End If
            If dmpTokenTest Is Nothing Then Return Nothing

            ' Overload resolution picks the private two-argument function through its
            ' SecurityToken parameter, so this call builds the channel and does not recurse.
            Return GetJupiterServiceTest12(dmpTokenTest, ErrMessage)
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Called only from the public test function, with a token already checked for Nothing. The
    ''' binding, factory and certificate are rebuilt on every call; nothing but the token is kept
    ''' between logons.
    ''' </summary>
    Private Shared Function GetJupiterServiceTest12(ByRef dmpToken As SecurityToken, ByRef ErrMessage As String) As JupiterWriteTest12.JupiterWrite
        Try
            Dim stsBinding As System.ServiceModel.WS2007HttpBinding = WsTrustClient.GetStsBinding()
            Dim serviceBinding As System.ServiceModel.WS2007FederationHttpBinding = WsTrustClient.GetServiceBinding(stsBinding, False, StsAddressUserNameTest)
            ' Int32.MaxValue lifts the binding's limit on received message size so that large
            ' responses are not rejected.
            serviceBinding.MaxReceivedMessageSize = 2147483647
            ' Settings are applied to serviceBinding before it is passed here. The factory is then
            ' built from the returned custom binding, not from serviceBinding itself.
            Dim wfc As CustomBinding = WsTrustClient.CreateWsFederationBindingWithoutSecureConversation(serviceBinding)
            Dim factory As ChannelFactory(Of JupiterWriteTest12.JupiterWrite) = New ChannelFactory(Of JupiterWriteTest12.JupiterWrite)(wfc, ServiceAddressGeusTest)

            If factory.Credentials Is Nothing Then
                Throw New ApplicationException("ChannelFactory must have credentials")
            End If

            ' The service's own certificate is read from app settings on each call. If it cannot
            ' be loaded, the factory is abandoned and Nothing is returned with a generic message.
            Dim CertGeus As X509Certificate2 = LoadX509CertificateFromConfigFile("GeusTestServiceCertificateBase64", ErrMessage)
            If CertGeus Is Nothing Then
                ErrMessage = "Fejl ved indlæsning af GEUS certifikat"
                Return Nothing
            End If
            ' Scoping the certificate to the service URI gives the client the key it uses to
            ' secure messages sent to that address.
            factory.Credentials.ServiceCertificate.ScopedCertificates.Add(ServiceAddressGeusTest.Uri, CertGeus)
            factory.Credentials.ServiceCertificate.Authentication.CertificateValidationMode = X509CertificateValidationMode.None
            factory.Credentials.ServiceCertificate.Authentication.RevocationMode = X509RevocationMode.NoCheck
            ' ConfigureChannelFactory must run before CreateChannelWithIssuedToken. That call is
            ' the extension method from the same WIF library that attaches the token to the new
            ' channel.
            Microsoft.IdentityModel.Protocols.WSTrust.ChannelFactoryOperations.ConfigureChannelFactory(factory)
            Dim service As JupiterWriteTest12.JupiterWrite = factory.CreateChannelWithIssuedToken(dmpToken)

            Return service
        Catch ex As Exception
            ' Errors here land in the ErrMessage the public caller passed in, so the caller
            ' receives the full exception text.
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    '***************************************************************************************
    ' PROD Jupiter access with Username and Password - WS-Trust 1.3 and WS-Fed Passive 1.2 *
    '***************************************************************************************
    Public Shared Function GetJupiterServiceProd12(UserName As String, Password As String, ByRef ErrMessage As String) As JupiterWrite12.JupiterWrite
        ' Mirrors the test function step for step, but uses the production certificate key, token
        ' field and addresses. A change to the logon rules usually has to be made in both
        ' functions.
        Try
            If UserName = "" Then
                ErrMessage = "Der skal angives brugernavn eller vælges identityprovider før der kan logges på Jupiter."
                Return Nothing
            End If

            If Left(UserName, 4) = "http" And InStr(UserName, "|") = 0 Then
                ErrMessage = "Den angivne identityprovider '" & UserName & "' skal indeholde både en PartnerUrl og en PartnerIdentifier."
                Return Nothing
            End If

            ' Production tokens expire independently of test tokens; only dmpTokenProd is checked
            ' and cleared here.
            If (dmpTokenProd IsNot Nothing) AndAlso (dmpTokenProd.ValidTo < Date.UtcNow) Then
                dmpTokenProd = Nothing
            End If

            ' Get DMP token
            If (dmpTokenProd Is Nothing) Then
                Dim CertMiljoeportal As X509Certificate2 = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64Prod", ErrMessage)
                If CertMiljoeportal Is Nothing Then
                    ErrMessage = "Fejl ved indlæsning af Miljøportal certifikat"
                    Return Nothing
                End If

                If Left(UserName, 4) = "http" Then
                    '*************************************
                    ' LogOn with Windows Identity Provider
                    '*************************************
                    Dim PartnerUrl As String = ""
                    Dim PartnerIdentifier As String = ""
                    Dim UserNameIdentityProvider() As String
                    UserNameIdentityProvider = Split(UserName, "|")
                    If UserNameIdentityProvider.Length = 2 Then
                        PartnerUrl = UserNameIdentityProvider(0)
                        PartnerIdentifier = UserNameIdentityProvider(1)
                    End If
                    Dim EndpointAddressUNWindows1 As EndpointAddress = New EndpointAddress(New Uri(PartnerUrl), EndpointIdentity.CreateDnsIdentity(PartnerIdentifier), New System.ServiceModel.Channels.AddressHeader() {})
                    Dim EndpointAddressUNWindows2 As EndpointAddress = New EndpointAddress(New Uri("https://log-in.miljoeportal.dk/runtime/services/trust"), EndpointIdentity.CreateDnsIdentity("https://log-in.miljoeportal.dk/runtime/services/trust"), New System.ServiceModel.Channels.AddressHeader() {})
                    Dim EndpointAddressUNWindows3 As EndpointAddress = New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/issuedtokensymmetricbasic256sha256"), EndpointIdentity.CreateDnsIdentity("log-in.miljoeportal.dk signing"), New System.ServiceModel.Channels.AddressHeader() {})
                    Dim MiljoeportalToken As SecurityToken = Nothing
                    MiljoeportalToken = WsTrustClient.RequestSecurityTokenWithWindowsAuth(EndpointAddressUNWindows1, EndpointAddressUNWindows2, ErrMessage, Nothing, Nothing)
                    If MiljoeportalToken Is Nothing Then
                        ErrMessage = "Kunne ikke logge på Miljøportalen med den valgte identityprovider."
                        Return Nothing
                    Else
                        ' Veksl lokalt token til DMP token
                        dmpTokenProd = WsTrustClient.RequestSecurityTokenWithIssuedTokenAuth(EndpointAddressUNWindows3, ServiceAddressGeusProd, EndpointAddressUNWindows1, MiljoeportalToken, CertMiljoeportal, ErrMessage)
                        If dmpTokenProd Is Nothing Then
                            ErrMessage = "Kunne ikke logge på Miljøportalen med den valgte identityprovider (kunne ikke veksle lokalt token til DMP token)."
                            Return Nothing
                        End If

                    End If
                Else
                    '******************************************
                    ' LogOn with Miljøportal UserName - password
                    '******************************************
                    dmpTokenProd = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameProd, CertMiljoeportal, ServiceAddressGeusProd, UserName, Password, ErrMessage, Nothing)
                    If dmpTokenProd Is Nothing Then
                        If InStr(ErrMessage, "ID3242: The security token could not be authenticated or authorized.") > 0 Then
                            ErrMessage = "Forkert brugernavn/password: '" & UserName & "'"
                        Else
                            ErrMessage = "Kunne ikke logge på Miljøportalen med bruger '" & UserName & "'"
                        End If
                        Return Nothing
                    End If
                End If
            End If
            If dmpTokenProd Is Nothing Then Return Nothing

            Return GetJupiterServiceProd12(dmpTokenProd, ErrMessage)
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds the production channel the same way as the test builder, except that it also sets a
    ''' send timeout on the service binding.
    ''' </summary>
    Private Shared Function GetJupiterServiceProd12(ByRef dmpToken As SecurityToken, ByRef ErrMessage As String) As JupiterWrite12.JupiterWrite
        Try
            Dim stsBinding As System.ServiceModel.WS2007HttpBinding = WsTrustClient.GetStsBinding()
            Dim serviceBinding As System.ServiceModel.WS2007FederationHttpBinding = WsTrustClient.GetServiceBinding(stsBinding, False, StsAddressUserNameProd)
            serviceBinding.MaxReceivedMessageSize = 2147483647
            ' The TimeSpan of 0 days, 0 hours, 0 minutes, 300 seconds and 0 milliseconds equals
            ' five minutes, allowed for each send on the production binding.
            Dim serviceTimeoutValue As System.TimeSpan = New TimeSpan(0, 0, 0, 300, 0) ' days, hours, minutes, seconds, milliseconds
            serviceBinding.SendTimeout = serviceTimeoutValue
            Dim wfc As CustomBinding = WsTrustClient.CreateWsFederationBindingWithoutSecureConversation(serviceBinding)
            Dim factory As ChannelFactory(Of JupiterWrite12.JupiterWrite) = New ChannelFactory(Of JupiterWrite12.JupiterWrite)(wfc, ServiceAddressGeusProd)

            If factory.Credentials Is Nothing Then
                Throw New ApplicationException("ChannelFactory must have credentials")
            End If

            ' Production reads its service certificate from its own config key, separate from the
            ' test key.
            Dim CertGeus As X509Certificate2 = LoadX509CertificateFromConfigFile("GeusServiceCertificateBase64", ErrMessage)
            If CertGeus Is Nothing Then
                ErrMessage = "Fejl ved indlæsning af GEUS certifikat"
                Return Nothing
            End If
            factory.Credentials.ServiceCertificate.ScopedCertificates.Add(ServiceAddressGeusProd.Uri, CertGeus)
            factory.Credentials.ServiceCertificate.Authentication.CertificateValidationMode = X509CertificateValidationMode.None
            factory.Credentials.ServiceCertificate.Authentication.RevocationMode = X509RevocationMode.NoCheck
            Microsoft.IdentityModel.Protocols.WSTrust.ChannelFactoryOperations.ConfigureChannelFactory(factory)
            Dim service As JupiterWrite12.JupiterWrite = factory.CreateChannelWithIssuedToken(dmpToken)

            Return service
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads a base64-encoded certificate from appSettings and decodes it into an X509Certificate2.
    ''' It returns Nothing with ErrMessage set instead of throwing, and it decodes the setting again
    ''' on every call.
    ''' </summary>
    Private Shared Function LoadX509CertificateFromConfigFile(configKey As String, ByRef ErrMessage As String) As X509Certificate2
        Try
            ' Comparing with "" is also true for Nothing in Visual Basic, so a null key throws
            ' here too.
            If configKey = "" Then Throw New ArgumentNullException("configKey")
            Dim base64StringCert As String = System.Configuration.ConfigurationManager.AppSettings.Get(configKey)
            ' A missing key and an empty value both end here, because AppSettings.Get returns
            ' Nothing for an absent key.
            If String.IsNullOrEmpty(base64StringCert) Then
                Throw New ArgumentException(String.Concat("Config key: ", configKey, " is empty"))
            End If
            ' Convert.FromBase64String throws a FormatException on invalid base64, and the
            ' constructor throws on bytes that are not a certificate. Both exceptions are caught
            ' below and returned through ErrMessage.
            Dim returnCert As New X509Certificate2(Convert.FromBase64String(base64StringCert))
            Return returnCert
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

End Class
