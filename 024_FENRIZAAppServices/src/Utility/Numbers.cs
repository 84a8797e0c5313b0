using System;
using System.Text;

namespace FENRIZA.AppServices.Utility
{
    public class Numbers
    {
        /// <summary>
        /// The class is used only through its static members, and this private constructor keeps
        /// other code from creating instances.
        /// </summary>
        private Numbers()
        {
        }

        /// <summary>
        /// Returns -1 when a numeral repeats too often, 0 when GetTmpVal2 rejects a rising pair,
        /// and the sum otherwise. Letters match regardless of case. An empty string returns 0, and
        /// null throws at ToLower.
        /// </summary>
        public static Int64 RomanToNumber(string roman)
        {
            Int64 i, nReturn = 0;
            Int64 n, nStrLen, nHighNum, nLowNum, nHighNum2 = 0;
            Int64 nNumeral;
            string sNumeral;
            roman = roman.ToLower();
            // M has no repeat limit in this check, so "MMMM" passes on and sums to 4000.
            if (roman.IndexOf("iiii") > -1 | roman.IndexOf("xxxx") > -1 | roman.IndexOf("cccc") > -1 | roman.IndexOf("vv") > -1 | roman.IndexOf("ll") > -1 | roman.IndexOf("dd") > -1)
                return -1;

            nStrLen = roman.Length;

            string tchar = string.Empty;
            // Each numeral letter becomes a rank digit in order of value, so comparing ranks
            // compares values; "xiv" becomes "312". Other characters are copied unchanged, and
            // Convert.ToInt64 in the second loop throws FormatException for any that are not
            // digits.
            StringBuilder sr = new StringBuilder();
            string tmpval2 = string.Empty;
            for (i = 0; i < nStrLen; i++)
            {
                tmpval2 = string.Empty;
                tchar = roman.Substring(Convert.ToInt32(i), 1);
                switch (tchar)
                {
                    case "i":
                        tmpval2 = "1";
                        break;
                    case "v":
                        tmpval2 = "2";
                        break;
                    case "x":
                        tmpval2 = "3";
                        break;
                    case "l":
                        tmpval2 = "4";
                        break;
                    case "c":
                        tmpval2 = "5";
                        break;
                    case "d":
                        tmpval2 = "6";
                        break;
                    case "m":
                        tmpval2 = "7";
                        break;

                }

                if (tmpval2.Length > 0)
                    sr.Append(tmpval2);

                else
                    sr.Append(tchar);

            }

            // From here roman holds one rank digit per original character, so nStrLen still equals
            // its length.
            roman = sr.ToString();
            for (i = 0; i < nStrLen; i++)
            {

                nNumeral = Convert.ToInt64(roman.Substring(Convert.ToInt32(i), 1));
                if (i < nStrLen)
                {
                    // The last numeral has no following numeral, so the look-ahead rank stays
                    // 0 and GetTmpVal2 takes the plain-add branch.
                    if (i == nStrLen - 1)
                        nHighNum = 0;

                    else
                        nHighNum = Convert.ToInt64(roman.Substring(Convert.ToInt32(i) + 1, 1));

                    if (nStrLen == 1)
                        nHighNum = 0;

                    else if (i < nStrLen - 2)
                    {
                        // nHighNum2 is the rank two places ahead, which GetTmpVal2 uses to check
                        // the numeral after a pair. Near the end it is 0, which is below every
                        // rank and never equals one, so it never blocks a pair.
                        nHighNum2 = Convert.ToInt64(roman.Substring(Convert.ToInt32(i) + 2, 1));

                    }
                    else
                        nHighNum2 = 0;

                    switch (nNumeral - 1)
                    {
                        case 6:
                            nReturn = GetTmpVal2(nNumeral, nHighNum, nHighNum2, nReturn, i, 1000);
                            break;
                        case 5:
                            nReturn = GetTmpVal2(nNumeral, nHighNum, nHighNum2, nReturn, i, 500);
                            break;
                        case 4:
                            nReturn = GetTmpVal2(nNumeral, nHighNum, nHighNum2, nReturn, i, 100);
                            break;
                        case 3:
                            nReturn = GetTmpVal2(nNumeral, nHighNum, nHighNum2, nReturn, i, 50);
                            break;
                        case 2:
                            nReturn = GetTmpVal2(nNumeral, nHighNum, nHighNum2, nReturn, i, 10);
                            break;
                        case 1:
                            nReturn = GetTmpVal2(nNumeral, nHighNum, nHighNum2, nReturn, i, 5);
                            break;
                        case 0:
                            nReturn = GetTmpVal2(nNumeral, nHighNum, nHighNum2, nReturn, i, 1);
                            break;
                    }

                    // A subtractive pair also consumes the following numeral.
                    if (nHighNum > nNumeral)
                        i++;

                }

                else
                    nReturn += ConvertValue(nNumeral);


                // GetTmpVal2 marks a rejected pair with -1, which ends the walk with a result of
                // 0. For "vx", V (rank 2) may not precede X, so 0 is returned.
                if (nReturn == -1)
                    return 0;

            }

            return nReturn;
        }

