' Builds client channels for three remote services by getting a security token and attaching it to
' a channel. Each public Get… function checks the user name and reuses a token cached in a Shared
' field until its ValidTo passes. Otherwise it gets a new token through one of two routes: a
' two-step exchange for federated user names, or a user name and password request. It then hands
' the token to a private overload of the same name. That overload builds the binding and
' ChannelFactory, adds the service certificate loaded by LoadX509CertificateFromConfigFile, and
' creates the channel. Failures come back as a Nothing result with text in the ByRef ErrMessage;
' no exception reaches the caller.
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Security
Imports System.IdentityModel.Tokens
Imports System.IdentityModel
Imports Microsoft.IdentityModel.Protocols.WSTrust
Imports Microsoft.IdentityModel.Claims
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' Every member is Shared, so the cached tokens are process-wide. A token obtained by one call is
''' handed to later calls of the same function whatever user name they pass, until that token
''' expires.
''' </summary>
Public Class DMP
    ''' <summary>
    ''' Cached token for the Stanlab channel. It is set and cleared only by the public
    ''' GetServicePulsDemoStanlab.
    ''' </summary>
    Private Shared dmpTokenPulsDemoStanlab As SecurityToken
    ''' <summary>
    ''' Target of the BBoringTest20 channel. Its Uri is both where the channel sends messages and
    ''' the scope passed to the token requests. The DNS identity is the name the channel expects the
    ''' service to prove.
    ''' </summary>
    Private Shared ServiceAddressGeusBBoringTest20 As EndpointAddress = New EndpointAddress(New Uri("http://geusjuptest.geus.dk/miljoeportal.groundwater.b-boring.2.0.0/B-Boring"), EndpointIdentity.CreateDnsIdentity("geusjuptest-encryption.dk"), New AddressHeader() {})
    ''' <summary>
    ''' Production counterpart of the address above, used for token scope and for the BBoringProd20
    ''' channel.
    ''' </summary>
    Private Shared ServiceAddressGeusBBoringProd20 As EndpointAddress = New EndpointAddress(New Uri("http://webs.geus.dk:80/miljoeportal.groundwater.b-boring.2.0.0/B-Boring"), EndpointIdentity.CreateDnsIdentity("geuswebs-encryption"), New AddressHeader() {})
    ''' <summary>
    ''' Target of the Stanlab channel. It is used both as the token scope and as the channel
    ''' address.
    ''' </summary>
    Private Shared ServiceAddressPulsDemoStanlab As EndpointAddress = New EndpointAddress(New Uri("http://services.puls.demo.miljoeportal.dk/miljoeportal.surfacewater.pointsources.1.0.0/Stamdata.svc"), EndpointIdentity.CreateDnsIdentity("www.Puls-demo-webservice-encryption.miljoeportal.dk"), New AddressHeader() {})

    ''' <summary>
    ''' Username and password token endpoint. It also serves as the issuer passed to
    ''' GetServiceBinding for the Stanlab and test channels.
    ''' </summary>
    Private Shared StsAddressUserNameTest As EndpointAddress = New EndpointAddress(New Uri("http://log-in.test.miljoeportal.dk/runtime/services/trust/14/username"), EndpointIdentity.CreateDnsIdentity("log-in.test.miljoeportal.dk signing"), New AddressHeader() {})
    ''' <summary>
    ''' Used only by the production path, both for the password request and as issuer for the
    ''' production binding.
    ''' </summary>
    Private Shared StsAddressUserNameProd As EndpointAddress = New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/username"), EndpointIdentity.CreateDnsIdentity("log-in.miljoeportal.dk signing"), New AddressHeader() {})

    ''' <summary>
    ''' One cached token per target service. Tokens are scoped to their own service address, so they
    ''' can't be shared between services.
    ''' </summary>
    Private Shared dmpTokenBBoringTest As SecurityToken
    Private Shared dmpTokenBBoringProd As SecurityToken

    Public Shared Username As String = "<username>"
    Public Shared Password As String = "<password>"

    Public Shared PulsDemoStanlabService As PulsDemoStanlab.StanlabInterfaceChannel
    Public Shared BBServiceTest As BBoringTest20.BBoringChannel
    Public Shared BBServiceProd As BBoringProd20.BBoringChannel

