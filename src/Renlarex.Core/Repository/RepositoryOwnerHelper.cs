using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Statische Klasse zur Verwaltung der Owner in Elementen und Listen.
	/// </summary>
	public static class RepositoryOwnerHelper
	{
		/// <summary>
		/// Prüft rekursiv, ob sich ein RepositoryItems, dessen RepositoryItems oder dessen Extension Items vom Owner besitzen.
		/// </summary>
		/// <param name="item">Item.</param>
		/// <param name="owner">Owner.</param>
		/// <returns>True, falls vorhanden.</returns>
		public static bool HasOwnerItems(IRepositoryItem item, string owner)
		{
			if (item == null)
			{
				return false;
			}

			// Only children are checked here; the item's own owner is checked by the collection
			// overload.
			if (item.Children == null)
			{
				return false;
			}
			foreach (IRepositoryElement itemChild in item.Children)
			{
				if (itemChild is IRepositoryItemCollection && HasOwnerItems((IRepositoryItemCollection)itemChild, owner))
				{
					return true;
				}

				if (itemChild is IRepositoryItem && HasOwnerItems((IRepositoryItem)itemChild, owner))
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Prüft rekursiv, ob sich RepositoryItems, deren RepositoryItems oder deren Extension Items vom Owner besitzen.
		/// </summary>
		/// <param name="itemCollection">ItemCollection.</param>
		/// <param name="owner">Owner.</param>
		/// <returns>True, falls vorhanden.</returns>
		public static bool HasOwnerItems(IRepositoryItemCollection itemCollection, string owner)
		{
			// Null collections count as having no owner items.
			if (itemCollection == null)
			{
				return false;
			}

			foreach (IRepositoryItem item in itemCollection)
			{
				// Prüfung auf Owner-Property und ModifiedProperties
				if ((owner == null) || (item.Owner == owner) || (item.HasModifiedProperties(owner)) || HasOwnerItems(item, owner))
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Zählt rekursiv die Owner auf, die sich in RepositoryItems, deren RepositoryItems und derer Extension Items befinden.
		/// </summary>
		/// <param name="item">Item.</param>
		/// <param name="ownerList">Owner-Liste.</param>
		public static void GetOwnersForItem(IRepositoryItem item, ref List<string> ownerList)
		{
			if (item == null)
			{
				return;
			}

			// Prüfung auf Owner-Property
			// Keeps the list free of duplicates; a null owner may be added once.
			if (!ownerList.Contains(item.Owner))
			{
				ownerList.Add(item.Owner);
			}

			if (item.Children == null)
			{
				// Items without a children list have no child owners to add.
				return;
			}

			foreach (IRepositoryElement itemChild in item.Children)
			{
				if (itemChild is IRepositoryItemCollection)
				{
					GetOwnersForItems((IRepositoryItemCollection)itemChild, ref ownerList);
				}

				if (itemChild is IRepositoryItem)
				{
					GetOwnersForItem((IRepositoryItem)itemChild, ref ownerList);
				}
			}
		}

		/// <summary>
		/// Zählt rekursiv die Owner auf, die sich in RepositoryItems, deren RepositoryItems und derer Extension Items befinden.
		/// </summary>
		/// <param name="itemCollection">ItemCollection.</param>
		/// <param name="ownerList">Owner-Liste.</param>
		public static void GetOwnersForItems(IRepositoryItemCollection itemCollection, ref List<string> ownerList)
		{
			if (itemCollection == null)
			{
				return;
			}

			foreach (IRepositoryItem item in itemCollection)
			{
				GetOwnersForItem(item, ref ownerList);
			}
		}

		/// <summary>
		/// Ermittelt den Default-Owner, indem er im Repository nach dem Modul mit den ModuleSettings sucht.
		/// </summary>
		/// <param name="itemCollection">Die itemCollection, ausgehend von der, die Suche gestartet wird.</param>
		/// <returns>Der Default-Owner oder ein leerer String.</returns>
		public static string GetDefaultOwner(IRepositoryItemCollection itemCollection)
		{
			// Only a root that is a module carries settings; any other root yields an empty
			// string.
			IRepositoryElement module = RepositoryTreeWalker.GetRoot(itemCollection);

			if (module is IRepositoryModule)
			{
				IRepositoryModuleSettings moduleSettings = ((IRepositoryModule)module).Settings;
				if (moduleSettings != null)
				{
					// May still return null if the settings hold no owner.
					return moduleSettings.DefaultOwner;
				}
			}

			return string.Empty;
		}
	}
}
