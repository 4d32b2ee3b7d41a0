/*
 * Keeps a bounded list of recent items with the newest stored last, and exposes it in reverse so
 * index 0 is the latest. Adding an item that is already present moves it to the newest position
 * instead of storing it twice.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;

namespace PLC
{
	/// <summary>
	/// Attention with the elements of the queue must to call constuctor
	/// </summary>
	public class RingBuffer<T>
	{
		private List<T> items;

		public T this[Int32 index]
		{
			get
			{
				if (index < 0 || index > items.Count - 1)
					return default(T);
				else
				{
					// After adding a, b, c, this[0] is c and this[2] is a. An out-of-range index
					// returns default(T) rather than throwing.
					return items[Count - 1 - index];
				}
			}
		}
		public Int32 Count => items.Count;
		public Int32 MaxIndex { get; private set; }
		public RingBuffer(Int32 count = 8)
		{
			if (count > 0)
				MaxIndex = count;
			items = new List<T>();
		}

		public Boolean HasItems()
		{
			for (Int32 index = 0; index <= items.Count - 1; index++)
				if (!EqualityComparer<T>.Default.Equals(items[index], default(T)))
					return true;

			return false;
		}
		/// <summary>
		/// used Equals() without type converting
		/// </summary>
		public void Add(T item)
		{
			if (!EqualityComparer<T>.Default.Equals(item, default(T)) && items.Contains(item))
				items.Remove(item);
			// The oldest entry is dropped first, so with MaxIndex 2, adding a, b, c leaves b then
			// c.
			if (items.Count >= MaxIndex)
				items.RemoveAt(0);
			items.Add(item);
		}
	}
}