#Region "PULS demo"
    ''' <summary>
    ''' Returns a Stanlab channel for the given credentials, or Nothing with ErrMessage set.
    ''' ErrMessage is not cleared on entry, so on success it may still hold the caller's value; test
    ''' the result for Nothing instead.
    ''' </summary>
    Public Shared Function GetServicePulsDemoStanlab(ByVal UserName As String, ByVal Password As String, ByRef ErrMessage As String) As PulsDemoStanlab.StanlabInterfaceChannel
        Try
            ' An empty user name stops the call before any token work, even when a cached token
            ' exists.
            If UserName = "" Then
                ErrMessage = "Der skal angives brugernavn eller vælges partnerorganisation før der kan logges på PULS."
                Return Nothing
            End If

            ' A token counts as valid up to its exact ValidTo instant, with no margin. One with a
            ' second left is reused, and one past ValidTo is dropped and replaced below.
            If Not dmpTokenPulsDemoStanlab Is Nothing Then
                If dmpTokenPulsDemoStanlab.ValidTo < Date.UtcNow Then
                    dmpTokenPulsDemoStanlab = Nothing
                End If
            End If

            If dmpTokenPulsDemoStanlab Is Nothing Then
                ' The certificate is loaded only when a new token must be requested. This path
                ' reads the Test config key.
                Dim adfs20ServiceCertificate As X509Certificate2 = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64Test", ErrMessage)
                If adfs20ServiceCertificate Is Nothing Then
                    ErrMessage = "Fejl ved indlæsning af certifikat"
                    Return Nothing
                End If
                ' A Password of "a|b" turns the call into user "a" with password "b". "a|b|c"
                ' splits into three parts, so the user name stays "urn:federation:self" and the
                ' federated branch below takes it.
                If UserName = "urn:federation:self" Then
                    Dim holdBruger() As String = Split(Password, "|")
                    If holdBruger.Length = 2 Then
                        UserName = holdBruger(0)
                        Password = holdBruger(1)
                    End If
                End If
                ' Federated branch: the exact self marker, or any user name starting with "http".
                ' Other "urn:" names go to the password branch here, unlike in the BBoring
                ' functions.
                If UserName = "urn:federation:self" Or Left(UserName, 4) = "http" Then
                    Dim upn As String = ""
                    Dim wa_realm As String = ""
                    ' A "upn|realm" user name supplies both parts directly. With any other part
                    ' count, upn and wa_realm stay "", New Uri("") throws, and the Catch reports
                    ' it.
                    If InStr(UserName, "|") Then
                        Dim holdBruger() As String = Split(UserName, "|")
                        If holdBruger.Length = 2 Then
                            upn = holdBruger(0)
                            wa_realm = holdBruger(1)
                        End If
                    Else
                        ' The realm is derived from the user name by switching "https:" to "http:"
                        ' and appending "13/windows". For example, a name ending in "adfs/"
                        ' becomes "…adfs/13/windows", and one ending in "adfs" gets the slash
                        ' added first.
                        upn = UserName
                        wa_realm = Replace(upn, "https:", "http:")
                        If Right(wa_realm, 1) = "/" Then
                            wa_realm += "13/windows"
                        Else
                            wa_realm += "/13/windows"
                        End If
                    End If
                    ' The realm endpoint carries the upn as its DNS identity. It is passed to both
                    ' token calls below.
                    Dim AdressServiceAddressUserNameWindows As New EndpointAddress(New Uri(wa_realm), EndpointIdentity.CreateDnsIdentity(upn), New AddressHeader() {})
                    Dim StsAddressWindowsAuth As New EndpointAddress(New Uri("https://log-in.miljoeportal.dk/runtime/services/trust"), EndpointIdentity.CreateDnsIdentity("https://log-in.miljoeportal.dk/runtime/services/trust"), New AddressHeader() {})

                    ' Exchange endpoint that takes the local token as proof of identity.
                    Dim StsTokenAddressV13WindowAuth As EndpointAddress = New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/issuedtokensymmetricbasic256sha256"), EndpointIdentity.CreateDnsIdentity("log-in.miljoeportal.dk signing"), New AddressHeader() {})

                    ' First request a 'local' Token
                    Dim localToken As SecurityToken = Nothing

                    ' First step of the exchange. Any detail WsTrustClient writes into ErrMessage
                    ' is replaced by the fixed message when this returns Nothing.
                    localToken = WsTrustClient.RequestSecurityTokenWithWindowsAuth(AdressServiceAddressUserNameWindows, StsAddressWindowsAuth, ErrMessage, Nothing, Nothing)
                    If localToken Is Nothing Then
                        ErrMessage = "Kunne ikke logge på Miljøportalen fra partnerorganisation."
                        Return Nothing
                    End If

                    ' Now do a token exchange - local token to a dmp token
                    dmpTokenPulsDemoStanlab = WsTrustClient.RequestSecurityTokenWithIssuedTokenAuth(StsTokenAddressV13WindowAuth, ServiceAddressPulsDemoStanlab, AdressServiceAddressUserNameWindows, localToken, adfs20ServiceCertificate, ErrMessage)
                    ' Only a successful exchange leaves a value in the Shared cache; on failure
                    ' the field stays Nothing, so the next call retries.
                    If dmpTokenPulsDemoStanlab Is Nothing Then
                        ErrMessage = "Kunne ikke logge på Miljøportalen fra partnerorganisation (kunne ikke veksle lokalt token til DMP token)."
                        Return Nothing
                    End If
                Else
                    ' Password route. It is scoped to the Stanlab address and uses the test token
                    ' endpoint and test certificate.
                    dmpTokenPulsDemoStanlab = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameTest, adfs20ServiceCertificate, ServiceAddressPulsDemoStanlab, UserName, Password, ErrMessage, Nothing)
                    If dmpTokenPulsDemoStanlab Is Nothing Then
                        ' The error text is searched for that ID3242 token-service message to tell
                        ' wrong credentials apart from other failures. Any other text gets the
                        ' generic message.
                        If InStr(ErrMessage, "ID3242: The security token could not be authenticated or authorized.") > 0 Then
                            ErrMessage = "Forkert brugernavn/password: '" & UserName & "'"
                        Else
                            ErrMessage = "Kunne ikke logge på Miljøportalen med bruger '" & UserName & "'"
                        End If
                        Return Nothing
                    End If
                End If
            End If
            If dmpTokenPulsDemoStanlab Is Nothing Then Return Nothing
            ' Both fresh and cached tokens go through the private overload, so a channel is
            ' rebuilt on every call.
            Return GetServicePulsDemoStanlab(dmpTokenPulsDemoStanlab, ErrMessage)
        Catch ex As Exception
            ' Only the message is kept here, while every other Catch in this class stores the full
            ' ex.ToString.
            ErrMessage = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a new binding and factory for each call and returns a channel that sends dmpToken as
    ''' its issued token. The token's expiry is not checked here; the public caller does that.
    ''' </summary>
    Private Shared Function GetServicePulsDemoStanlab(ByRef dmpToken As SecurityToken, ByRef ErrMessage As String) As PulsDemoStanlab.StanlabInterfaceChannel
        Try
            ' Configure binding
            Dim binding As WS2007HttpBinding = WsTrustClient.GetStsBinding()
            ' The True argument differs from the BBoring overloads, which pass False and
            ' additionally strip secure conversation from the binding.
            Dim dmpBinding As WS2007FederationHttpBinding = WsTrustClient.GetServiceBinding(binding, True, StsAddressUserNameTest)
            ' Lifts the receive limit to Int32.MaxValue bytes so large responses are not rejected
            ' by the default limit.
            dmpBinding.MaxReceivedMessageSize = Int32.MaxValue
            ' Configure channel factory with a service certificate to be used
            Dim factory As ChannelFactory(Of PulsDemoStanlab.StanlabInterfaceChannel) = New ChannelFactory(Of PulsDemoStanlab.StanlabInterfaceChannel)(dmpBinding, ServiceAddressPulsDemoStanlab)
            ' Failing here returns Nothing with a message; the BBoring overloads throw instead and
            ' let their Catch produce the text.
            If factory.Credentials Is Nothing Then
                ErrMessage = "ChannelFactory must have credentials"
                Return Nothing
            Else
                ' The certificate for the Stanlab address is read from its own config key. A
                ' failure overwrites the detail from LoadX509CertificateFromConfigFile with a
                ' short message.
                Dim PulsServiceCertificate As X509Certificate2 = LoadX509CertificateFromConfigFile("Puls-test-webservice-encryption.miljoeportal.dkBase64", ErrMessage)
                If PulsServiceCertificate Is Nothing Then
                    ErrMessage = "Fejl ved indlæsning af PULS certifikat"
                    Return Nothing
                End If

                ' Scoped certificates are looked up by the exact service Uri, so this key must
                ' match the address the factory was built with.
                factory.Credentials.ServiceCertificate.ScopedCertificates.Add(ServiceAddressPulsDemoStanlab.Uri, PulsServiceCertificate)
                ' Usually must provide certificate and certificate authentication information
                factory.Credentials.ServiceCertificate.Authentication.CertificateValidationMode = X509CertificateValidationMode.None
                factory.Credentials.ServiceCertificate.Authentication.RevocationMode = X509RevocationMode.NoCheck
            End If


            ' Customize ChannelFactory using WIF extension operations
            ChannelFactoryOperations.ConfigureChannelFactory(factory)
            ' Get client channel
            Dim service As PulsDemoStanlab.StanlabInterfaceChannel = factory.CreateChannelWithIssuedToken(dmpToken)
            ' ConfigureChannelFactory has to run on the factory before
            ' CreateChannelWithIssuedToken, which depends on the setup it applies.
            Return service
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

#End Region
#Region "G_DK0021_GrundVand_RegistreringBoring"
#Region "Test"
    ''' <summary>
    ''' Same flow as the Stanlab function, but for the test service. It clears ErrMessage first and
    ''' reports Catch text with ex.ToString.
    ''' </summary>
    Public Shared Function GetBBoringServiceTest20(ByVal UserName As String, ByVal Password As String, ByRef ErrMessage As String) As BBoringTest20.BBoringChannel
        Try
            ' Cleared first, so after a successful call ErrMessage is left empty by the private
            ' overload.
            ErrMessage = ""
            If UserName = "" Then
                ErrMessage = "Der skal angives brugernavn eller vælges partnerorganisation før der kan logges på Jupiter."
                Return Nothing
            End If

            If Not dmpTokenBBoringTest Is Nothing Then
                If dmpTokenBBoringTest.ValidTo < Date.UtcNow Then
                    dmpTokenBBoringTest = Nothing
                End If
            End If

            If dmpTokenBBoringTest Is Nothing Then
                Dim adfs20ServiceCertificate As X509Certificate2 = LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64Test", ErrMessage)
                If adfs20ServiceCertificate Is Nothing Then
                    ErrMessage = "Fejl ved indlæsning af Miljøportal certifikat"
                    Return Nothing
                End If

                If UserName = "urn:federation:self" Then
                    Dim holdBruger() As String = Split(Password, "|")
                    If holdBruger.Length = 2 Then
                        UserName = holdBruger(0)
                        Password = holdBruger(1)
                    End If
                End If
                ' Federated branch for any name starting with "urn:" or "http". Here
                ' "urn:federation:self" itself also lands in this branch after an unsuccessful
                ' split.
                If Left(UserName, 4) = "urn:" Or Left(UserName, 4) = "http" Then
                    Dim upn As String
                    Dim wa_realm As String
                    ' upn and wa_realm have no initial value, so a wrong part count leaves them
                    ' Nothing. New Uri(Nothing) then throws, and the Catch records it.
                    If InStr(UserName, "|") Then
                        Dim holdBruger() As String = Split(UserName, "|")
                        If holdBruger.Length = 2 Then
                            upn = holdBruger(0)
                            wa_realm = holdBruger(1)
                        End If
                    Else
                        upn = UserName
                        wa_realm = Replace(upn, "https:", "http:")
                        If Right(wa_realm, 1) = "/" Then
                            wa_realm += "13/windows"
                        Else
                            wa_realm += "/13/windows"
                        End If
                    End If
                    Dim AdressServiceAddressUserNameWindows As New EndpointAddress(New Uri(wa_realm), EndpointIdentity.CreateDnsIdentity(upn), New AddressHeader() {})
                    Dim StsAddressWindowsAuth As New EndpointAddress(New Uri("https://log-in.miljoeportal.dk/runtime/services/trust"), EndpointIdentity.CreateDnsIdentity("https://log-in.miljoeportal.dk/runtime/services/trust"), New AddressHeader() {})

                    Dim StsTokenAddressV13WindowAuth As EndpointAddress = New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/issuedtokensymmetricbasic256sha256"), EndpointIdentity.CreateDnsIdentity("log-in.miljoeportal.dk signing"), New AddressHeader() {})

                    ' First request a 'local' Token
                    Dim localToken As SecurityToken = Nothing

                    localToken = WsTrustClient.RequestSecurityTokenWithWindowsAuth(AdressServiceAddressUserNameWindows, StsAddressWindowsAuth, ErrMessage, Nothing, Nothing)
                    If localToken Is Nothing Then
                        ErrMessage = "Kunne ikke logge på Miljøportalen fra partnerorganisation."
                        Return Nothing
                    End If

                    ' Now do a token exchange - local token to a dmp token
                    dmpTokenBBoringTest = WsTrustClient.RequestSecurityTokenWithIssuedTokenAuth(StsTokenAddressV13WindowAuth, ServiceAddressGeusBBoringTest20, AdressServiceAddressUserNameWindows, localToken, adfs20ServiceCertificate, ErrMessage)
                    If dmpTokenBBoringTest Is Nothing Then
                        ErrMessage = "Kunne ikke logge på Miljøportalen fra partnerorganisation (kunne ikke veksle lokalt token til DMP token)."
                        Return Nothing
                    End If
                Else
                    ' Password route against the test token endpoint, scoped to the test service
                    ' address.
                    dmpTokenBBoringTest = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameTest, adfs20ServiceCertificate, ServiceAddressGeusBBoringTest20, UserName, Password, ErrMessage, Nothing)
                    If dmpTokenBBoringTest Is Nothing Then
                        If InStr(ErrMessage, "ID3242: The security token could not be authenticated or authorized.") > 0 Then
                            ErrMessage = "Forkert brugernavn/password: '" & UserName & "'"
                        Else
                            ErrMessage = "Kunne ikke logge på Miljøportalen med bruger '" & UserName & "'"
                        End If
                        Return Nothing
                    End If
                End If
            End If
            If dmpTokenBBoringTest Is Nothing Then Return Nothing
            ' The cached or fresh token is passed ByRef, though the overload only reads it.
            Return GetBBoringServiceTest20(dmpTokenBBoringTest, ErrMessage)
        Catch ex As Exception
            ' Full exception text, including the stack trace, is returned to the caller.
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the test service channel from a token. Any exception, including the
    ''' missing-credentials one thrown below, ends up in ErrMessage as ex.ToString with a Nothing
    ''' result.
    ''' </summary>
    Private Shared Function GetBBoringServiceTest20(ByRef dmpToken As SecurityToken, ByRef ErrMessage As String) As BBoringTest20.BBoringChannel

        Try
            ErrMessage = ""
            ' Configure binding
            Dim binding As WS2007HttpBinding = WsTrustClient.GetStsBinding()
            Dim dmpBinding As WS2007FederationHttpBinding = WsTrustClient.GetServiceBinding(binding, False, StsAddressUserNameTest)
            dmpBinding.MaxReceivedMessageSize = Int32.MaxValue
            ' The channel factory is built on this derived binding rather than on dmpBinding
            ' itself.
            Dim dmpBindingWithoutSecureConversation = WsTrustClient.CreateWsFederationBindingWithoutSecureConversation(dmpBinding)
            ' Configure channel factory with a service certificate to be used
            Dim factory As ChannelFactory(Of BBoringTest20.BBoringChannel) = New ChannelFactory(Of BBoringTest20.BBoringChannel)(dmpBindingWithoutSecureConversation, ServiceAddressGeusBBoringTest20)
            If factory.Credentials Is Nothing Then
                ' This exception is caught by this method's own Catch and becomes ErrMessage text.
                Throw New ApplicationException("ChannelFactory must have credentials")
            End If
            ' Test service certificate, registered below for the test Uri only.
            Dim geusServiceCertificate As X509Certificate2 = LoadX509CertificateFromConfigFile("GeusTestServiceCertificateBase64", ErrMessage)
            If geusServiceCertificate Is Nothing Then
                ErrMessage = "Fejl ved indlæsning af GEUS certifikat"
                Return Nothing
            End If

            factory.Credentials.ServiceCertificate.ScopedCertificates.Add(ServiceAddressGeusBBoringTest20.Uri, geusServiceCertificate)
            ' Usually must provide certificate and certificate authentication information
            factory.Credentials.ServiceCertificate.Authentication.CertificateValidationMode = X509CertificateValidationMode.None
            factory.Credentials.ServiceCertificate.Authentication.RevocationMode = X509RevocationMode.NoCheck

            ' Customize ChannelFactory using WIF extension operations
            ChannelFactoryOperations.ConfigureChannelFactory(factory)
            ' Get client channel
            Dim service As BBoringTest20.BBoringChannel = factory.CreateChannelWithIssuedToken(dmpToken)
            Return service
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function
#End Region

