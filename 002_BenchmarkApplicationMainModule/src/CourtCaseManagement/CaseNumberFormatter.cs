using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Application.MainModule.CourtCaseManagement
{
    /// <summary>
    /// The parts of a typed case number: the court type found in it, the open year and the
    /// sequence number, and any letters after the sequence (case type or defendant suffix).
    /// </summary>
    public class CaseNumberParts
    {
        public cCourtType CourtType { get; set; }
        public int Year { get; set; }
        public int Sequence { get; set; }
        public string Extra { get; set; }
    }

    /// <summary>
    /// Turns what a user types as a case number ("09 CF 123", "2009CF000123A", "9cf123") into the
    /// form of a court type's CaseNumberFormat, whose {{...}} tokens are CaseOpenYearDate.ToString("yyyy"),
    /// CourtTypeCode, CaseSequenceNumber.ToString("000000"), CountyBranchCode, DefendantIdentifier and
    /// CaseTypeCode. Parts that are not known become the SQL wildcard %, so the result can be used
    /// in a LIKE. Two-digit years are taken in the current century unless that is in the future.
    /// </summary>
    public static class CaseNumberFormatter
    {
        private const string YearToken = "CaseOpenYearDate.ToString(";
        private const string SequenceToken = "CaseSequenceNumber.ToString(";

        /// <summary>
        /// Finds the court type and the year, sequence and trailing letters in the typed value;
        /// null when no court type code is in it or it has no digits.
        /// </summary>
        public static CaseNumberParts Parse(string data, IEnumerable<cCourtType> courtTypes, int currentYear)
        {
            if (string.IsNullOrWhiteSpace(data) || courtTypes == null)
                return null;

            string compact = new string(data.Where(c => !char.IsWhiteSpace(c) && c != '-').ToArray()).ToUpperInvariant();

            // The first run of letters is the court type code; digits before it are the year,
            // digits after it the sequence, letters after those the extra part.
            int start = 0;
            while (start < compact.Length && char.IsDigit(compact[start])) start++;
            int end = start;
            while (end < compact.Length && char.IsLetter(compact[end])) end++;
            if (start == end)
                return null;

            string code = compact.Substring(start, end - start);
            cCourtType courtType = courtTypes.FirstOrDefault(ct => ct.CourtTypeCode != null && string.Equals(ct.CourtTypeCode.Trim(), code, StringComparison.OrdinalIgnoreCase));
            if (courtType == null)
                return null;

            string yearDigits = compact.Substring(0, start);
            int seqEnd = end;
            while (seqEnd < compact.Length && char.IsDigit(compact[seqEnd])) seqEnd++;
            string seqDigits = compact.Substring(end, seqEnd - end);
            string extra = compact.Substring(seqEnd);

            if (yearDigits.Length == 0 || seqDigits.Length == 0)
                return null;

            int year = int.Parse(yearDigits, CultureInfo.InvariantCulture);
            if (yearDigits.Length <= 2)
                year = ExpandYear(year, currentYear);

            return new CaseNumberParts
            {
                CourtType = courtType,
                Year = year,
                Sequence = int.Parse(seqDigits, CultureInfo.InvariantCulture),
                Extra = extra
            };
        }

        /// <summary>A two-digit year in the current century, or the one before when that would be in the future.</summary>
        public static int ExpandYear(int twoDigitYear, int currentYear)
        {
            int century = currentYear - currentYear % 100;
            int year = century + twoDigitYear;
            return year > currentYear ? year - 100 : year;
        }

        /// <summary>
        /// The case number in the court type's format; unknown branch, defendant or case type parts
        /// are %, and the extra letters typed after the sequence fill the first of them.
        /// Returns null when the court type has no usable format.
        /// </summary>
        public static string Format(CaseNumberParts parts)
        {
            if (parts == null || parts.CourtType == null || string.IsNullOrWhiteSpace(parts.CourtType.CaseNumberFormat))
                return null;

            string format = parts.CourtType.CaseNumberFormat.Trim();
            string yearFormat = TokenFormat(format, YearToken);
            string sequenceFormat = TokenFormat(format, SequenceToken);
            if (string.IsNullOrEmpty(yearFormat) || string.IsNullOrEmpty(sequenceFormat))
                return null;

            string extra = parts.Extra ?? string.Empty;
            var output = new StringBuilder();
            int pos = 0;
            while (pos < format.Length)
            {
                int open = format.IndexOf("{{", pos, StringComparison.Ordinal);
                int close = open < 0 ? -1 : format.IndexOf("}}", open, StringComparison.Ordinal);
                if (open < 0 || close < 0)
                {
                    output.Append(format.Substring(pos));
                    break;
                }

                output.Append(format.Substring(pos, open - pos));
                string token = format.Substring(open + 2, close - open - 2).ToUpperInvariant();
                if (token.Contains("CASEOPENYEARDATE"))
                {
                    output.Append(new DateTime(parts.Year, 1, 1).ToString(yearFormat, CultureInfo.InvariantCulture));
                }
                else if (token.Contains("CASESEQUENCENUMBER"))
                {
                    output.Append(parts.Sequence.ToString(sequenceFormat, CultureInfo.InvariantCulture));
                }
                else if (token.Contains("COURTTYPECODE"))
                {
                    output.Append(parts.CourtType.CourtTypeCode.Trim());
                }
                else if (token.Contains("COUNTYBRANCHCODE") || token.Contains("DEFENDANTIDENTIFIER") || token.Contains("CASETYPECODE"))
                {
                    output.Append(extra.Length > 0 ? extra : "%");
                    extra = string.Empty;
                }
                pos = close + 2;
            }

            string result = output.ToString() + extra;
            while (result.Contains("  "))
                result = result.Replace("  ", " ");
            while (result.Contains(" %"))
                result = result.Replace(" %", "%");
            return result;
        }

        private static string TokenFormat(string format, string token)
        {
            int pos = format.IndexOf(token, StringComparison.OrdinalIgnoreCase);
            if (pos < 0)
                return null;
            int start = pos + token.Length;
            int end = format.IndexOf(")", start, StringComparison.Ordinal);
            if (end < 0)
                return null;
            return format.Substring(start, end - start).Replace("\"", "");
        }
    }
}
