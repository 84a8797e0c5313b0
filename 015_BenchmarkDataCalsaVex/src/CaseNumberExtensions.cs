/*
 * Normalizes free-form case number strings into one consistent form. FormatCaseNumber returns an
 * empty string for null or blank input, runs ProcessCaseNumber, and cuts the result to 45
 * characters. ProcessCaseNumber runs a fixed pipeline: drop non-ASCII characters, optionally turn
 * dashes into spaces and shrink space runs, expand a two-digit year prefix to four digits followed
 * by a space, put a space before a letter suffix, and insert a '0' into certain 16-character
 * sequences. Each step works on the previous step's output, so the lengths and positions that
 * later steps test are the ones left by earlier rewriting.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace Benchmark.Data.CalsaVex
{
    static class CaseNumberExtensions
    {
        public static string FormatCaseNumber(this string caseNumber, bool removeDashAndExtraSpaces = false)
        {
            if (caseNumber == null)
                return string.Empty;

            if (caseNumber.Trim().Length == 0)
                return string.Empty;

            var caseNumberAscii = ProcessCaseNumber(caseNumber, removeDashAndExtraSpaces);

            // Truncation comes after processing, so added century digits and spaces count toward
            // the 45 characters. If the trimmed text is longer than 45, the untrimmed text is too,
            // so Substring stays in range.
            if (caseNumberAscii.Trim().Length > 45)
                caseNumberAscii = caseNumberAscii.Substring(0, 45);

            return caseNumberAscii;
        }
        private static string ProcessCaseNumber(string caseNumber, bool removeDashAndExtraSpaces)
        {
            // The pattern matches every character outside code points 0–127, so non-ASCII
            // characters are removed rather than replaced.
            var caseNumberAscii = Regex.Replace(caseNumber, @"[^\u0000-\u007F]", string.Empty);
            if (removeDashAndExtraSpaces)
            {
                caseNumberAscii = caseNumberAscii.Replace("-", " ");
                // Replacing three spaces before two shrinks longer runs further: four spaces
                // become two after the first Replace and one after the second.
                caseNumberAscii = caseNumberAscii.Replace("   ", " ");
                caseNumberAscii = caseNumberAscii.Replace("  ", " ");
            }
            // The order matters because the year step tests index 2 for a space, which the dash
            // conversion may have just produced. For example "08-09680" becomes "08 09680" and
            // then "2008 09680".
            caseNumberAscii = ConvertFourDigitYearWithSpace(caseNumberAscii);
            caseNumberAscii = PadSuffixWithSpace(caseNumberAscii);
            caseNumberAscii = PadLegacyCJISSequence(caseNumberAscii);

            return caseNumberAscii;
        }

        private static string ConvertFourDigitYearWithSpace(string caseNumber)
        {
            var caseNumberValidated = caseNumber;

            if (caseNumberValidated.Length < 3)
                return caseNumberValidated; 

            char[] chars = caseNumberValidated.ToCharArray(0, caseNumberValidated.Length);

            // 0809680 

            // check for space in 3rd position
            if (chars[2] == ' ')
            {
                // first position number 
                switch (chars[0])
                {
                    // Leading digits 0–6 become 2000s and 7–9 become 1900s, so "97 1234" becomes
                    // "1997 1234". Any other first character gets no prefix.
                    case '0':
                    case '1':
                    case '2':
                    case '3':
                    case '4':
                    case '5':
                    case '6':
                        caseNumberValidated = "20" + caseNumberValidated;
                        break;
                    case '7':
                    case '8':
                    case '9':
                        caseNumberValidated = "19" + caseNumberValidated;
                        break;
                }

                return caseNumberValidated;
            }

            string isdigits = "Y";

            // A trimmed length of at least 5 means the untrimmed array has at least five
            // characters, so the loop below can read indexes 0–4.
            if (caseNumberValidated.Trim().Length >= 5 & CheckForNumeric(chars[0]))
            {
                for (var i = 0; i <= 4; i++)
                {
                    if (chars[i] == ' ')
                        isdigits = "N";
                }

                // Runs of more than eight leading digits are left unchanged. "0809680" has seven
                // leading digits and no space, so it becomes "200809680", and the insert at index
                // 4 then gives "2008 09680".
                if (isdigits.Equals("Y") && GetLeadingDigitsLength(chars) <= 8) // common error
                {
                    // first position number 
                    switch (chars[0])
                    {
                        case '0':
                        case '1':
                        case '2':
                        case '3':
                        case '4':
                        case '5':
                        case '6':
                            caseNumberValidated = "20" + caseNumberValidated;
                            break;
                        case '7':
                        case '8':
                        case '9':
                            caseNumberValidated = "19" + caseNumberValidated;
                            break;
                    }
                    // Now insert insert a space if one had been missing
                    caseNumberValidated = caseNumberValidated.Insert(4, " ");
                }
            }
            return caseNumberValidated;
        }

        /// <summary>
        /// Scans from index 7 and acts only on the first letter it finds. If the character before
        /// that letter is not whitespace, a space is inserted before it; otherwise the text is
        /// returned unchanged. For example "2008 09680CF" has 'C' at index 10 after '0', which
        /// gives "2008 09680 CF".
        /// </summary>
        private static string PadSuffixWithSpace(string caseNumber)
        {
            var caseNumberValidated = caseNumber;
            var index = 0;

            var chararray = caseNumberValidated.Select(c => c);

            foreach (char c in chararray)
            {
                // allow for five trailing numbers, thus start at position 6.
                if (index > 6)
                {
                    // check if char is a letter and preceeding char is non whitespace
                    if (char.IsLetter(c) && !char.IsWhiteSpace(chararray.ElementAt(index - 1)))
                    {
                        caseNumberValidated = caseNumber.Insert(index, " ");
                        break;
                    }
                    if (char.IsLetter(c) && char.IsWhiteSpace(chararray.ElementAt(index - 1)))
                    {
                        break;
                    }
                }
                index++;
            }
            return caseNumberValidated;
        }

        /// <summary>
        /// Applies only when the text is exactly 16 characters after the earlier steps. The last
        /// five characters are searched for within the listed codes text, and on a match a '0' is
        /// inserted at index 5, giving 17 characters.
        /// </summary>
        private static string PadLegacyCJISSequence(string caseNumber)
        {
            // make sure there is 0 in between
            // 57 0868339CFAWS       16 characters
            // this needs to be padded to have a 0 after the 5th character
            var ret = caseNumber;
            if (caseNumber.Length == 16)
            {
                var substring = caseNumber.Substring(11);
                if("MMAES, MMAWS, CFAES, CFAWS, XXAES, XXAWS".Contains(substring))
                    ret = caseNumber.Insert(5, "0");
            }
            return ret;
        }
        /// <summary>
        /// Digits, '.' and char code 8 all count as numeric, so GetLeadingDigitsLength counts
        /// periods too.
        /// </summary>
        private static bool CheckForNumeric(char ch)
        {
            // Characters 0-9 being 48-57, period being 46, backspace being 8
            int iCh = ch;
            if ((iCh >= 48 && iCh <= 57) || (iCh == 46) || (iCh == 8))
                return true;

            return false;
        }

        // Find out how many characters at the beginning of the array are integers and return the number.
        private static int GetLeadingDigitsLength(char[] chars)
        {
            int chararraylength = chars.Length;
            int leadingDigitsLength = 0;
            for (int i = 0; i < chararraylength; i++)
            {
                // filter out the integers
                if (CheckForNumeric(chars[i]))
                {
                    // The loop stops at the first non-numeric character, so i + 1 is the count so
                    // far. An empty array or a non-numeric first character yields 0.
                    leadingDigitsLength = i + 1;
                }
                else
                {
                    break;
                }
            }
            return leadingDigitsLength;
        }
    }
}