        /// <summary>
        /// Builds the numeral by greedy division into thousands, five hundreds, hundreds, fifties,
        /// tens and fives, leaving the ones in nArabic. Thousands are written as that many M with
        /// no upper limit, and 0 gives an empty string.
        /// </summary>
        public static string NumberToRoman(Int64 arabic)
        {
            Int64 nM, nD, nC, nL, nX, nV, nI, nArabic;
            string roman = string.Empty;
            nArabic = arabic;
            nM = nArabic / 1000;
            nArabic = nArabic - (nM * 1000);
            nD = nArabic / 500;
            nArabic = nArabic - (nD * 500);
            nC = nArabic / 100;
            nArabic = nArabic - (nC * 100);
            nL = nArabic / 50;
            nArabic = nArabic - (nL * 50);
            nX = nArabic / 10;
            nArabic = nArabic - (nX * 10);
            nV = nArabic / 5;
            nArabic = nArabic - (nV * 5);
            // PadRight on an empty string repeats the character the given number of times. A
            // negative count, as from an input of -1000, throws ArgumentOutOfRangeException.
            roman = string.Empty.PadRight(Convert.ToInt32(nM), Convert.ToChar("M"));
            // A count of 4 in one place is written subtractively, and the five-unit above it picks
            // the nine form or the four form. For 1994 the division gives M=1, D=1, C=4, L=1, X=4,
            // V=0 and 4 ones, so the three checks append CM, XC and IV, giving MCMXCIV.
            if (nC == 4)
            {
                if (nD == 1)
                    roman = roman + "CM";

                else
                    roman = roman + "CD";
            }
            else
                roman = roman + string.Empty.PadRight(Convert.ToInt32(nD), Convert.ToChar("D")) + string.Empty.PadRight(Convert.ToInt32(nC), Convert.ToChar("C"));

            // Same rule for tens: 90 leaves L=1 and X=4, giving XC, while 40 has L=0 and gives XL.
            if (nX == 4)
            {
                if (nL == 1)
                    roman = roman + "XC";
                else
                    roman = roman + "XL";

            }
            else
                roman = roman + string.Empty.PadRight(Convert.ToInt32(nL), Convert.ToChar("L")) + string.Empty.PadRight(Convert.ToInt32(nX), Convert.ToChar("X"));

            // Same rule for ones: 9 leaves V=1 and 4 ones, giving IX.
            if (nArabic == 4)
            {
                if (nV == 1)
                    roman = roman + "IX";
                else
                    roman = roman + "IV";

            }
            else
                roman = roman + string.Empty.PadRight(Convert.ToInt32(nV), Convert.ToChar("V")) + string.Empty.PadRight(Convert.ToInt32(nArabic), Convert.ToChar("I"));

            return roman;
        }

