/*
 * Turns the T.4 run-length codes, held as bit strings, into four parallel byte tables that the
 * static constructor fills once. Fill lays out one colour's terminating codes, its own makeup
 * codes and the shared extended makeup codes by slot, and Put splits each code into at most two
 * left-aligned bytes with their bit counts. A reader indexes the arrays by slot (2n for a run of
 * n, (63 + k) * 2 for k * 64 pixels), writes the first byte's bits, then the second byte's when
 * its length is nonzero.
 */
using System;

namespace FENRIZA.AppServices.Utility
{
    /// <summary>
    /// The one-dimensional (Modified Huffman) run-length codes of CCITT T.4, laid out for
    /// CCITTGroup3Encoder. Each run length takes two slots: a run of n pixels (0 to 63) is at 2n and
    /// 2n+1; the makeup code for k * 64 pixels (k = 1 to 40, up to 2560) is at (63 + k) * 2 and the
    /// slot after it. The first slot holds the first 8 code bits, the second the rest; the Value
    /// arrays hold the bits left-aligned in a byte, the Length arrays how many bits are used (a
    /// length of 0 means the slot is unused).
    /// </summary>
    internal static class CCITTEncodingTables
    {
        /// <summary>
        /// 208 slots: the last makeup code (k = 40) starts at (63 + 40) * 2 = 206 and may spill
        /// into 207, so the count is 206 + 2.
        /// </summary>
        private const int Slots = (63 + 40) * 2 + 2;

        /// <summary>
        /// Indexed by run length 0 to 63; Fill puts entry n at slot 2n, so these 64 codes cover
        /// slots 0 to 127, with the odd slots used only by codes longer than 8 bits.
        /// </summary>
        private static readonly string[] WhiteTerminating =
        {
            "00110101", "000111", "0111", "1000", "1011", "1100", "1110", "1111",
            "10011", "10100", "00111", "01000", "001000", "000011", "110100", "110101",
            "101010", "101011", "0100111", "0001100", "0001000", "0010111", "0000011", "0000100",
            "0101000", "0101011", "0010011", "0100100", "0011000", "00000010", "00000011", "00011010",
            "00011011", "00010010", "00010011", "00010100", "00010101", "00010110", "00010111", "00101000",
            "00101001", "00101010", "00101011", "00101100", "00101101", "00000100", "00000101", "00001010",
            "00001011", "01010010", "01010011", "01010100", "01010101", "00100100", "00100101", "01011000",
            "01011001", "01011010", "01011011", "01001010", "01001011", "00110010", "00110011", "00110100"
        };

        // 64 to 1728
        private static readonly string[] WhiteMakeup =
        {
            "11011", "10010", "010111", "0110111", "00110110", "00110111", "01100100", "01100101",
            "01101000", "01100111", "011001100", "011001101", "011010010", "011010011", "011010100", "011010101",
            "011010110", "011010111", "011011000", "011011001", "011011010", "011011011", "010011000", "010011001",
            "010011010", "011000", "010011011"
        };

        /// <summary>
        /// Same layout as the white table, but these codes run up to 12 bits, so many of them need
        /// the second slot.
        /// </summary>
        private static readonly string[] BlackTerminating =
        {
            "0000110111", "010", "11", "10", "011", "0011", "0010", "00011",
            "000101", "000100", "0000100", "0000101", "0000111", "00000100", "00000111", "000011000",
            "0000010111", "0000011000", "0000001000", "00001100111", "00001101000", "00001101100", "00000110111", "00000101000",
            "00000010111", "00000011000", "000011001010", "000011001011", "000011001100", "000011001101", "000001101000", "000001101001",
            "000001101010", "000001101011", "000011010010", "000011010011", "000011010100", "000011010101", "000011010110", "000011010111",
            "000001101100", "000001101101", "000011011010", "000011011011", "000001010100", "000001010101", "000001010110", "000001010111",
            "000001100100", "000001100101", "000001010010", "000001010011", "000000100100", "000000110111", "000000111000", "000000100111",
            "000000101000", "000001011000", "000001011001", "000000101011", "000000101100", "000001011010", "000001100110", "000001100111"
        };

