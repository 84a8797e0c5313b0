namespace Niem.NiemCore.v20 {
    using System.Collections.Generic;
    
    
    /// <summary>
    /// Turns plain strings into the NIEM string lists the schema classes hold (every NIEM element
    /// may repeat, so each text is a list of proxy strings) and reads them back.
    /// </summary>
    /// <typeparam name="T">The proxy string type of the list (String, TextType, ProperNameTextType, ...).</typeparam>
    public static class NiemStringHelper<T> where T : Niem.Proxy.xsd.v20.String, new() {
        
        /// <summary>
        /// A one-element list holding the value; null (the element is left out) for a null or empty value.
        /// </summary>
        public static List<T> ToList(string value) {
            if (string.IsNullOrEmpty(value)) {
                return null;
            }
            T item = new T();
            item.Value = value;
            return new List<T>(new T[] { item });
        }
        
        /// <summary>
        /// The value of the first element; an empty string when the list is missing or empty.
        /// </summary>
        public static string FirstValue(List<T> values) {
            return ValueByPosition(values, 1);
        }
        
        /// <summary>
        /// The value at a one-based position of the list; an empty string when there is no such element.
        /// </summary>
        public static string ValueByPosition(List<T> values, int position) {
            if (values == null || position < 1 || position > values.Count || values[position - 1] == null) {
                return string.Empty;
            }
            return values[position - 1].Value ?? string.Empty;
        }
    }
}
