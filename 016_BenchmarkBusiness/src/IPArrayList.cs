/*
 * Holds a set of 32-bit numbers, each cut down by a fixed mask, and answers whether a masked value
 * is in the set. Add clears the sorted flag, and the next Check sorts once and then
 * binary-searches, so a run of checks between adds pays for one sort.
 */
using System;
using System.Collections;
using System.Text;

namespace Benchmark.Business
{
    class IPArrayList : IDisposable
    {
        private uint ipmask = 0;
        private bool isSorted = false;

        private ArrayList ipNumList = new ArrayList();


        public IPArrayList(uint mask)
        {
            this.ipmask = mask;
        }
        public uint Mask { get { return ipmask; } }

        public void Add(uint IPNum)
        {
            this.isSorted = false;
            // Only the masked value is kept, so with mask 0xFFFFFF00 both 0x0A000001 and
            // 0x0A0000C8 store 0x0A000000, and adding both keeps two equal entries.
            this.ipNumList.Add(IPNum & this.ipmask);
        }

        public bool Check(uint IPNum)
        {
            var isFound = false;
            if (this.ipNumList.Count > 0)
            {
                if (!this.isSorted)
                {
                    this.ipNumList.Sort();
                    this.isSorted = true;
                }
                // The probe is masked like the stored entries, so any value in a stored block
                // matches.
                IPNum = IPNum & this.ipmask;
                if (this.ipNumList.BinarySearch(IPNum) >= 0)
                {
                    isFound = true;
                }
            }
            return isFound;
        }

        public void Clear()
        {
            this.ipNumList.Clear();
            this.isSorted = false;
        }

        public void Dispose()
        {
        }

        public override string ToString()
        {
            var buf = new StringBuilder();
            foreach (uint IPNum in this.ipNumList)
            {
                if (buf.Length > 0)
                {
                    buf.Append("\r\n");
                }
                // Each line takes one byte, high byte first, and prints it as a decimal from 0 to
                // 255.
                buf.Append(((int)IPNum & 0xff000000) >> 24).Append('.');
                buf.Append(((int)IPNum & 0x00ff0000) >> 16).Append('.');
                buf.Append(((int)IPNum & 0x0000ff00) >> 8).Append('.');
                buf.Append(((int)IPNum & 0x000000ff));
            }
            return buf.ToString();
        }
        
    }
}