#Region "Prod"
    ''' <summary>
    ''' Production variant. It uses the Prod certificate key and production token endpoint, and its
    ''' error messages keep the underlying detail from the token calls.
    ''' </summary>
    Public Shared Function GetBBoringServiceProd20(ByVal UserName As String, ByVal Password As String, ByRef ErrMessage As String) As BBoringProd20.BBoringChannel
        Try
            ErrMessage = ""
            If UserName = "" Then
                ErrMessage = "Der skal angives brugernavn eller vælges partnerorganisation før der kan logges på Jupiter."
                Return Nothing
            End If

            If Not dmpTokenBBoringProd Is Nothing Then
                If dmpTokenBBoringProd.ValidTo < Date.UtcNow Then
                    dmpTokenBBoringProd = Nothing
                End If
            End If

            If dmpTokenBBoringProd Is Nothing Then
                ' The DMP. prefix calls the same Shared loader the other functions call
                ' unqualified.
                Dim adfs20ServiceCertificate As X509Certificate2 = DMP.LoadX509CertificateFromConfigFile("Adfs20ServiceCertificateBase64Prod", ErrMessage)
                If adfs20ServiceCertificate Is Nothing Then
                    ErrMessage = "Fejl ved indlæsning af Miljøportal certifikat"
                    Return Nothing
                End If

                If UserName = "urn:federation:self" Then
                    Dim holdBruger() As String = Split(Password, "|")
                    If holdBruger.Length = 2 Then
                        UserName = holdBruger(0)
                        Password = holdBruger(1)
                    End If
                End If
                ' Same branch rule as the test function: names starting with "urn:" or "http" take
                ' the federated exchange.
                If Left(UserName, 4) = "urn:" Or Left(UserName, 4) = "http" Then
                    Dim upn As String
                    Dim wa_realm As String
                    If InStr(UserName, "|") Then
                        Dim holdBruger() As String = Split(UserName, "|")
                        If holdBruger.Length = 2 Then
                            upn = holdBruger(0)
                            wa_realm = holdBruger(1)
                        End If
                    Else
                        upn = UserName
                        wa_realm = Replace(upn, "https:", "http:")
                        If Right(wa_realm, 1) = "/" Then
                            wa_realm += "13/windows"
                        Else
                            wa_realm += "/13/windows"
                        End If
                    End If
                    Dim AdressServiceAddressUserNameWindows As New EndpointAddress(New Uri(wa_realm), EndpointIdentity.CreateDnsIdentity(upn), New AddressHeader() {})
                    Dim StsAddressWindowsAuth As New EndpointAddress(New Uri("https://log-in.miljoeportal.dk/runtime/services/trust"), EndpointIdentity.CreateDnsIdentity("https://log-in.miljoeportal.dk/runtime/services/trust"), New AddressHeader() {})

                    Dim StsTokenAddressV13WindowAuth As EndpointAddress = New EndpointAddress(New Uri("http://log-in.miljoeportal.dk/runtime/services/trust/14/issuedtokensymmetricbasic256sha256"), EndpointIdentity.CreateDnsIdentity("log-in.miljoeportal.dk signing"), New AddressHeader() {})

                    ' First request a 'local' Token
                    Dim localToken As SecurityToken = Nothing

                    localToken = WsTrustClient.RequestSecurityTokenWithWindowsAuth(AdressServiceAddressUserNameWindows, StsAddressWindowsAuth, ErrMessage, Nothing, Nothing)
                    If localToken Is Nothing Then
                        ' Unlike the other two functions, the message from the token call is kept
                        ' below a short prefix instead of replaced.
                        ErrMessage = "Kunne ikke hente local token: " & vbNewLine & ErrMessage
                        Return Nothing
                    End If

                    ' Now do a token exchange - local token to a dmp token
                    dmpTokenBBoringProd = WsTrustClient.RequestSecurityTokenWithIssuedTokenAuth(StsTokenAddressV13WindowAuth, ServiceAddressGeusBBoringProd20, AdressServiceAddressUserNameWindows, localToken, adfs20ServiceCertificate, ErrMessage)
                    If dmpTokenBBoringProd Is Nothing Then
                        ErrMessage = "Kunne ikke veksle lokalt token til DMP token: " & vbNewLine & ErrMessage
                        Return Nothing
                    End If
                Else
                    ' Password route against the production token endpoint, scoped to the
                    ' production service address.
                    dmpTokenBBoringProd = WsTrustClient.RequestSecurityTokenWithUserName(StsAddressUserNameProd, adfs20ServiceCertificate, ServiceAddressGeusBBoringProd20, UserName, Password, ErrMessage, Nothing)
                    If dmpTokenBBoringProd Is Nothing Then
                        ' No ID3242 check here; the raw error text is appended for every failure.
                        ErrMessage = "Kunne ikke hente DMP Token for bruger '" & UserName & "'" & vbNewLine & ErrMessage
                        Return Nothing
                    End If
                End If
            End If
            If dmpTokenBBoringProd Is Nothing Then Return Nothing
            Return GetBBoringServiceProd20(dmpTokenBBoringProd, ErrMessage)
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Production counterpart of the test overload. It differs only in the issuer, certificate key
    ''' and service address.
    ''' </summary>
    Private Shared Function GetBBoringServiceProd20(ByRef dmpToken As SecurityToken, ByRef ErrMessage As String) As BBoringProd20.BBoringChannel

        Try
            ErrMessage = ""
            ' Configure binding
            Dim binding As WS2007HttpBinding = WsTrustClient.GetStsBinding()
            ' The production token endpoint is the issuer here, matching where the password-route
            ' token came from.
            Dim dmpBinding As WS2007FederationHttpBinding = WsTrustClient.GetServiceBinding(binding, False, StsAddressUserNameProd)
            dmpBinding.MaxReceivedMessageSize = Int32.MaxValue
            Dim dmpBindingWithoutSecureConversation = WsTrustClient.CreateWsFederationBindingWithoutSecureConversation(dmpBinding)
            ' Configure channel factory with a service certificate to be used
            Dim factory As ChannelFactory(Of BBoringProd20.BBoringChannel) = New ChannelFactory(Of BBoringProd20.BBoringChannel)(dmpBindingWithoutSecureConversation, ServiceAddressGeusBBoringProd20)
            If factory.Credentials Is Nothing Then
                Throw New ApplicationException("ChannelFactory must have credentials")
            End If
            ' Production service certificate key, distinct from the test key.
            Dim geusServiceCertificate As X509Certificate2 = LoadX509CertificateFromConfigFile("GeusServiceCertificateBase64", ErrMessage)
            If geusServiceCertificate Is Nothing Then
                ErrMessage = "Fejl ved indlæsning af GEUS certifikat"
                Return Nothing
            End If

            ' Keyed by the production Uri, the same address the factory targets.
            factory.Credentials.ServiceCertificate.ScopedCertificates.Add(ServiceAddressGeusBBoringProd20.Uri, geusServiceCertificate)
            ' Usually must provide certificate and certificate authentication information
            factory.Credentials.ServiceCertificate.Authentication.CertificateValidationMode = X509CertificateValidationMode.None
            factory.Credentials.ServiceCertificate.Authentication.RevocationMode = X509RevocationMode.NoCheck

            ' Customize ChannelFactory using WIF extension operations
            ChannelFactoryOperations.ConfigureChannelFactory(factory)
            ' Get client channel
            Dim service As BBoringProd20.BBoringChannel = factory.CreateChannelWithIssuedToken(dmpToken)
            ' On success ErrMessage is empty, since it was cleared at entry and nothing set it
            ' afterwards.
            Return service
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function
#End Region
#End Region

    ''' <summary>
    ''' Reads a Base64 certificate from appSettings and returns it as an X509Certificate2. It
    ''' returns Nothing with the full exception text in ErrMessage when the key is empty, the
    ''' setting is absent or empty, or the text is not valid Base64 or not a certificate.
    ''' </summary>
    Private Shared Function LoadX509CertificateFromConfigFile(ByVal configKey As String, ByRef ErrMessage As String) As X509Certificate2
        Dim serviceCert As X509Certificate2
        Try
            ' An empty key is turned into an exception so it gets the same Catch handling as every
            ' other failure.
            If configKey = "" Then Throw New ArgumentNullException("configKey")

            ' A missing appSettings entry and an empty one are both caught by IsNullOrEmpty and
            ' reported as one error.
            Dim certBase64 As String = System.Configuration.ConfigurationManager.AppSettings.Get(configKey)
            If String.IsNullOrEmpty(certBase64) Then Throw New ArgumentException("Config key: " & configKey & " is empty")
            ' The decoded bytes are passed straight to the certificate constructor, which throws
            ' on data it can't parse; the Catch reports that.
            Dim DMPServiceCert As X509Certificate2 = New X509Certificate2(Convert.FromBase64String(certBase64))
            serviceCert = DMPServiceCert
            Return serviceCert
        Catch ex As Exception
            ' Callers usually replace this text with their own short message as soon as Nothing
            ' comes back.
            ErrMessage = ex.ToString
            Return Nothing
        End Try

    End Function

End Class
