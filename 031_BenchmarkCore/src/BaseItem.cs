/*
 * Supplies the shared base for model items and their list collections. It converts to and from
 * JSON through JavaScriptSerializer, holds an Option value with an optional override that decides
 * BaseItemEdit, and passes field access by name to Shared. Every JSON method catches all
 * exceptions and returns a fallback instead: default(T), an empty list, or an empty string. The
 * Combine extensions merge item sequences through DistinctBy, which walks items in Option order
 * and keeps the first item for each key, then wrap the survivors in the matching collection type.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Web.Script.Serialization;

namespace Benchmark.Core
{
    [Serializable]
	[DataContract]
	public abstract class BaseItem<T> : BaseItem
	{
		public static T FromJson(string json)
		{
			try
			{                
				JavaScriptSerializer jsonSerializer = new JavaScriptSerializer();
				return jsonSerializer.Deserialize<T>(json);
			}
			catch(Exception ex)
			{
				// Any exception, malformed JSON included, is dropped and default(T) is returned,
				// which is null when T is a class, so callers must check for it.
				return default(T);
			}

		}
	}

	[Serializable]
	[DataContract]
	public abstract class BaseItem 
	{
	    [DataMember]
        public Options Option { get; set; }
        /// <summary>
        /// Override set only through SetOption; it is not a DataMember, so data contract
        /// serialization leaves it out and a deserialized item falls back to Option.
        /// </summary>
        private Options? _option;

		[DataMember]
	    public bool BaseItemEdit
	    {
            get
            {
                Options testOption = _option.HasValue ? _option.Value : Option;
                // Editable unless the effective option is Benchmark_Data_CalsaVex.
                return testOption != Options.Benchmark_Data_CalsaVex;
            }
            // Assignments are discarded; the value is always recomputed from the override or
            // Option.
            set
            {
            }
	    }

		[DataMember]
		public virtual int BaseItemID { get; set; }

        public void SetOption(Options option)
        {
			_option = option;
        }

        public object GetFieldValue(string fieldName)
        {
            return Shared.GetFieldValue(this, fieldName);
        }

        public void SetFieldValue(string fieldName, object value)
        {
            Shared.SetFieldValue(this, fieldName, value);
        }

        public string ToJson()
        {
            try
            {
                JavaScriptSerializer jsonSerializer = new JavaScriptSerializer();
                return jsonSerializer.Serialize(this);
            }
            catch (Exception ex)
            {
                return string.Empty;
            }

        }
	}

    [Serializable]
	[CollectionDataContract]
	public class BaseItemCollection<T> : List<T>
	{
		/// <summary>
		/// A null list is accepted and leaves the collection empty.
		/// </summary>
		public BaseItemCollection(IEnumerable<T> list) {
            if (list != null)
                AddRange(list);
        }

        public BaseItemCollection() : base() { }

        public static List<T> FromJson(string json)
        {
            try
            {
                JavaScriptSerializer jsonSerializer = new JavaScriptSerializer();
                // Deserializes into BaseItemCollection<T> and hands it back as List<T>; on any
                // exception the result is a new empty List<T>.
                return jsonSerializer.Deserialize<BaseItemCollection<T>>(json);
            }
            catch(Exception ex)
            {
				return new List<T>();
            }

        }

		/// <summary>
		/// Builds a GenericComparer from the key selector and the requested SortOrder, then calls
		/// List.Sort, which is not stable, so items with equal keys may swap places.
		/// </summary>
		public void Sort(Func<T,IComparable> propertyName, bool ascending)
		{
			if (ascending)
			{
				Sort(new GenericComparer<T>(propertyName, SortOrder.Ascending));
			}
			else
			{
				Sort(new GenericComparer<T>(propertyName, SortOrder.Descending));
			}
		}

        public string ToJson()
        {
            try
            {
                // Raised to Int32.MaxValue so long lists are not rejected by the serializer's
                // default length limit, which the single-item ToJson still applies.
                JavaScriptSerializer jsonSerializer = new JavaScriptSerializer { MaxJsonLength = Int32.MaxValue };
                return jsonSerializer.Serialize(this);
            }
            catch (Exception ex)
            {
                return string.Empty;
            }

        }

        protected virtual void Dispose(bool disposing) {
        }
	}

	public static class BaseItemCollectionExtensions
	{
		/// <summary>
		/// Private helper: records each key with the Option of its first item and yields that item;
		/// with byOption set, later items whose Option equals the recorded one are yielded too.
		/// </summary>
		static IEnumerable<TSource> DistinctBy<TSource, TKey>(this IEnumerable<TSource> source,
			Func<TSource, TKey> keySelector, bool byOption = false)
			where TSource : BaseItem
		{
			Dictionary<TKey, Options> seenKeys = new Dictionary<TKey, Options>();
			// OrderBy is stable, so items with equal Option keep their input order, and for each
			// key the item with the lowest Option is seen first.
			foreach (TSource element in source.OrderBy(x => x.Option))
			{
				var item = keySelector(element);
				var isNew = !seenKeys.ContainsKey(item);
				if(isNew) seenKeys.Add(item, element.Option);

				// Example with byOption true and one key over items with Options a, a, b (a
				// sorting before b): the first is new, the second matches the recorded a and is
				// kept, and the b item is dropped.
				if (isNew || (byOption && seenKeys[item] == element.Option)) yield return element;
			}
		}

		public static CourtEvents Combine(this IEnumerable<CourtEvent> events) {
				// Anonymous-type keys compare by value, so events match only when JudgeId, Start
				// and Location are all equal; byOption true keeps duplicates that share the first
				// Option.
				return new CourtEvents(events.DistinctBy(x => new { x.JudgeId, x.Start, x.Location}, true));
		}

			public static EventCases Combine(this IEnumerable<EventCase> events) {
				// Wraps the events as given, with no deduplication.
				return new EventCases(events);
		}

		public static CourtCaseNotes Combine(this IEnumerable<CourtCaseNote> notes) {
				return new CourtCaseNotes(notes.DistinctBy(x => x.CaseNoteId));
		}

		public static CaseDocumentList Combine(this IEnumerable<CaseDocument> dockets) {
				return new CaseDocumentList(dockets.DistinctBy(x => x.CaseDocketId));
		}

		public static DateResults Combine(this IEnumerable<DateResult> dateResults)
		{
			DateResults results = new DateResults();
			// Keeps one result per Date.Date value, the first in Option order.
			results.AddRange(dateResults.DistinctBy(x => x.Date.Date));
			return results;
		}
	}

}
