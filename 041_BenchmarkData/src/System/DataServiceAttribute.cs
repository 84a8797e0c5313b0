/*
 * Defines a serializable attribute that holds an ignore flag, defaulting to false, and returns its
 * type name from ToString.
 */
using System;

namespace System
{
    [Serializable]
    public class DataServiceAttribute : Attribute
    {
        private bool _ignore;

        public DataServiceAttribute()
        {
        }

        public DataServiceAttribute(bool ignore = false)
        {
            this._ignore = ignore;
        }

        public override string ToString()
        {
            return "DataServiceAttribute";
        }
    }
}
