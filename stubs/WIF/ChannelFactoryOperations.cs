// Stand-in for Windows Identity Foundation 3.5 (Microsoft.IdentityModel.dll, not to be had here):
// ChannelFactoryOperations.ConfigureChannelFactory. WIF 3.5 swapped the factory's client credentials
// for federated ones so that a channel can be created with an issued token; since .NET 4.5 the
// framework's own ClientCredentials do that once UseIdentityConfiguration is set, which is what this does.
using System.ServiceModel;

namespace Microsoft.IdentityModel.Protocols.WSTrust
{
    public static class ChannelFactoryOperations
    {
        public static void ConfigureChannelFactory<T>(ChannelFactory<T> channelFactory)
        {
            channelFactory.Credentials.UseIdentityConfiguration = true;
        }
    }
}
