using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassHistory]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity for one [USysClassHistory] row, keyed by Mandant, UserName, Class and Key together.
	/// </summary>
	[global::System.Serializable()]
	public class USysClassHistoryItem : EntityItem 
	{
		#region  Spalten
		public const string MandantFieldID = "Mandant";
		public const string UserNameFieldID = "UserName";
		public const string ClassValueFieldID = "Class";
		public const string KeyFieldID = "Key";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region  Konstruktoren and copy method

		public USysClassHistoryItem()
		{
		}

		/// <summary>
		/// Sets all four key columns, because Fetch and Delete need every one of them to identify a
		/// row.
		/// </summary>
		public USysClassHistoryItem(Int16 mandant, string userName, string classValue, string key)
		{
			Mandant = mandant;
			UserName = userName;
			ClassValue = classValue;
			Key = key;
		}

		public USysClassHistoryItem(USysClassHistoryItem source) 
		{
			Clone(source);
		}
		
		#endregion
		
		#region  Datentabellen-Eigenschaften

		/// <summary>
		/// Non-nullable Int16 key column; it is the only column the set-level Fetch filters on.
		/// </summary>
		public Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public string UserName
		{
			get { return GetString(UserNameFieldID); }
			set { this[UserNameFieldID] = value; }
		}

		public string ClassValue
		{
			get { return GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}

		public string Key
		{
			get { return GetString(KeyFieldID); }
			set { this[KeyFieldID] = value; }
		}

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
			get { return typeof(USysClassHistoryItem); }
		}

		/// <summary>
		/// Creates a new instance of the USysClassHistoryItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="mandant">Value of field [Mandant] for which to create the instance</param>
		/// <param name="userName">Value of field [UserName] for which to create the instance</param>
		/// <param name="classValue">Value of field [Class] for which to create the instance</param>
		/// <param name="key">Value of field [Key] for which to create the instance</param>		
        public static USysClassHistoryItem Create(IEntityAdapter adapter, Int16 mandant, string userName, string classValue, string key)
		{
            USysClassHistoryItem item = new USysClassHistoryItem(mandant, userName, classValue, key);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches one instance of the USysClassHistoryItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="mandant">Value of field [Mandant] fr which to fetch the entity</param>
		/// <param name="userName">Value of field [UserName] fr which to fetch the entity</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="key">Value of field [Key] fr which to fetch the entity</param>		
		public static USysClassHistoryItem Fetch(IEntityAdapter adapter, Int16 mandant, string userName, string classValue, string key)
		{
            return Fetch(adapter, mandant, userName, classValue, key, false);
		}

		/// <summary>
		/// Fetches one instance of the USysClassHistoryItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="mandant">Value of field [Mandant] fr which to fetch the entity</param>
		/// <param name="userName">Value of field [UserName] fr which to fetch the entity</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="key">Value of field [Key] fr which to fetch the entity</param>		
		public static USysClassHistoryItem Fetch(IEntityAdapter adapter, Int16 mandant, string userName, string classValue, string key, bool uncommittedSnapshot)
		{
            // All four key parts are added to the clause; leaving one out would let other users'
            // or classes' rows match as well.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(UserNameFieldID, userName);
            parameters.AddClauseParameter(ClassValueFieldID, classValue);
            parameters.AddClauseParameter(KeyFieldID, key);
            return Fetch(adapter, parameters);
		}

		public static USysClassHistoryItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassHistoryItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, Int16 mandant, string userName, string classValue, string key)
		{
            // A key-only item is built for the delete; a row that is missing or locked shows up as
            // false.
            USysClassHistoryItem item = new USysClassHistoryItem(
                mandant, userName, classValue, key);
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
