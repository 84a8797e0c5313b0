using System;
using System.Collections;

namespace FENRIZA.AppServices
{
	/// <summary>
	/// A strongly typed collection of DictionaryEntry objects.
	/// </summary>
	[Serializable()]
	public class DictionaryEntryCollection : CollectionBase
	{
		/// <summary>
		/// Initializes a new instance of DictionaryEntryCollection.
		/// </summary>
		public DictionaryEntryCollection()  {}

		/// <summary>
		/// Initializes a new instance of the DictionaryEntryCollection based on an array of entries.
		/// </summary>
		/// <param name="entries">An array of DictionaryEntry from which the contents are copied</param>
		public DictionaryEntryCollection(DictionaryEntry[] entries)
		{
			// A null array throws ArgumentNullException from ArrayList.AddRange.
			this.InnerList.AddRange(entries);
		}


		/// <summary>
		/// Adds the specified DictionaryEntry to the DictionaryEntryCollection.
		/// </summary>
		/// <param name="DictionaryEntry">The DictionaryEntry to add.</param>
		/// <returns>The index at which the new element was inserted.</returns>
		public int Add(DictionaryEntry DictionaryEntry)
		{	
			// No duplicate check; the same entry can be added more than once.
			return (this.InnerList.Add(DictionaryEntry));	
		}


		/// <summary>
		/// Adds the contents of another DictionaryEntryCollection to the end of the collection.
		/// </summary>
		/// <param name="collection">A DictionaryEntryCollection containing the DictionaryEntry objects to add.</param>
		public void AddRange(DictionaryEntryCollection collection)
		{
			this.InnerList.AddRange(collection);
		}

		/// <summary>
		/// Adds the contents of an array of entries to the end of the collection.
		/// </summary>
		/// <param name="entries">An array containing the DictionaryEntry objects to add.</param>
		public void AddRange(DictionaryEntry[] entries)
		{
			this.InnerList.AddRange(entries);
		}


		/// <summary>
		/// Removes the specified DictionaryEntry.
		/// </summary>
		/// <param name="DictionaryEntry">The DictionaryEntry to remove.</param>
		public void Remove(DictionaryEntry DictionaryEntry)
		{	
			// DictionaryEntry is a struct, so removal matches on equal Key and Value, and only the
			// first such entry is removed.
			this.InnerList.Remove(DictionaryEntry);
		}


		/// <summary>
		/// Gets the DictionaryEntry at the given index in this DictionaryEntryCollection.
		/// </summary>
		public DictionaryEntry this[int index]
		{
			get { return (DictionaryEntry)this.InnerList[index];}
		}

		
		/// <summary>
		/// Copies the elements of the DictionaryEntryCollection to an Array, starting at a particular Array index.
		/// </summary>
		/// <param name="target">The one-dimensional Array that is the destination of the elements copied from DictionaryEntryCollection. The Array must have zero-based indexing.</param>
		/// <param name="index">The zero-based index in array at which copying begins.</param>
		public void CopyTo(DictionaryEntry[] target, int index)
		{
			this.InnerList.CopyTo(target,index);
		}
    
		/// <summary>
		/// Returns the index of a specified DictionaryEntry in the DictionaryEntryCollection.
		/// </summary>
		/// <param name="order">The DictionaryEntry to locate.</param>
		/// <returns>The index of the specified DictionaryEntry in the DictionaryEntryCollection, or -1 if not found.</returns>
		public int IndexOf(DictionaryEntry order)
		{
			// Matches by value equality of both Key and Value, not by key alone.
			return this.InnerList.IndexOf(order);
		}
    

    /// <summary>
    /// Determine wether a specific DictionaryEntry is in this collection
    /// </summary>
    /// <param name="order"></param>
    /// <returns></returns>
    public bool Contains(DictionaryEntry order) 
    {
      return this.InnerList.Contains(order);
    }
    

		/// <summary>
		/// Inserts a DictionaryEntry into the DictionaryEntryCollection at the specified index.
		/// </summary>
		/// <param name="index">The zero-based index at which value should be inserted.</param>
		/// <param name="order">The DictionaryEntry to insert.</param>
		public void Insert(int index, DictionaryEntry order)
		{
			// Index must lie between 0 and Count inclusive, or ArrayList throws
			// ArgumentOutOfRangeException.
			this.InnerList.Insert(index, order);
		}
  
	
	}


}
