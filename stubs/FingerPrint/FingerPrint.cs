// Stand-in for the outside hardware-fingerprint library that 011_FrameAnalysis calls as
// Security.FingerPrint.Value (Form1_Load): no package registry serves it. It computes a machine ID
// from this machine's own data (machine id file, host name, processor count, network addresses).
using System;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Security.Cryptography;
using System.Text;

namespace Security
{
    public static class FingerPrint
    {
        // Returns the machine ID; oldId gets the ID in the older format (host name and processor
        // count only), so that keys issued for that format can still be checked.
        public static string Value(ref string oldId)
        {
            string basic = Environment.MachineName + "|" + Environment.ProcessorCount;
            oldId = Format(MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(basic)), 4);
            string full = basic + "|" + MachineIdFile() + "|" + MacAddresses();
            return Format(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(full)), 5);
        }

        static string MachineIdFile()
        {
            foreach (var path in new[] { "/etc/machine-id", "/var/lib/dbus/machine-id" })
                if (File.Exists(path)) return File.ReadAllText(path).Trim();
            return "";
        }

        static string MacAddresses()
        {
            try
            {
                return string.Join(",", NetworkInterface.GetAllNetworkInterfaces()
                    .Where(n => n.NetworkInterfaceType != NetworkInterfaceType.Loopback)
                    .Select(n => n.GetPhysicalAddress().ToString())
                    .Where(a => a.Length > 0 && a.Trim('0').Length > 0)
                    .OrderBy(a => a));
            }
            catch (NetworkInformationException) { return ""; }
        }

        // Groups of four hex digits joined by '-', e.g. "1A2B-3C4D-5E6F-7081-92A3".
        static string Format(byte[] hash, int groups)
        {
            var hex = BitConverter.ToString(hash).Replace("-", "");
            return string.Join("-", Enumerable.Range(0, groups).Select(i => hex.Substring(i * 4, 4)));
        }
    }
}