        /// <summary>
        /// Applies the subtractive rule to one numeral. nChar and nNextChar are ranks, and intValue
        /// is the face value of nChar. When the next numeral is not larger, intValue is added.
        /// Otherwise the pair is allowed only in two cases. The first is when the next rank is one
        /// higher and the current numeral is not V, L or D (ranks 2, 4 and 6), as in IV, XL and CD. The
        /// second is when the next rank is two higher and the next numeral is not L or D (ranks 4
        /// and 6), as in IX, XC and CM. In both cases the numeral after the pair must be lower than
        /// the larger one and must differ from the smaller one. For "IX" (ranks 1 and 3) this adds
        /// 10 - 1 = 9. Any other rising pair returns -1.
        /// </summary>
        private static Int64 GetTmpVal2(Int64 nChar, Int64 nNextChar, Int64 nNextChar1, Int64 tmpVal, Int64 cnt, Int64 intValue)
        {
            if (nNextChar > nChar)
            {
                // For "il" the rank gap is 3, so neither case holds. For "ixi" the numeral after
                // the pair equals the smaller one. Both cases return -1.
                if ((((nNextChar - nChar == 1) & !(nChar == 2 | nChar == 4 | nChar == 6)) | ((nNextChar - nChar == 2) & !(nNextChar == 4 | nNextChar == 6))) & (nNextChar1 < nNextChar) & (nNextChar1 != nChar))
                {
                    // For "cm" (ranks 5 and 7), ConvertValue(7) gives 1000 and intValue is 100, so
                    // 900 is added.
                    tmpVal = tmpVal + ConvertValue(nNextChar) - intValue;
                    cnt += 1;
                }
                else
                    tmpVal = -1;
            }
            else
                tmpVal = tmpVal + intValue;

            return tmpVal;
        }

        /// <summary>
        /// Maps a rank from 1 (I) to 7 (M) back to its face value. Any other value, 0 included,
        /// maps to 0.
        /// </summary>
        private static Int64 ConvertValue(Int64 nVal)
        {
            Int64 tmpval;
            switch (nVal - 1)
            {
                case 6:
                    tmpval = 1000;
                    break;
                case 5:
                    tmpval = 500;
                    break;
                case 4:
                    tmpval = 100;
                    break;
                case 3:
                    tmpval = 50;
                    break;
                case 2:
                    tmpval = 10;
                    break;
                case 1:
                    tmpval = 5;
                    break;
                case 0:
                    tmpval = 1;
                    break;
                default:
                    tmpval = 0;
                    break;
            }

            return tmpval;
        }

        /// <summary>
        /// Spells a number with a two-letter suffix as an English ordinal, choosing the helper by
        /// digit count: "23rd" gives "TWENTY THIRD" and "105th" gives "ONE HUNDRED FIFTH". Four or
        /// more digits return the uppercased input, so "1234th" gives "1234TH".
        /// </summary>
        public static string ConvertOrdinalToString(string word)
        {
            word = word.ToUpper();
            int i = 0;
            // x - 1 runs from Length - 3 down to 0, so only the characters before the suffix are
            // counted. For "23RD" it checks index 1 and then index 0, and counts 2.
            for (int x = word.Length - 2; x > 0; x--)
            {
                if (IsPureNumeric(word.Substring(x - 1, 1)))
                    i++;
            }

            // The last two characters are taken as the suffix. A word shorter than two characters
            // makes Substring throw ArgumentOutOfRangeException.
            string ext = word.Substring(word.Length - 2);
            // Removing the suffix leaves the digits. This parse runs before the switch, so a
            // non-numeric prefix throws FormatException even where the default case would have
            // returned the word.
            int n = Convert.ToInt32(word.Replace(ext, ""));
            switch (i)
            {
                case 1: // single
                    return ConvertSingleDigitsToLiterals(n, ext);
                case 2: // double
                    return ConvertDoubleDigitsToLiterals(n, ext);
                case 3: // triple
                    return ConvertTripleDigitsToLiterals(n, ext);
                default:
                    return word;
            }
        }

