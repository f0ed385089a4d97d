using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassFieldsTabs]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity for one tab row of [USysClassFieldsTabs], keyed by Class and the integer ID.
	/// </summary>
	[global::System.Serializable()]
	public class USysClassFieldsTabsItem : EntityItem 
	{
		#region  Spalten
		public const string ClassValueFieldID = "Class";
		public const string IDFieldID = "ID";
		public const string DescriptionFieldID = "Description";
		public const string PosFieldID = "Pos";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region  Konstruktoren and copy method

		public USysClassFieldsTabsItem()
		{
		}

		/// <summary>
		/// Sets only the key columns; that is all the keyed Delete needs.
		/// </summary>
		public USysClassFieldsTabsItem(string classValue, Int32 iD)
		{
			ClassValue = classValue;
			ID = iD;
		}

		public USysClassFieldsTabsItem(USysClassFieldsTabsItem source) 
		{
			Clone(source);
		}
		
		#endregion
		
		#region  Datentabellen-Eigenschaften

		public string ClassValue
		{
			get { return GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}

		/// <summary>
		/// Non-nullable Int32 key column, read through GetInt32.
		/// </summary>
		public Int32 ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		public string Description
		{
			get { return GetNullableString(DescriptionFieldID); }
			set { this[DescriptionFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string DescriptionValue
		{
			get { return GetString(DescriptionFieldID); }
		}

		/// <summary>
		/// Nullable position column; PosValue reads the same column without the nullable wrapper.
		/// </summary>
		public Int16? Pos
		{
			get { return GetNullableInt16(PosFieldID); }
			set { this[PosFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 PosValue
		{
			get { return GetInt16(PosFieldID); }
		}

		/// <summary>
		/// Row-version bytes, hidden from binding and browsing.
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return (byte[])GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
	
		public override Type EntityType 
		{ 
			get { return typeof(USysClassFieldsTabsItem); }
		}

		/// <summary>
		/// Creates a new instance of the USysClassFieldsTabsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] for which to create the instance</param>
		/// <param name="iD">Value of field [ID] for which to create the instance</param>		
        public static USysClassFieldsTabsItem Create(IEntityAdapter adapter, string classValue, Int32 iD)
		{
            // Attaches the adapter, so a later save knows where to write; nothing is stored by
            // this call itself.
            USysClassFieldsTabsItem item = new USysClassFieldsTabsItem(classValue, iD);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches one instance of the USysClassFieldsTabsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="iD">Value of field [ID] fr which to fetch the entity</param>		
		public static USysClassFieldsTabsItem Fetch(IEntityAdapter adapter, string classValue, Int32 iD)
		{
            return Fetch(adapter, classValue, iD, false);
		}

		/// <summary>
		/// Fetches one instance of the USysClassFieldsTabsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="iD">Value of field [ID] fr which to fetch the entity</param>		
		public static USysClassFieldsTabsItem Fetch(IEntityAdapter adapter, string classValue, Int32 iD, bool uncommittedSnapshot)
		{
            // Both key columns go into the clause, so the query can match at most one tab.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(ClassValueFieldID, classValue);
            parameters.AddClauseParameter(IDFieldID, iD);
            return Fetch(adapter, parameters);
		}

		public static USysClassFieldsTabsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassFieldsTabsItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string classValue, Int32 iD)
		{
            // A key-only item is enough for TryDelete; the method returns false rather than the
            // caller seeing the failure directly.
            USysClassFieldsTabsItem item = new USysClassFieldsTabsItem(
                classValue,iD);
            return adapter.TryDelete(item).IsSucceeded;
		}
		///--------------------------------------------------------------------------------
		/// <summary>
		/// Updates fields of this instance that might be contained 
		/// within a related entity and that are bound to the current entities primary key.
		/// </summary>
		/// <param name="childEntity">entity within which to update constrained fields</param>
		///--------------------------------------------------------------------------------		
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
