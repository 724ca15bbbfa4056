using System.Net;
using CSharpClasses;
using Xunit;

namespace CsTests
{
    // HW4's Ethernet search probes the answering hosts of each local network on port 2101.
    // Only the loopback network is asked here.
    public class NetSearchTests
    {
        [Fact]
        public void ListsTheAnsweringHostsOfANetworkWithoutItsNetworkAndBroadcastAddress()
        {
            var found = NetSearch.GetIpAddresses(IPAddress.Parse("127.0.0.3"), IPAddress.Parse("255.255.255.248"));
            Assert.Equal(new[] { "127.0.0.1", "127.0.0.2", "127.0.0.3", "127.0.0.4", "127.0.0.5", "127.0.0.6" }, found);
        }
    }
}
