using System;
using System.Data.SqlClient;

namespace FENRIZA.AppServices.Utility {
    /// <summary>
    /// Number conversions that turn only an InvalidCastException into zero.
    /// </summary>
    public class Conversion {

        private Conversion() {
        }

        /// <summary>Converts an object to a short with protection against
        /// InvalidCastException.</summary>
        /// <param name="obj">Object to attempt number conversion on.</param>
        /// <returns>Returns a short containing either the converted value
        /// or a zero indicating a failure to convert.</returns>
        public static System.Int16 ToInt16(object obj) {
            System.Int16 shortObj = Convert.ToInt16(0);
            Utility.Numbers.IsPureNumeric(obj.ToString());

            try {
                // A non-numeric string throws FormatException and an out-of-range value throws
                // OverflowException, and both propagate. A null obj has already thrown on ToString
                // above.
                shortObj = Convert.ToInt16(obj);
            }
            catch (System.InvalidCastException) {
                shortObj = Convert.ToInt16(0);
            }
            return (shortObj);
        } //ToInt16

        /// <summary>Converts an object to an int with protection against
        /// InvalidCastException.</summary>
        /// <param name="obj">Object to attempt number conversion on.</param>
        /// <returns>Returns an int containing either the converted value
        /// or a zero indicating a failure to convert.</returns>
        public static int ToInt32(object obj) {
            int intObj = 0;
            Utility.Numbers.IsPureNumeric(obj.ToString());

            try {
                intObj = Convert.ToInt32(obj);
            }
            catch (System.InvalidCastException) {
                intObj = 0;
            }
            return (intObj);
        } //ToInt32

        /// <summary>Converts an object to a long with protection against
        /// InvalidCastException.</summary>
        /// <param name="obj">Object to attempt number conversion on.</param>
        /// <returns>Returns a long containing either the converted value
        /// or a zero indicating a failure to convert.</returns>
        public static long ToInt64(object obj) {
            long tempLong = 0;
            Utility.Numbers.IsPureNumeric(obj.ToString());

            try {
                tempLong = Convert.ToInt64(obj);
            }
            catch (System.InvalidCastException) {
                tempLong = 0;
            }
            return (tempLong);
        } // end method ToInt64


        /// <summary>Converts an object to a decimal with protection against
        /// InvalidCastException.</summary>
        /// <param name="obj">Object to attempt number conversion on.</param>
        /// <returns>Returns a decimal containing either the converted value
        /// or a zero indicating a failure to convert.</returns>
        public static decimal ToDecimal(object obj) {
            decimal decObj;
            decObj = 0;
            try {
                // Unlike the integer versions, a null obj gives zero here, because
                // Convert.ToDecimal(null) returns 0.
                decObj = Convert.ToDecimal(obj);
            }
            catch (System.InvalidCastException) {
                decObj = 0;
            }
            return (decObj);
        } //ToDecimal
    }
} // namespace
