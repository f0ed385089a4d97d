#pragma warning disable 1591
#region Using

using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Global
{
	/// <summary>
	/// This is an item-class generated AppGen and maps to a relational table.
	/// </summary>
	[System.Serializable]
	public class AfATabelleItem : EntityItem
	{
		#region Constructors
		public AfATabelleItem()
			: base()
		{
		}

		/// <summary>
		/// The six Int16 indexes together form the primary key; Fetch, Delete and FindItem all
		/// match on every one of them, so a caller must supply all six.
		/// </summary>
		public AfATabelleItem(Int16 index1, Int16 index2, Int16 index3, Int16 index4, Int16 index5, Int16 index6)
			: base()
		{
			this.Index1 = index1;
			this.Index2 = index2;
			this.Index3 = index3;
			this.Index4 = index4;
			this.Index5 = index5;
			this.Index6 = index6;

		}

		/// <summary>
		/// Copies the field values of source through the base Clone; no key is set here, so the
		/// copy ends up with whatever key source holds.
		/// </summary>
		public AfATabelleItem(AfATabelleItem source)
			: base()
		{
			base.Clone(source);
		}
		#endregion

		#region Field names as string constants

		public const string Index1FieldID = "Index1";
		public const string Index2FieldID = "Index2";
		public const string Index3FieldID = "Index3";
		public const string Index4FieldID = "Index4";
		public const string Index5FieldID = "Index5";
		public const string Index6FieldID = "Index6";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string NutzungsdauerFieldID = "Nutzungsdauer";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Typed field accessors
		public Int16 Index1 { get { return this.GetInt16(Index1FieldID); } set { this[Index1FieldID] = value; } }
		public Int16 Index2 { get { return this.GetInt16(Index2FieldID); } set { this[Index2FieldID] = value; } }
		public Int16 Index3 { get { return this.GetInt16(Index3FieldID); } set { this[Index3FieldID] = value; } }
		public Int16 Index4 { get { return this.GetInt16(Index4FieldID); } set { this[Index4FieldID] = value; } }
		public Int16 Index5 { get { return this.GetInt16(Index5FieldID); } set { this[Index5FieldID] = value; } }
		public Int16 Index6 { get { return this.GetInt16(Index6FieldID); } set { this[Index6FieldID] = value; } }
		/// <summary>
		/// Bezeichnung may be null; use BezeichnungValue where a non-nullable string is wanted.
		/// </summary>
		public String Bezeichnung { get { return this.GetNullableString(BezeichnungFieldID); } set { this[BezeichnungFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BezeichnungValue { get { return this.GetString(BezeichnungFieldID); } }
		/// <summary>
		/// Useful life is nullable, so an unset value reads as null here, while NutzungsdauerValue
		/// reads it through the non-nullable getter.
		/// </summary>
		public Int32? Nutzungsdauer { get { return this.GetNullableInt32(NutzungsdauerFieldID); } set { this[NutzungsdauerFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 NutzungsdauerValue { get { return this.GetInt32(NutzungsdauerFieldID); } }
		/// <summary>
		/// Row version read and written as raw bytes; it is hidden from data binding and the
		/// designer.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp { get { return this.GetBytes(TimestampFieldID); } set { this[TimestampFieldID] = value; } }
		#endregion

		#region Item overrides
		/// <summary>
		/// Returns this item's entity type.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(AfATabelleItem); }
		}
		#endregion

		#region Factory Helpers
		/// <summary>
		/// Creates a new item and assigns the adapter.
		/// </summary>
		public static AfATabelleItem Create(IEntityAdapter adapter, Int16 index1, Int16 index2, Int16 index3, Int16 index4, Int16 index5, Int16 index6)
		{
			// Only the key fields are set and the adapter is attached, so all other fields stay
			// unset until the caller assigns them.
			return new AfATabelleItem(index1, index2, index3, index4, index5, index6) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a single item from the database using its primary key.
		/// </summary>
		public static AfATabelleItem Fetch(IEntityAdapter adapter, Int16 index1, Int16 index2, Int16 index3, Int16 index4, Int16 index5, Int16 index6)
		{
			// Defaults to a normal read, not an uncommitted snapshot.
			return Fetch(adapter, index1, index2, index3, index4, index5, index6, false);
		}

		/// <summary>
		/// Fetches a single item from the database using its primary key.
		/// </summary>
		public static AfATabelleItem Fetch(IEntityAdapter adapter, Int16 index1, Int16 index2, Int16 index3, Int16 index4, Int16 index5, Int16 index6, bool uncommittedSnapshot)
		{
			// All six key parts become clause parameters, so the adapter matches one row only when
			// every part is equal.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(Index1FieldID, index1);
			parameters.AddClauseParameter(Index2FieldID, index2);
			parameters.AddClauseParameter(Index3FieldID, index3);
			parameters.AddClauseParameter(Index4FieldID, index4);
			parameters.AddClauseParameter(Index5FieldID, index5);
			parameters.AddClauseParameter(Index6FieldID, index6);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Explicit, typed, version of the Fetch method
		/// </summary>
		public static AfATabelleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AfATabelleItem>(parameters);
		}

		/// <summary>
		/// Delete an item from the database using its primary key.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int16 index1, Int16 index2, Int16 index3, Int16 index4, Int16 index5, Int16 index6)
		{
			// A key-only item is enough for the delete, so the row is not fetched first.
			AfATabelleItem item = new AfATabelleItem(index1, index2, index3, index4, index5, index6);
			// Returns false instead of throwing when the adapter reports that the delete did not
			// succeed.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region UpdateConstrainedData
		/// <summary>
		/// This method is called within the adapter's save cycle just before a child entity is saved.  
		/// Here you can update  any fields on the item that are constrained by the state of the child entity. 
		/// NOTE: The child entity is saved before the parent entity is saved.
		/// </summary>
		/// <param name="childEntity">The child entity that is about to be saved.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
#pragma warning restore 1591
