using System;
using System.Linq;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Hilfsklasse zum Mergen von Repository-Elementen.
	/// </summary>
	public static class RepositoryMerger
	{
		/// <summary>
		/// Merged die Daten aus Item2 in Item1.
		/// </summary>
		/// <param name="item1">Datensatz in dem gemergt wird.</param>
		/// <param name="item2">Datensatz aus dem gemergt wird.</param>
		public static void MergeItem(IRepositoryItem item1, IRepositoryItem item2)
		{
			// Änderungsdatum bestimmen.
			DateTime newChangeDateTime = item2.ChangeDateTime > item1.ChangeDateTime ? item2.ChangeDateTime : item1.ChangeDateTime;

			// Element selbst mergen.
			item1.MergeProperties(item2);

			// Änderungsdatum setzen.
			item1.ChangeDateTime = newChangeDateTime;

			// If either side has no children, there are no children to merge.
			if ((item1.Children == null) || (item2.Children == null))
			{
				return;
			}

			// über alle Kind-Elemente von Item2 iterieren.
			foreach (IRepositoryElement itemChild2 in item2.Children)
			{
				// In Item1 gleichnamiges Tag-Element suchen.
				foreach (IRepositoryElement itemChild1 in item1.Children)
				{
					// Children are paired by display name; the first match wins, and children of
					// item2 without a match are dropped.
					if (itemChild1.DisplayName == itemChild2.DisplayName)
					{
						// Falls ItemCollection, in ItemCollection mergen.
						if (itemChild1 is IRepositoryItemCollection)
						{
							// The cast assumes the same-named child in item2 has the same kind;
							// otherwise it throws.
							MergeItems((IRepositoryItemCollection)itemChild1, (IRepositoryItemCollection)itemChild2);
						}
						// anderenfalls in Item mergen.
						else
						{
							MergeItem((IRepositoryItem)itemChild1, (IRepositoryItem)itemChild2);
						}

						break; // inneren loop verlassen, da passendes Element gefunden.
					}
				} // inneren loop Ende
			} // äußeren loop Ende
		}

		/// <summary>
		/// Merged die Daten aus ItemCollection2 in ItemCollection1.
		/// </summary>
		/// <param name="itemCollection1">Datensatz in dem gemergt wird.</param>
		/// <param name="itemCollection2">Datensatz aus dem gemergt wird.</param>
		public static void MergeItems(IRepositoryItemCollection itemCollection1, IRepositoryItemCollection itemCollection2)
		{
			// A null source leaves the target and its change date untouched; a null target throws.
			if (itemCollection2 == null)
			{
				return;
			}

			// Änderungsdatum bestimmen.
			DateTime newChangeDateTime = itemCollection2.ChangeDateTime > itemCollection1.ChangeDateTime ? itemCollection2.ChangeDateTime : itemCollection1.ChangeDateTime;

			// über alle RepositoryItems von ItemCollection2 iterieren.
			foreach (IRepositoryItem item2 in itemCollection2)
			{
				// passendes Tag suchen.
				if (!itemCollection1.Contains(item2.Guid))
				{
					// ggf. Item anfügen.
					itemCollection1.AppendItem(item2);

					// nachgelagertes Element verschieben, falls PredecessorGuid angegeben wurde.
					if ((item2.PredecessorGuid != Guid.Empty) && !itemCollection1.IsAutoSorting)
					{
						// Element an den Anfang verschieben, falls es an erster Position stehen soll.
						if (item2.PredecessorGuid == RepositoryConstants.FirstPositionPredecessorGuid)
						{
							// The appended item is last, so index Count-1 moves it to the front.
							itemCollection1.Move(itemCollection1.Count() - 1, 0);
						}
						else
						{
							// Index counts one past the predecessor, so the new item lands right
							// after it. Example: predecessor at position 2 gives index 3. If no
							// predecessor is found, the item stays at the end.
							int index = 0;
							foreach (IRepositoryItem item1 in itemCollection1)
							{
								index++;
								if (item1.Guid == item2.PredecessorGuid)
								{
									itemCollection1.Move(itemCollection1.Count() - 1, index);
									break;
								}
							}
						}
					}
				}
				else
				{
					// Items already present by Guid are merged recursively instead of appended.
					MergeItem(itemCollection1.GetByGuid(item2.Guid), item2);
				}
			}

			// Änderungsdatum setzen.
			itemCollection1.ChangeDateTime = newChangeDateTime;
		}
	}
}
