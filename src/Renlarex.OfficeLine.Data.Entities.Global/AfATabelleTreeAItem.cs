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
	public class AfATabelleTreeAItem : EntityItem
	{
		#region Constructors
		public AfATabelleTreeAItem()
			: base()
		{
		}

		/// <summary>
		/// The pair of Class and Index forms the primary key of a tree entry.
		/// </summary>
		public AfATabelleTreeAItem(string classValue, int index)
			: base()
		{
			this.ClassValue = classValue;
			this.Index = index;

		}

		public AfATabelleTreeAItem(AfATabelleTreeAItem source)
			: base()
		{
			base.Clone(source);
		}
		#endregion

		#region Field names as string constants

		/// <summary>
		/// The property is called ClassValue, but the column it maps to is named Class.
		/// </summary>
		public const string ClassValueFieldID = "Class";
		public const string IndexFieldID = "Index";
		/// <summary>
		/// Parent is nullable; ParentValueValue reads the same column through the non-nullable
		/// getter.
		/// </summary>
		public const string ParentValueFieldID = "Parent";
		public const string IndentFieldID = "Indent";
		public const string CaptionFieldID = "Caption";
		public const string CustomFieldID = "Custom";
		public const string WhereClauseFieldID = "WhereClause";
		public const string DefaultClauseFieldID = "DefaultClause";
		public const string ItemSourceFieldID = "ItemSource";
		public const string ItemClauseFieldID = "ItemClause";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Typed field accessors
		public String ClassValue { get { return this.GetString(ClassValueFieldID); } set { this[ClassValueFieldID] = value; } }
		public Int32 Index { get { return this.GetInt32(IndexFieldID); } set { this[IndexFieldID] = value; } }
		public Int32? ParentValue { get { return this.GetNullableInt32(ParentValueFieldID); } set { this[ParentValueFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 ParentValueValue { get { return this.GetInt32(ParentValueFieldID); } }
		public Int16? Indent { get { return this.GetNullableInt16(IndentFieldID); } set { this[IndentFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 IndentValue { get { return this.GetInt16(IndentFieldID); } }
		public String Caption { get { return this.GetNullableString(CaptionFieldID); } set { this[CaptionFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String CaptionValue { get { return this.GetString(CaptionFieldID); } }
		/// <summary>
		/// Custom is stored as Int16: true is written as -1 and false as 0. On reading, any
		/// non-zero value, 1 included, gives true.
		/// </summary>
		public Boolean Custom { get { return Convert.ToBoolean(this.GetInt16(CustomFieldID)); } set { if (value) this[CustomFieldID] = (Int16)(-1); else this[CustomFieldID] = (Int16)0; } }
		/// <summary>
		/// The clause columns are nullable strings; the matching Value properties read them through
		/// the non-nullable string getter.
		/// </summary>
		public String WhereClause { get { return this.GetNullableString(WhereClauseFieldID); } set { this[WhereClauseFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WhereClauseValue { get { return this.GetString(WhereClauseFieldID); } }
		public String DefaultClause { get { return this.GetNullableString(DefaultClauseFieldID); } set { this[DefaultClauseFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String DefaultClauseValue { get { return this.GetString(DefaultClauseFieldID); } }
		public String ItemSource { get { return this.GetNullableString(ItemSourceFieldID); } set { this[ItemSourceFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String ItemSourceValue { get { return this.GetString(ItemSourceFieldID); } }
		public String ItemClause { get { return this.GetNullableString(ItemClauseFieldID); } set { this[ItemClauseFieldID] = value; } }
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String ItemClauseValue { get { return this.GetString(ItemClauseFieldID); } }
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
			get { return typeof(AfATabelleTreeAItem); }
		}
		#endregion

		#region Factory Helpers
		/// <summary>
		/// Creates a new item and assigns the adapter.
		/// </summary>
		public static AfATabelleTreeAItem Create(IEntityAdapter adapter, string classValue, int index)
		{
			// Only Class and Index are set and the adapter is attached, so all other fields stay
			// unset until the caller assigns them.
			return new AfATabelleTreeAItem(classValue, index) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a single item from the database using its primary key.
		/// </summary>
		public static AfATabelleTreeAItem Fetch(IEntityAdapter adapter, string classValue, int index)
		{
			return Fetch(adapter, classValue, index, false);
		}

		/// <summary>
		/// Fetches a single item from the database using its primary key.
		/// </summary>
		public static AfATabelleTreeAItem Fetch(IEntityAdapter adapter, string classValue, int index, bool uncommittedSnapshot)
		{
			// Both key parts are required; a null classValue is passed on to the adapter as given.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(ClassValueFieldID, classValue);
			parameters.AddClauseParameter(IndexFieldID, index);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Explicit, typed, version of the Fetch method
		/// </summary>
		public static AfATabelleTreeAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AfATabelleTreeAItem>(parameters);
		}

		/// <summary>
		/// Delete an item from the database using its primary key.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string classValue, int index)
		{
			// A key-only item is enough for the delete, so the row is not fetched first; returns
			// false when the adapter reports failure.
			AfATabelleTreeAItem item = new AfATabelleTreeAItem(classValue, index);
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
