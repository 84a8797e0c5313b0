using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Runtime.Serialization;

namespace RenreTia.Core
{
    /// <summary>
    /// Common base for every item in a BaseItemCollection, giving access to fields by property name
    /// through reflection.
    /// </summary>
    [DataContract]
    public abstract class BaseItem : IDisposable
    {
        /// <summary>
        /// Abstract implementation that allows a generic collection
        /// to return a specific value.
        /// </summary>
        /// <param name="fieldName">The property name that needs a value</param>
        /// <returns>object</returns>
        public object GetFieldValue(string fieldName)
        {
            return Shared.GetFieldValue(this,fieldName);
        }

        /// <summary>
        /// Sets the value of a property using reflection
        /// </summary>
        /// <param name="fieldName">The name of the property to set</param>
        /// <param name="value">The value to set the field to</param>
        public void SetFieldValue(string fieldName, object value)
        {
            Shared.SetFieldValue(this,fieldName,value);
        }

        /// <summary>
        /// This is the standard dispose pattern. Subclasses override Dispose(bool); the base
        /// version releases nothing.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize( this);
        }

        protected virtual void Dispose( bool disposing )
        {
        }
    }

    public static class Shared
    {
        /// <summary>
        /// The name must match a public instance property exactly, case included. An unknown name
        /// makes GetProperty return null, which then throws NullReferenceException.
        /// </summary>
        public static object GetFieldValue(object obj, string fieldName)
        {
            return obj.GetType().GetProperty(fieldName).GetValue(obj, null);
        }

        public static void SetFieldValue(object obj, string fieldName, object value)
        {
            // The value must already be of the property's type, because no conversion happens and
            // a mismatch throws ArgumentException.
            obj.GetType().GetProperty(fieldName).SetValue(obj, value, null);
        }
    }

    /// <summary>
    /// The list is typed as BaseItem, so items must be cast back to their concrete type when read.
    /// </summary>
    [CollectionDataContract]
    public abstract class BaseItemCollection : List<BaseItem>,IDisposable 
    {
        /// <summary>
        /// This function needs to be overridden:
        /// Example (AuctionCasePtys):
        /// public override RenreTia.Core.BaseItem AddItem()
        ///{
        ///    return new RenreTia.Core.AuctionCasePty();
        ///}
        /// </summary>
        /// <returns>BaseItem</returns>
        public abstract BaseItem AddItem();

        /// <summary>
        /// Convenience function in order to quickly sort items in the collection.
        /// </summary>
        /// <param name="propertyName">The property name</param>
        /// <param name="ascending">Sort order</param>
        public void Sort(string propertyName,bool ascending)
        {
            if(ascending==true){
                // Sort reads the property from each item's concrete type, so properties declared
                // on the concrete item type can be used as a sort key.
                this.Sort((x, y) => Comparer<object>.Default.Compare(x.GetFieldValue(propertyName), y.GetFieldValue(propertyName)));
            }
            else
            {
                this.Sort((x, y) => Comparer<object>.Default.Compare(y.GetFieldValue(propertyName), x.GetFieldValue(propertyName)));

            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize( this);
        }

        protected virtual void Dispose( bool disposing )
        {
        }
    }

    public sealed class Enums
        {
        // prevent compiler from automatically generating a public constructor
        Enums() { }

        // constants for connection type
        public enum ConnectionType : int
        {
            Database = 0,
            WebService = 1,
        }

        // constants for database type
        public enum DatabaseType : int
        {
            None = 0,
            SqlServer = 1,
            Oracle = 2,
        }
    }

    /// <summary>
    /// Settings that choose between a database and a web service connection. DatabaseType is meant
    /// to stay None when a web service is used.
    /// </summary>
    public class ConnectionInfo
    {
        public Enums.ConnectionType ConnectionType {get;set;}
        public Enums.DatabaseType DatabaseType { get; set; }
        public string ConnectionString { get; set; }
        public string SettingsGroup { get; set; }
    }
}
