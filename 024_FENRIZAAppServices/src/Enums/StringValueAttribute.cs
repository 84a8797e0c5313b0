using System;

namespace FENRIZA.AppServices.Enums
{
    /// <summary>
    /// A custom attribute used on enum declarations to provide contextual information about the enum values
    /// </summary>
    public class StringValueAttribute : System.Attribute
    {
        private string _value;

        public StringValueAttribute(string value)
        {
            _value = value;
        }

        public string Value
        {
            get { return _value; }
        }
    }
}
