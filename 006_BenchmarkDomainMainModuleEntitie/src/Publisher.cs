using System.Runtime.Serialization;

namespace Benchmark.Domain.MainModule.Entities
{
    /// <summary>
    /// IsReference keeps object identity across serialization.
    /// </summary>
    [DataContract(IsReference = true)]
    public class Publisher
    {
        public delegate void ValueChangedHandler(Publisher item, string propertyName, object oldValue, object newValue);

        public event ValueChangedHandler ValueChanged;

        internal void PublishChanged(string propertyName, object oldValue, object newValue)
        {
            // The null check keeps raising the event from failing when nobody has subscribed.
            if (ValueChanged != null)
            {
                ValueChanged(this, propertyName, oldValue, newValue);
            }
        }
    }
}
