using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Item for Entity TextbausteinePlatzhalter mapped to table 'TextbausteinePlatzhalter' in database.
	/// </summary>
	[Serializable]
	public class TextbausteinePlatzhalterItem : EntityItem
	{
		#region Ctors
		/// <summary>
		/// Default constructor
		/// </summary>
		public TextbausteinePlatzhalterItem(): base() { }

		/// <summary>
		/// Primary key fields constructor
		/// </summary>
		public TextbausteinePlatzhalterItem(string platzhalter)
		{
			// The placeholder name alone is the primary key and is not scoped by Mandant, so all
			// clients share these rows.
			Platzhalter = platzhalter;
		}

		/// <summary>
		/// Copy constructor
		/// </summary>
		public TextbausteinePlatzhalterItem(TextbausteinePlatzhalterItem source)
		{
			Clone((EntityItem) source);
		}
		#endregion

		#region BusinessFields
		public const string PlatzhalterFieldID = "Platzhalter";
		public const string KlasseFieldID = "Klasse";
		public const string WertFieldID = "Wert";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Field properties

		public string Platzhalter
		{
			get
			{
				return GetString(PlatzhalterFieldID);
			}
			set
			{
				this[PlatzhalterFieldID] = value;
			}
		}
		public short? Klasse
		{
			get
			{
				// Klasse is nullable here although it is part of the key in the text block table.
				return GetNullableInt16(KlasseFieldID);
			}
			set
			{
				this[KlasseFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public short KlasseValue
		{
			get
			{
				return GetInt16(KlasseFieldID);
			}
		}
		public string Wert
		{
			get
			{
				return GetNullableString(WertFieldID);
			}
			set
			{
				this[WertFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string WertValue
		{
			get
			{
				return GetString(WertFieldID);
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion

		#region EntityType override
		/// <summary>
		/// Type of entity item
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TextbausteinePlatzhalterItem);
			}
		}
		#endregion

		#region Factory methods
		/// <summary>
		/// Creates a new instance of the EntityItem class.
		/// </summary>
		public static TextbausteinePlatzhalterItem Create(
			IEntityAdapter adapter, string platzhalter)
		{
			TextbausteinePlatzhalterItem result = new TextbausteinePlatzhalterItem(platzhalter);
			result.Adapter = adapter;

			return result;
		}
		#endregion

		#region Fetch and Delete methods

		/// <summary>
		/// Fetches the TextbausteinePlatzhalterItem based on its primary key
		/// </summary>
		public static TextbausteinePlatzhalterItem Fetch(IEntityAdapter adapter, string platzhalter)
		{
			return Fetch(adapter, platzhalter, false);
		
		}

		/// <summary>
		/// Fetches the TextbausteinePlatzhalterItem based on its primary key
		/// </summary>
		public static TextbausteinePlatzhalterItem Fetch(IEntityAdapter adapter, string platzhalter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// The single key column is enough to address one row.
			parameters.AddClauseParameter(PlatzhalterFieldID, (object) platzhalter);

			return Fetch(adapter, parameters);
		
		}

		/// <summary>
		/// Fetches the TextbausteinePlatzhalterItem based on the query parameters specified
		/// </summary>
		public static TextbausteinePlatzhalterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TextbausteinePlatzhalterItem>(parameters);
		}

		/// <summary>
		/// Deletes a TextbausteinePlatzhalterItem based on its primary key
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string platzhalter)
		{
			// Since the key is global, deleting a placeholder removes it for every client.
			TextbausteinePlatzhalterItem block = new TextbausteinePlatzhalterItem(platzhalter); 
			var result = adapter.TryDelete(block);
			return result.IsSucceeded;
		}
		#endregion

        #region Constrained data support

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
	}

	/// <summary>
	/// EntitySet for TextbausteinePlatzhalter.
	/// </summary>
	[Serializable]
	public class TextbausteinePlatzhalterSet : EntitySet<TextbausteinePlatzhalterItem>
	{
		/// <summary>
		/// Default constructor
		/// </summary>
		public TextbausteinePlatzhalterSet()
		{

		}

		#region EntityType override
		/// <summary>
		/// Type of entity set
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TextbausteinePlatzhalterItem);
			}
		}
		#endregion

		#region Factory methods

		#region Fetch methods

		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table.
		/// </summary>
		public static TextbausteinePlatzhalterSet Fetch(IEntityAdapter adapter)
		{
			// Unlike the other sets, this one takes no Mandant filter and loads the whole table.
			return Fetch(adapter, false);
		}


		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table.
		/// </summary>
		/// <param name="uncommittedSnapshot">
		/// When set to True the tranasction isolation level is set to ReadUncommitted and the 
		/// table is fetched as-is without any locking. This implies the risk of fetching uncommitted
		/// data and creating invalid data structures in memory!
		/// Using READ UNCOMMITTED is usually safe for rather static tables where transactional integrity is not important. 
		/// </param>
		public static TextbausteinePlatzhalterSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		
		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table according to the parameters specified.
		/// </summary>
		public static TextbausteinePlatzhalterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TextbausteinePlatzhalterSet>(parameters);
		}
		
		#endregion

		#region Search methods

		/// <summary>
		/// Searches the entity set for an item that has the specified primary key and returns it. Matching
		/// is done using a sequential search. Returns null if no item is found.
		/// </summary>
		public TextbausteinePlatzhalterItem FindItem(string platzhalter)
		{
		    // A single key column lets this use the name-and-value overload instead of a predicate
		    // collection; it returns null when nothing matches.
		    return this.FindFirst("Platzhalter", platzhalter);
		}

		#endregion

		#endregion
	}
}
