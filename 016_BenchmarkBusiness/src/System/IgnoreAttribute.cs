/*
 * Declares a marker attribute in the System namespace, whose ToString returns its class name.
 */
using System;

namespace System
{
    public class IgnoreAttribute : Attribute
    {
        public override string ToString()
        {
            return "IgnoreAttribute";
        }
    }
}
