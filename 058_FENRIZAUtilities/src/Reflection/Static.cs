/*
 * Reads a public property of an object by name through reflection, returning null when the
 * property is missing or reading it throws.
 */
using System;
using System.Reflection;

namespace FENRIZA.Utilities.Reflection
{
   public class Static
   {
      public static object FieldByName(object item, string fieldName)
      {
         object value = null;
         try
         {
            #region - attempt to get the property...;
                        
            // Only properties are searched, not fields, and the name must match exactly; a null
            // item throws here and ends as null.
            PropertyInfo pInfo = item.GetType().GetProperty(fieldName);
            if (pInfo != null)
            {
               value = pInfo.GetValue(item, null);
            }

            #endregion
         }
         catch (Exception e)
         {
         }
         return value;
      }
   }
}
