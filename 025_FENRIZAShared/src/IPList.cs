using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;

namespace FENRIZA.Shared
{
    /// <summary>
    /// A list of IPv4 addresses, CIDR networks and ranges; CheckNumber tells whether an address falls in any
    /// of them. Bad entries throw FormatException from Add/AddRange so the caller can skip them.
    /// </summary>
    public class IPList : IDisposable
    {
        private readonly List<KeyValuePair<uint, uint>> _ranges = new List<KeyValuePair<uint, uint>>();

        /// <summary>Adds one address.</summary>
        public void Add(string ipNumber)
        {
            uint ip = Parse(ipNumber);
            _ranges.Add(new KeyValuePair<uint, uint>(ip, ip));
        }

        /// <summary>Adds the network of <paramref name="ipNumber"/> with a mask of <paramref name="maskBits"/> bits (0-32).</summary>
        public void Add(string ipNumber, int maskBits)
        {
            if (maskBits < 0 || maskBits > 32)
                throw new FormatException("Mask bits must be between 0 and 32: " + maskBits);
            uint mask = maskBits == 0 ? 0u : uint.MaxValue << (32 - maskBits);
            uint network = Parse(ipNumber) & mask;
            _ranges.Add(new KeyValuePair<uint, uint>(network, network | ~mask));
        }

        /// <summary>
        /// Adds every address from <paramref name="fromIP"/> to <paramref name="toIP"/> (either order).
        /// When the second value is a subnet mask (such as 255.255.255.0) the first is read as a network
        /// with that mask.
        /// </summary>
        public void AddRange(string fromIP, string toIP)
        {
            uint from = Parse(fromIP);
            uint to = Parse(toIP);
            int bits;
            if (IsNetMask(to, out bits) && (to >> 24) == 255 && (from & ~to) != ~to)
            {
                Add(fromIP, bits);
                return;
            }
            if (from > to)
            {
                uint t = from; from = to; to = t;
            }
            _ranges.Add(new KeyValuePair<uint, uint>(from, to));
        }

        /// <summary>True when the address is in the list; false for an address that cannot be read.</summary>
        public bool CheckNumber(string ipNumber)
        {
            uint ip;
            if (!TryParse(ipNumber, out ip))
                return false;
            foreach (KeyValuePair<uint, uint> range in _ranges)
            {
                if (ip >= range.Key && ip <= range.Value)
                    return true;
            }
            return false;
        }

        public void Clear()
        {
            _ranges.Clear();
        }

        public void Dispose()
        {
            _ranges.Clear();
        }

        private static bool IsNetMask(uint value, out int bits)
        {
            bits = 0;
            uint inverted = ~value;
            if ((inverted & (inverted + 1)) != 0)
                return false;
            for (uint v = value; v != 0; v <<= 1)
                bits++;
            return true;
        }

        private static uint Parse(string ipNumber)
        {
            uint ip;
            if (!TryParse(ipNumber, out ip))
                throw new FormatException("Not an IPv4 address: " + ipNumber);
            return ip;
        }

        private static bool TryParse(string ipNumber, out uint ip)
        {
            ip = 0;
            if (string.IsNullOrEmpty(ipNumber))
                return false;
            string text = ipNumber.Trim();
            if (text.Split('.').Length != 4)
                return false;
            IPAddress address;
            if (!IPAddress.TryParse(text, out address) || address.AddressFamily != AddressFamily.InterNetwork)
                return false;
            byte[] b = address.GetAddressBytes();
            ip = ((uint)b[0] << 24) | ((uint)b[1] << 16) | ((uint)b[2] << 8) | b[3];
            return true;
        }
    }
}
