/*
 * String and sequence helpers: fixed-length slices from either end of a string, quoting with
 * doubled inner quotes, and round-robin splitting of a sequence.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Benchmark.Core
{
  public static class ExtensionMethods
  {
    public static string Left(this string inString, int length)
    {
      if (length < 0) 
        throw new Exception("Argument 'Length' must be greater or equal to zero");

      // A string shorter than length comes back whole, with no exception.
      if (inString.Length < length) 
        return (inString);
      else
        return (inString.Substring(0, length));
    }

    public static string QuoteDelimit(this string inString)
    {
      return "\"" + (inString ?? String.Empty).Replace("\"", "\"\"") + "\"";
    }

    public static string Right(this string inString, int length)
    {
      if (length < 0) 
        throw new Exception("Argument 'Length' must be greater or equal to zero");

      if (inString.Length <= length) 
        return (inString);
      else
        return (inString.Substring(inString.Length - length));
    }

    /// <summary>
    /// Deals items round-robin by position modulo parts, so five items a to e with 2 parts give {a,
    /// c, e} and {b, d}. Parts must be nonzero or the modulo throws.
    /// </summary>
    public static IEnumerable<IEnumerable<T>> Split<T>(this IEnumerable<T> list, Int32 parts)
    {
      var i = 0;
      return from name in list
             group name by i++ % parts into part
             select part.AsEnumerable();
    }
  }
}
