/*
 * Base class for entities that announce property changes. PublishChanged passes a property name
 * with its old and new values to ValueChanged subscribers, and three properties read record
 * details through IPublisher when the subclass implements that interface.
 */
using System.Runtime.Serialization;

namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    public class Publisher
    {
        public delegate void ValueChangedHandler(Publisher item, string propertyName, object oldValue, object newValue);

        public event ValueChangedHandler ValueChanged;

        /// <summary>The table of the record (IPublisher.TableName), for the auto-docket rules.</summary>
        public string TableName
        {
            get { return (this as IPublisher)?.TableName; }
        }

        /// <summary>The id of the record (IPublisher.ID).</summary>
        public int ID
        {
            // Returns 0 instead of throwing when the instance does not implement IPublisher.
            get { var publisher = this as IPublisher; return publisher == null ? 0 : publisher.ID; }
        }

        /// <summary>The domain broker of the record (IPublisher.GlobalClass).</summary>
        public g GlobalClass
        {
            get { return (this as IPublisher)?.GlobalClass; }
            // The setter silently does nothing for instances that are not IPublisher.
            set { var publisher = this as IPublisher; if (publisher != null) publisher.GlobalClass = value; }
        }

        internal void PublishChanged(string propertyName, object oldValue, object newValue)
        {
            if (ValueChanged != null)
            {
                ValueChanged(this, propertyName, oldValue, newValue);
            }
        }
    }
}
