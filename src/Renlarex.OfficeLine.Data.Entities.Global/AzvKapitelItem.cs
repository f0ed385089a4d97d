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
	public class AzvKapitelItem : EntityItem
	{
		#region Constructors
		public AzvKapitelItem()
			: base()
		{
		}

		/// <summary>
		/// KapNr alone forms the primary key of a chapter.
		/// </summary>
		public AzvKapitelItem(Int16 kapNr)
			: base()
		{
			this.KapNr = kapNr;

		}

		public AzvKapitelItem(AzvKapitelItem source)
			: base()
		{
			base.Clone(source);
		}
		#endregion

		#region Field names as string constants

		public const string KapNrFieldID = "KapNr";
		public const string KapTitelFieldID = "KapTitel";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Typed field accessors
		public Int16 KapNr { get { return this.GetInt16(KapNrFieldID); } set { this[KapNrFieldID] = value; } }
		/// <summary>
		/// KapTitel is read through the non-nullable string getter and has no separate Value
		/// property.
		/// </summary>
		public String KapTitel { get { return this.GetString(KapTitelFieldID); } set { this[KapTitelFieldID] = value; } }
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
			get { return typeof(AzvKapitelItem); }
		}
		#endregion

		#region Factory Helpers
		/// <summary>
		/// Creates a new item and assigns the adapter.
		/// </summary>
		public static AzvKapitelItem Create(IEntityAdapter adapter, Int16 kapNr)
		{
			// Only KapNr is set and the adapter is attached; the title stays unset until the
			// caller assigns it.
			return new AzvKapitelItem(kapNr) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a single item from the database using its primary key.
		/// </summary>
		public static AzvKapitelItem Fetch(IEntityAdapter adapter, Int16 kapNr)
		{
			return Fetch(adapter, kapNr, false);
		}

		/// <summary>
		/// Fetches a single item from the database using its primary key.
		/// </summary>
		public static AzvKapitelItem Fetch(IEntityAdapter adapter, Int16 kapNr, bool uncommittedSnapshot)
		{
			// The chapter number is the only clause parameter, so at most one row can match it.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(KapNrFieldID, kapNr);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Explicit, typed, version of the Fetch method
		/// </summary>
		public static AzvKapitelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AzvKapitelItem>(parameters);
		}

		/// <summary>
		/// Delete an item from the database using its primary key.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int16 kapNr)
		{
			// A key-only item is enough for the delete; returns false when the adapter reports
			// failure.
			AzvKapitelItem item = new AzvKapitelItem(kapNr);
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
