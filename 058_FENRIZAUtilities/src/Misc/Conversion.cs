using System;

namespace FENRIZA.Utilities.Misc
{
   /// <summary>
   /// Converts loosely typed values into booleans...
   /// </summary>
   [Obsolete("This is to be used only for Dratarel.")]
   public class Conversion
   {
      /// <summary>
      /// Returns true for "true", "yes", "on" and "1", false for their opposites,
      /// for empty values, null and anything that cannot be converted.
      /// </summary>
      public static bool ConvertBoolFromObj(object obj)
      {
         bool output = false;
         char[] digits = "01".ToCharArray();
         try
         {
            if (obj != null)
            {
               switch (obj.ToString().ToLower())
               {
                  case "":
                     output = false;
                     break;
                  case "true":
                  case "yes":
                  case "on":
                  case "1":
                     output = true;
                     break;
                  case "false":
                  case "no":
                  case "off":
                  case "0":
                     output = false;
                     break;
                  default:
                     output = Convert.ToBoolean(Convert.ToInt32(obj.ToString()[obj.ToString().LastIndexOfAny(digits)].ToString()));
                     break;
               }
            }
         }
         catch
         {
            output = false;
         }
         return output;
      }
   }
}
