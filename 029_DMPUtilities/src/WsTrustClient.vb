Imports System.IdentityModel.Protocols.WSTrust
Imports System.IdentityModel.Tokens
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Security

''' <summary>
''' WS-Trust 1.3 client for Miljøportalen's log-in service (STS): gets the tokens that the DMP classes
''' hand to the GEUS services (user name/password, Windows identity provider, or an issued token
''' exchanged for one that applies to a service), and builds the bindings those services use.
''' </summary>
Public NotInheritable Class WsTrustClient

    Private Sub New()
    End Sub

    ''' <summary>Binding to the STS: message security with user name credentials, no secure conversation.</summary>
    Public Shared Function GetStsBinding() As WS2007HttpBinding
        Dim binding As New WS2007HttpBinding(SecurityMode.Message)
        binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName
        binding.Security.Message.EstablishSecurityContext = False
        binding.Security.Message.NegotiateServiceCredential = False
        Return binding
    End Function

    ''' <summary>Binding to a service that takes a token issued by the STS at stsAddress.</summary>
    Public Shared Function GetServiceBinding(ByVal stsBinding As Binding, ByVal establishSecurityContext As Boolean, ByVal stsAddress As EndpointAddress) As WS2007FederationHttpBinding
        Dim binding As New WS2007FederationHttpBinding(WSFederationHttpSecurityMode.Message)
        binding.Security.Message.EstablishSecurityContext = establishSecurityContext
        binding.Security.Message.NegotiateServiceCredential = False
        binding.Security.Message.IssuedKeyType = SecurityKeyType.SymmetricKey
        binding.Security.Message.IssuerAddress = stsAddress
        binding.Security.Message.IssuerBinding = stsBinding
        Return binding
    End Function

    ''' <summary>The federation binding as a custom binding whose security element does without secure conversation.</summary>
    Public Shared Function CreateWsFederationBindingWithoutSecureConversation(ByVal binding As WS2007FederationHttpBinding) As CustomBinding
        binding.Security.Message.EstablishSecurityContext = False
        Dim custom As New CustomBinding(binding.CreateBindingElements())
        custom.SendTimeout = binding.SendTimeout
        custom.ReceiveTimeout = binding.ReceiveTimeout
        Return custom
    End Function

    ''' <summary>Token for appliesTo from the STS, authenticated by user name and password.</summary>
    Public Shared Function RequestSecurityTokenWithUserName(ByVal stsAddress As EndpointAddress, ByVal stsCertificate As X509Certificate2, ByVal appliesTo As EndpointAddress,
                                                            ByVal UserName As String, ByVal Password As String, ByRef ErrMessage As String, ByVal keyType As String) As SecurityToken
        Try
            Dim factory As New WSTrustChannelFactory(GetStsBinding(), stsAddress)
            factory.TrustVersion = TrustVersion.WSTrust13
            factory.Credentials.UserName.UserName = UserName
            factory.Credentials.UserName.Password = Password
            SetStsCertificate(factory, stsCertificate)
            Return Issue(factory, appliesTo, keyType)
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>Token for appliesTo from a partner's STS (identity provider), authenticated by the Windows user (or by the given user name and password).</summary>
    Public Shared Function RequestSecurityTokenWithWindowsAuth(ByVal stsAddress As EndpointAddress, ByVal appliesTo As EndpointAddress, ByRef ErrMessage As String,
                                                               ByVal UserName As String, ByVal Password As String) As SecurityToken
        Try
            Dim binding As New WS2007HttpBinding(SecurityMode.TransportWithMessageCredential)
            binding.Security.Message.ClientCredentialType = MessageCredentialType.Windows
            binding.Security.Message.EstablishSecurityContext = False
            Dim factory As New WSTrustChannelFactory(binding, stsAddress)
            factory.TrustVersion = TrustVersion.WSTrust13
            If UserName IsNot Nothing Then
                factory.Credentials.Windows.ClientCredential = New System.Net.NetworkCredential(UserName, Password)
            End If
            Return Issue(factory, appliesTo, KeyTypes.Bearer)
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>Exchanges issuedToken (from issuerAddress) at the STS for a token that applies to appliesTo.</summary>
    Public Shared Function RequestSecurityTokenWithIssuedTokenAuth(ByVal stsAddress As EndpointAddress, ByVal appliesTo As EndpointAddress, ByVal issuerAddress As EndpointAddress,
                                                                   ByVal issuedToken As SecurityToken, ByVal stsCertificate As X509Certificate2, ByRef ErrMessage As String) As SecurityToken
        Try
            Dim binding As New WS2007FederationHttpBinding(WSFederationHttpSecurityMode.Message)
            binding.Security.Message.EstablishSecurityContext = False
            binding.Security.Message.NegotiateServiceCredential = False
            binding.Security.Message.IssuerAddress = issuerAddress
            Dim factory As New WSTrustChannelFactory(binding, stsAddress)
            factory.TrustVersion = TrustVersion.WSTrust13
            SetStsCertificate(factory, stsCertificate)
            factory.Credentials.UseIdentityConfiguration = True
            Dim channel As IWSTrustChannelContract = factory.CreateChannelWithIssuedToken(issuedToken)
            Dim rst As New RequestSecurityToken(RequestTypes.Issue, KeyTypes.Symmetric)
            rst.AppliesTo = New EndpointReference(appliesTo.Uri.AbsoluteUri)
            Return channel.Issue(rst)
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return Nothing
        End Try
    End Function

    Private Shared Sub SetStsCertificate(ByVal factory As WSTrustChannelFactory, ByVal stsCertificate As X509Certificate2)
        If stsCertificate Is Nothing Then Return
        factory.Credentials.ServiceCertificate.DefaultCertificate = stsCertificate
        factory.Credentials.ServiceCertificate.Authentication.CertificateValidationMode = X509CertificateValidationMode.None
        factory.Credentials.ServiceCertificate.Authentication.RevocationMode = X509RevocationMode.NoCheck
    End Sub

    Private Shared Function Issue(ByVal factory As WSTrustChannelFactory, ByVal appliesTo As EndpointAddress, ByVal keyType As String) As SecurityToken
        Dim rst As New RequestSecurityToken(RequestTypes.Issue, If(keyType, KeyTypes.Symmetric))
        rst.AppliesTo = New EndpointReference(appliesTo.Uri.AbsoluteUri)
        Dim channel As IWSTrustChannelContract = factory.CreateChannel()
        Return channel.Issue(rst)
    End Function
End Class
