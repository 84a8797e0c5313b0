/*
 * Static helpers for character codes, for digit and letter tests, and for extracting the text
 * between two markers; the private constructor keeps the class from being instantiated.
 */
using System;
using System.Text;
using System.Windows.Forms;

namespace FENRIZA.AppServices.Utility
{
	public class Strings
    {
		private Strings()
		{
		}

		public static int Asc(char c)
		{
			return Convert.ToInt32(c);
		}

		public static char Chr(int i)
		{
			return Convert.ToChar(i);
		}

		/// <summary>
		/// Every character must pass char.IsNumber, so an empty string returns true and a null
		/// string throws.
		/// </summary>
		public static bool IsNumeric(string s)
		{
			bool returnValue = true;
			int slen = s.Length;
			for ( int i = 0; i < slen; i++ )
			{
				returnValue = returnValue & char.IsNumber(s, i);
			}
				
			return returnValue;
		}
		/// <summary>
		/// Keeps only characters that char.IsLetter accepts, in their original order.
		/// </summary>
		public static string RemoveNonAlpha(string s)
		{

			StringBuilder sb = new StringBuilder();
            int slen = s.Length;
			for ( int i = 0; i < slen; i++ )
			{
				if (char.IsLetter(s, i))
				{
					sb.Append(s.Substring(i, 1));
				}
			}
				
			return sb.ToString();
		}

        /// <summary>
        /// Both markers are found by their first occurrence in the whole text: for "a[x]b" with "["
        /// and "]", start 2 and length 1 give "x". If the right marker comes first, the negative
        /// length makes Substring throw and the catch returns an empty string.
        /// </summary>
        public static string GetValue(string text, string left, string right)
        {
            int leftIndex = text.IndexOf(left);
            int rightIndex = text.IndexOf(right);
            String strReturn = String.Empty;
            try
            {
                if (leftIndex == -1 | rightIndex == -1)
                {
                    strReturn = "";
                }
                else
                {
                    int returnStartIndex = leftIndex + left.Length;
                    int returnLength = rightIndex - returnStartIndex;
                    strReturn = text.Substring(returnStartIndex, returnLength).Trim();
                }
            }
            catch (IndexOutOfRangeException)
            {
                strReturn = String.Empty;
            }
            catch (Exception)
            {
                strReturn = String.Empty;
            }
            return strReturn;
        }
        
        
    }
}
