// Stand-in for the WMI class Win32_NetworkAdapterConfiguration, which Windows gives through COM and Mono
// lacks: CreateObject("Win32_NetworkAdapterConfiguration") finds this class by its ProgId. GetInstances
// lists this machine's network adapters (from System.Net.NetworkInformation) with the two properties
// the callers read: Description and MACAddress (as "AA:BB:CC:DD:EE:FF").
using System.Collections.Generic;
using System.Linq;
using System.Net.NetworkInformation;
using System.Runtime.InteropServices;

namespace Wmi
{
    [ProgId("Win32_NetworkAdapterConfiguration"), ComVisible(true)]
    public class Win32_NetworkAdapterConfiguration
    {
        public string Description { get; set; }
        public string MACAddress { get; set; }

        public List<Win32_NetworkAdapterConfiguration> GetInstances()
        {
            return NetworkInterface.GetAllNetworkInterfaces().Select(n => new Win32_NetworkAdapterConfiguration
            {
                Description = n.Description,
                MACAddress = string.Join(":", n.GetPhysicalAddress().GetAddressBytes().Select(b => b.ToString("X2")))
            }).ToList();
        }
    }
}