        /// <summary>
        /// Only the suffix decides 1st, 2nd and 3rd, so the number itself is not checked for those.
        /// "TH" yields words only for 4 to 9. Every other combination returns an empty string.
        /// </summary>
        internal static string ConvertSingleDigitsToLiterals(int number, string ext)
        {
            string result = string.Empty;
            // ext is uppercased here, so lowercase suffixes also match.
            switch (ext.ToUpper())
            {
                case ("ST"):
                    result = "FIRST";
                    break;
                case ("ND"):
                    result = "SECOND";
                    break;
                case ("RD"):
                    result = "THIRD";
                    break;
                case ("TH"):
                    {
                        switch (number)
                        {
                            case 4:
                                result = "FOURTH";
                                break;
                            case 5:
                                result = "FIFTH";
                                break;
                            case 6:
                                result = "SIXTH";
                                break;
                            case 7:
                                result = "SEVENTH";
                                break;
                            case 8:
                                result = "EIGHTH";
                                break;
                            case 9:
                                result = "NINTH";
                                break;
                        }
                        break;
                    }
            }

            return result;
        }

        /// <summary>
        /// Expects exactly two digits, split into h (tens) and l (ones); a one-digit number makes
        /// the second Substring throw. Round tens use their own ordinal and ignore ext. 21 to 99
        /// join the tens word with the ordinal of l, so 47 with "TH" gives "FORTY SEVENTH". 11 to
        /// 19 use the teen ordinals. A case the single-digit helper does not cover, such as 22 with
        /// "TH", leaves that part empty and gives "TWENTY ".
        /// </summary>
        internal static string ConvertDoubleDigitsToLiterals(int number, string ext)
        {
            string result = string.Empty;
            int h = Convert.ToInt32(number.ToString().Substring(0, 1));
            int l = Convert.ToInt32(number.ToString().Substring(1, 1));
            if (number.ToString().EndsWith("0"))
            {
                switch (number)
                {
                    case 10:
                        result = "TENTH";
                        break;
                    case 20:
                        result = "TWENTIETH";
                        break;
                    case 30:
                        result = "THIRTIETH";
                        break;
                    case 40:
                        result = "FORTIETH";
                        break;
                    case 50:
                        result = "FIFTIETH";
                        break;
                    case 60:
                        result = "SIXTIETH";
                        break;
                    case 70:
                        result = "SEVENTIETH";
                        break;
                    case 80:
                        result = "EIGHTIETH";
                        break;
                    case 90:
                        result = "NINETIETH";
                        break;
                }
            }
            else
            {
                if (number > 19)
                {
                    switch (h)
                    {
                        case 2:
                            result = "TWENTY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                        case 3:
                            result = "THIRTY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                        case 4:
                            result = "FORTY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                        case 5:
                            result = "FIFTY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                        case 6:
                            result = "SIXTY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                        case 7:
                            result = "SEVENTY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                        case 8:
                            result = "EIGHTY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                        case 9:
                            result = "NINETY " + ConvertSingleDigitsToLiterals(l, ext);
                            break;
                    }
                }
                else
                {
                    switch (number)
                    {
                        case 11:
                            result = "ELEVENTH";
                            break;
                        case 12:
                            result = "TWELFTH";
                            break;
                        case 13:
                            result = "THIRTEENTH";
                            break;
                        case 14:
                            result = "FOURTEENTH";
                            break;
                        case 15:
                            result = "FIFTEENTH";
                            break;
                        case 16:
                            result = "SIXTEENTH";
                            break;
                        case 17:
                            result = "SEVENTEENTH";
                            break;
                        case 18:
                            result = "EIGHTEENTH";
                            break;
                        case 19:
                            result = "NINETEENTH";
                            break;
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// h is the hundreds digit and v the last two digits as text. A v of "00" gives the plain
        /// hundredth form, so 100 gives "ONE HUNDREDTH". A v below 10, such as "05", goes to the
        /// single-digit helper, and anything else to the two-digit one: 250 with "TH" gives "TWO
        /// HUNDRED FIFTIETH".
        /// </summary>
        internal static string ConvertTripleDigitsToLiterals(int number, string ext)
        {
            string result = string.Empty;
            int h = Convert.ToInt32(number.ToString().Substring(0, 1));
            string v = number.ToString().Substring(1);
            if (Convert.ToInt32(v) == 0)
                return ConvertOnesToLiteral(h) + " HUNDREDTH";
            if (Convert.ToInt32(v) < 10)
                return ConvertOnesToLiteral(h) + " HUNDRED " + ConvertSingleDigitsToLiterals(Convert.ToInt32(v), ext);
            return ConvertOnesToLiteral(h) + " HUNDRED " + ConvertDoubleDigitsToLiterals(Convert.ToInt32(v), ext);
        }

        /// <summary>
        /// Spells 1 to 9; every other value, not only 0, returns "ZERO".
        /// </summary>
        internal static string ConvertOnesToLiteral(int number)
        {
            switch (number)
            {
                case 1:
                    return "ONE";
                case 2:
                    return "TWO";
                case 3:
                    return "THREE";
                case 4:
                    return "FOUR";
                case 5:
                    return "FIVE";
                case 6:
                    return "SIX";
                case 7:
                    return "SEVEN";
                case 8:
                    return "EIGHT";
                case 9:
                    return "NINE";
                default:
                    return "ZERO";
            }
        }

        /// <summary>
        /// Only exact multiples of ten from 20 to 90 have a word. Anything else, 10 included, gives
        /// an empty string, so callers handle 10 themselves.
        /// </summary>
        internal static string ConvertTensToLiteral(int number)
        {
            switch (number)
            {
                case 20:
                    return "TWENTY";
                case 30:
                    return "THIRTY";
                case 40:
                    return "FORTY";
                case 50:
                    return "FIFTY";
                case 60:
                    return "SIXTY";
                case 70:
                    return "SEVENTY";
                case 80:
                    return "EIGHTY";
                case 90:
                    return "NINETY";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Covers 11 to 19 only; 10 and any other value give an empty string.
        /// </summary>
        internal static string ConvertTeensToLiteral(int number)
        {
            switch (number)
            {
                case 11:
                    return "ELEVEN";
                case 12:
                    return "TWELVE";
                case 13:
                    return "THIRTEEN";
                case 14:
                    return "FOURTEEN";
                case 15:
                    return "FIFTEEN";
                case 16:
                    return "SIXTEEN";
                case 17:
                    return "SEVENTEEN";
                case 18:
                    return "EIGHTEEN";
                case 19:
                    return "NINETEEN";
                default:
                    return "";
            }
        }

        /// <summary>
        /// True only for a non-empty string whose every character lies between '0' and '9', so
        /// signs, spaces and decimal points make it false. Null throws when Length is read.
        /// </summary>
        public static bool IsPureNumeric(string word)
        {
            if (word.Length == 0)
            {
                return false;
            }

            for (int i = 0; i < word.Length; i++)
            {
                if (word[i] < '0')
                {
                    return false;
                }
                else if (word[i] > '9')
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Checks that a digit string ends with the suffix its last digit calls for, with the
        /// suffix matched in any case. The last digit is word[Length - 3]. Digits 1, 2 and 3 take
        /// ST, ND and RD unless the digit before them is 1, as in 11, 12 and 13, which take TH like
        /// every other digit. So "22nd" and "112th" are true, and "12nd" is false.
        /// </summary>
        public static bool IsOrdinal(string word)
        {
            // The shortest ordinal is one digit plus a two-letter suffix.
            if (word.Length < 3)
            {
                return false;
            }

            // Everything before the suffix must be digits, so "1a2nd" fails here.
            if (Numbers.IsPureNumeric(word.Substring(0, word.Length - 2)))
            {
                switch (word[word.Length - 3])
                {
                    case '0':
                    case '4':
                    case '5':
                    case '6':
                    case '7':
                    case '8':
                    case '9':
                        {
                            if (Char.ToUpper(word[word.Length - 2]) != 'T')
                            {
                                return false;
                            }
                            if (Char.ToUpper(word[word.Length - 1]) != 'H')
                            {
                                return false;
                            }
                            return true;
                        }
                    case '1':
                        {
                            // A one-digit number has no tens digit, so this length check guards
                            // the read of word[Length - 4].
                            if (word.Length > 3)
                            {
                                if (word[word.Length - 4] == '1')
                                {
                                    if (Char.ToUpper(word[word.Length - 2]) != 'T')
                                    {
                                        return false;
                                    }
                                    if (Char.ToUpper(word[word.Length - 1]) != 'H')
                                    {
                                        return false;
                                    }
                                    return true;
                                }
                            }

                            if (Char.ToUpper(word[word.Length - 2]) != 'S')
                            {
                                return false;
                            }

                            if (Char.ToUpper(word[word.Length - 1]) != 'T')
                            {
                                return false;
                            }
                            return true;
                        }
                    case '2':
                        {
                            if (word.Length > 3)
                            {
                                if (word[word.Length - 4] == '1')
                                {
                                    if (Char.ToUpper(word[word.Length - 2]) != 'T')
                                    {
                                        return false;
                                    }
                                    if (Char.ToUpper(word[word.Length - 1]) != 'H')
                                    {
                                        return false;
                                    }
                                    return true;
                                }
                            }

                            if (Char.ToUpper(word[word.Length - 2]) != 'N')
                            {
                                return false;
                            }

                            if (Char.ToUpper(word[word.Length - 1]) != 'D')
                            {
                                return false;
                            }
                            return true;

                        }
                    case '3':
                        {
                            if (word.Length > 3)
                            {
                                if (word[word.Length - 4] == '1')
                                {
                                    if (Char.ToUpper(word[word.Length - 2]) != 'T')
                                    {
                                        return false;
                                    }
                                    if (Char.ToUpper(word[word.Length - 1]) != 'H')
                                    {
                                        return false;
                                    }
                                    return true;
                                }
                            }

                            if (Char.ToUpper(word[word.Length - 2]) != 'R')
                            {
                                return false;
                            }

                            if (Char.ToUpper(word[word.Length - 1]) != 'D')
                            {
                                return false;
                            }
                            return true;
                        }
                    default:
                        return false;
                }
            }
            else
                return false;
        }

        /// <summary>
        /// Lookup entries in "WORD|value" form for words that stand alone as numbers, split at the
        /// pipe when read. NINTEEN and NINETEEN both map to 19. Entries are searched in order and
        /// matched regardless of case.
        /// </summary>
        private static string[] numberWords = new string[] {
            "ZERO|0",
            "ONE|1",
            "TWO|2",
            "THREE|3",
            "FOUR|4",
            "FIVE|5",
            "SIX|6",
            "SEVEN|7",
            "EIGHT|8",
            "NINE|9",
            "TEN|10",
            "ELEVEN|11",
            "TWELVE|12",
            "THIRTEEN|13",
            "FOURTEEN|14",
            "FIFTEEN|15",
            "SIXTEEN|16",
            "SEVENTEEN|17",
            "EIGHTEEN|18",
            "NINTEEN|19",
            "NINETEEN|19",
            "TWENTY|20",
            "THIRTY|30",
            "FORTY|40",
            "FIFTY|50",
            "SIXTY|60",
            "SEVENTY|70",
            "EIGHTY|80",
            "NINETY|90"
        };

        /// <summary>
        /// Multiplier words in the same "WORD|value" form. ConvertLiteralToNumber keeps these as
        /// words in its first pass and applies them in MultiplyNumbersInString.
        /// </summary>
        private static string[] numberWordsOver = new string[] {
            "HUNDRED|100",
            "THOUSAND|1000",
            "MILLION|1000000",
            "BILLION|1000000000",
            "TRILLION|1000000000000"
        };

        /// <summary>
        /// Order matters: adding before multiplying turns "twenty one thousand" into "20 1
        /// thousand", then "21 thousand", then "21000", while multiplying first would give 20 +
        /// 1000. The final addition joins products with the numbers after them. Words that are not
        /// numbers pass through unchanged.
        /// </summary>
        public static string ConvertLiteralToNumber(string words)
        {
            string result = ReplaceLiteralWithNumbers(words, false);
            result = AddNumbersInString(result);
            result = MultiplyNumbersInString(result, 0);
            result = AddNumbersInString(result);
            return result.Trim();
        }

        /// <summary>
        /// Replaces a number followed by a multiplier word with their product. String.Replace
        /// rewrites every occurrence of that pair anywhere in the string, not just the one found at
        /// i. After a replacement the string is split again from i, so the product can meet the
        /// next multiplier.
        /// </summary>
        private static string MultiplyNumbersInString(string result, int index)
        {
            string[] words = result.Split(" ".ToCharArray());
            string word;
            string nextword;
            Int64 number = 0;

            for (int i = index; i < words.Length; i++)
            {
                word = words[i];
                if (i + 1 < words.Length)
                    nextword = words[i + 1];
                else
                    nextword = string.Empty;

                // On the last word nextword is always empty, so the loop returns here. A one-word
                // or empty input comes back unchanged.
                if (i == words.Length - 1)
                {
                    if (nextword == string.Empty)
                        return result;
                }

                // The multiplier is matched against numberWordsOver regardless of case, and the
                // switch compares its uppercase form, so every match sets number. "5 HUNDRED
                // THOUSAND" becomes "500 THOUSAND" and then "500000".
                if ((IsPureNumeric(word)) && isNumericWord(nextword, true))
                {
                    switch (nextword.ToUpper())
                    {
                        case "HUNDRED":
                            number = Convert.ToInt64(word) * 100;
                            break;
                        case "THOUSAND":
                            number = Convert.ToInt64(word) * 1000;
                            break;
                        case "MILLION":
                            number = Convert.ToInt64(word) * 1000000;
                            break;
                        case "BILLION":
                            number = Convert.ToInt64(word) * 1000000000;
                            break;
                        case "TRILLION":
                            number = Convert.ToInt64(word) * 1000000000000;
                            break;
                    }

                    result = result.Replace(word + " " + nextword, number.ToString());
                    return MultiplyNumbersInString(result, i);
                }
            }

            return result;
        }

        /// <summary>
        /// Commas are removed first, so "thousand," still matches. Each space-separated token is
        /// trimmed and looked up, then replaced by its value or copied as it stands. The joined
        /// result is trimmed to drop the leading space. With over false, multiplier words stay as
        /// words: "Two Hundred Five" gives "2 Hundred 5".
        /// </summary>
        private static string ReplaceLiteralWithNumbers(string words, bool over)
        {
            string result = string.Empty;
            words = words.Replace(",", "");
            foreach (string s in words.Split(" ".ToCharArray()))
            {
                if (isNumericWord(s.Trim(), over))
                    result = result + " " + getNumericValue(s.Trim(), over);
                else
                    result = result + " " + s;
            }

            return result.Trim();
        }

        /// <summary>
        /// Sums a number with the number right after it, so "20 1" becomes "21". Pairs are read
        /// from the split taken on entry, and String.Replace writes each sum into result, changing
        /// every occurrence of that pair there.
        /// </summary>
        private static string AddNumbersInString(string result)
        {
            string[] words = result.Split(" ".ToCharArray());
            string word;
            string nextword;
            Int64 number = 0;

            for (int i = 0; i < words.Length; i++)
            {
                word = words[i];
                if (i + 1 < words.Length)
                    nextword = words[i + 1];
                else
                    nextword = string.Empty;

                if (i == words.Length - 1)
                {
                    if (nextword == string.Empty)
                        return result;
                }

                // Both words must be digit strings. A number next to a word such as "hundred" is
                // left for MultiplyNumbersInString.
                if ((IsPureNumeric(word) && IsPureNumeric(nextword)))
                {
                    number = Convert.ToInt64(word) + Convert.ToInt64(nextword);
                    result = result.Replace(word + " " + nextword, number.ToString());
                    AddNumbersInString(result);
                }
            }

            return result;
        }

        /// <summary>
        /// Returns the value of the first entry whose word equals the input regardless of case, or
        /// 0 when none does; over picks numberWordsOver instead of numberWords.
        /// ReplaceLiteralWithNumbers calls isNumericWord first, so it never gets the 0 fallback.
        /// </summary>
        private static int getNumericValue(string word, bool over)
        {
            string[] _numberWords;

            if (!over)
                _numberWords = numberWords;
            else
                _numberWords = numberWordsOver;

            foreach (string s in _numberWords)
            {
                if (string.Compare(s.Split("|".ToCharArray())[0], word, true) == 0)
                    return Convert.ToInt32(s.Split("|".ToCharArray())[1]);
            }

            return 0;
        }

        /// <summary>
        /// Uses the same table choice and case-insensitive match as getNumericValue, and reports
        /// only whether an entry exists.
        /// </summary>
        private static bool isNumericWord(string word, bool over)
        {
            string[] _numberWords;

            if (!over)
                _numberWords = numberWords;
            else
                _numberWords = numberWordsOver;

            foreach (string s in _numberWords)
            {
                if (string.Compare(s.Split("|".ToCharArray())[0], word, true) == 0)
                    return true;
            }

            return false;
        }

        /// <summary>
        /// Spells out a digit string according to its length. For example, "1234" gives "ONE
        /// THOUSAND TWO HUNDRED THIRTY FOUR", and "40" gives "FORTY". Lengths above 5 give an
        /// empty string. Convert.ToInt32 throws
        /// FormatException for text that is not a number.
        /// </summary>
        public static string ConvertNumberToString(string word)
        {
            // Parsing first makes non-numeric text throw before any branch. The switch then goes
            // by the length of the text, not by its value.
            int number = Convert.ToInt32(word);
            string result = string.Empty;
            switch (word.Length)
            {
                case 1:
                    result = ConvertOnesToLiteral(Convert.ToInt32(word));
                    break;
                case 2:
                    // 10 is checked first because ConvertTeensToLiteral starts at 11. For 47 the
                    // tens word comes from "40" and the ones word from "7", giving "FORTY SEVEN".
                    if (number == 10)
                        result = "TEN";
                    else if (number < 20)
                        result = ConvertTeensToLiteral(number);
                    else if (word.EndsWith("0"))
                        result = ConvertTensToLiteral(number);
                    else
                        result = ConvertTensToLiteral(Convert.ToInt32(word.Substring(0, 1) + "0")) + " " + ConvertOnesToLiteral(Convert.ToInt32(word.Substring(1, 1)));
                    break;
                case 3:
                    result = ConvertOnesToLiteral(Convert.ToInt32(word.Substring(0, 1))) + " HUNDRED";
                    // Parsing the rest and printing it again drops leading zeros, so "305"
                    // recurses on "5" and gives "THREE HUNDRED FIVE" rather than taking the
                    // two-digit path with "05".
                    if (!word.EndsWith("00"))
                        result = result + " " + ConvertNumberToString(Convert.ToInt32(word.Substring(1)).ToString());
                    break;
                case 4:
                    result = ConvertOnesToLiteral(Convert.ToInt32(word.Substring(0, 1))) + " THOUSAND";
                    // For "1010" the rest "010" becomes "10", giving "ONE THOUSAND TEN".
                    if (!word.EndsWith("000"))
                        result = result + " " + ConvertNumberToString(Convert.ToInt32(word.Substring(1)).ToString());
                    break;
                case 5:
                    // The first two digits give the thousands, and the last three are spelled
                    // after them.
                    result = ConvertNumberToString(word.Substring(0, 2)) + " THOUSAND";
                    // For "12345" this gives "TWELVE THOUSAND THREE HUNDRED FORTY FIVE".
                    if (!word.EndsWith("000"))
                        result = result + " " + ConvertNumberToString(Convert.ToInt32(word.Substring(2)).ToString());
                    break;
               
            }

            return result;

        }
    }
}