        // 64 to 1728
        private static readonly string[] BlackMakeup =
        {
            "0000001111", "000011001000", "000011001001", "000001011011", "000000110011", "000000110100", "000000110101", "0000001101100",
            "0000001101101", "0000001001010", "0000001001011", "0000001001100", "0000001001101", "0000001110010", "0000001110011", "0000001110100",
            "0000001110101", "0000001110110", "0000001110111", "0000001010010", "0000001010011", "0000001010100", "0000001010101", "0000001011010",
            "0000001011011", "0000001100100", "0000001100101"
        };

        // 1792 to 2560, the same for white and black
        private static readonly string[] ExtendedMakeup =
        {
            "00000001000", "00000001100", "00000001101", "000000010010", "000000010011", "000000010100", "000000010101",
            "000000010110", "000000010111", "000000011100", "000000011101", "000000011110", "000000011111"
        };

        /// <summary>
        /// Slots that no code reaches keep the default 0 in both Value and Length, and a code of 8
        /// bits or fewer leaves the slot after it at length 0, which is what marks it unused.
        /// </summary>
        public static readonly byte[] WhiteValue = new byte[Slots];
        public static readonly byte[] WhiteLength = new byte[Slots];
        public static readonly byte[] BlackValue = new byte[Slots];
        public static readonly byte[] BlackLength = new byte[Slots];

        static CCITTEncodingTables()
        {
            // The static field initializers, the code strings included, run before this body, so
            // both calls see filled string arrays; white and black get separate tables.
            Fill(WhiteValue, WhiteLength, WhiteTerminating, WhiteMakeup);
            Fill(BlackValue, BlackLength, BlackTerminating, BlackMakeup);
        }

        private static void Fill(byte[] values, byte[] lengths, string[] terminating, string[] makeup)
        {
            // n runs from 0 to 63, so a run of n lands at slot 2n.
            for (int n = 0; n < terminating.Length; n++)
                Put(values, lengths, n * 2, terminating[n]);
            // Both makeup arrays hold 27 codes, so k = 1 to 27 (64 to 1728 pixels) fills slots 128
            // to 180.
            for (int k = 1; k <= makeup.Length; k++)
                Put(values, lengths, (63 + k) * 2, makeup[k - 1]);
            // From k = 28 (1792 pixels) to 40 the colour arrays have no entry, so the shared codes
            // are used: with makeup.Length = 27, k = 28 reads ExtendedMakeup[0] and k = 40 reads
            // [12], all 13 entries.
            for (int k = makeup.Length + 1; k <= 40; k++)
                Put(values, lengths, (63 + k) * 2, ExtendedMakeup[k - makeup.Length - 1]);
        }

        private static void Put(byte[] values, byte[] lengths, int slot, string code)
        {
            // At most the first 8 bits go into the first slot; a shorter code goes in whole.
            string first = code.Length > 8 ? code.Substring(0, 8) : code;
            // Left-aligns the bits in the byte: "0111" parses to 7, shifted by 8 - 4 = 4 gives 112
            // (binary 01110000), stored with length 4; an 8-bit code is not shifted.
            values[slot] = (byte)(Convert.ToInt32(first, 2) << (8 - first.Length));
            lengths[slot] = (byte)first.Length;
            // The longest code here is 13 bits, so the remainder is at most 5 bits and two slots
            // always hold a whole code.
            if (code.Length > 8)
            {
                string rest = code.Substring(8);
                // Example "0000110111": the first slot gets "00001101" = 13 with length 8, and the
                // rest "11" = 3 shifted by 6 gives 192 with length 2.
                values[slot + 1] = (byte)(Convert.ToInt32(rest, 2) << (8 - rest.Length));
                lengths[slot + 1] = (byte)rest.Length;
            }
        }
    }
}
