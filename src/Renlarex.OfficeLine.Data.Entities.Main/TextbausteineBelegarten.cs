using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Item for Entity TextbausteineBelegarten mapped to table 'TextbausteineBelegarten' in database.
	/// </summary>
	[Serializable]
	public class TextbausteineBelegartenItem : EntityItem
	{
		#region Ctors
		/// <summary>
		/// Default constructor
		/// </summary>
		public TextbausteineBelegartenItem(): base() { }

		/// <summary>
		/// Primary key fields constructor
		/// </summary>
		public TextbausteineBelegartenItem(string textbaustein, string belegart, short mandant)
		{
			// Textbaustein, Belegart and Mandant together form the primary key linking a text
			// block to a document type for one client.
			Textbaustein = textbaustein;
			Belegart = belegart;
			Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor
		/// </summary>
		public TextbausteineBelegartenItem(TextbausteineBelegartenItem source)
		{
			Clone((EntityItem) source);
		}
		#endregion

		#region BusinessFields
		public const string TextbausteinFieldID = "Textbaustein";
		public const string BelegartFieldID = "Belegart";
		public const string MandantFieldID = "Mandant";
		public const string ArtFieldID = "Art";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Field properties

		public string Textbaustein
		{
			get
			{
				return GetString(TextbausteinFieldID);
			}
			set
			{
				this[TextbausteinFieldID] = value;
			}
		}
		public string Belegart
		{
			get
			{
				return GetString(BelegartFieldID);
			}
			set
			{
				this[BelegartFieldID] = value;
			}
		}
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		public short? Art
		{
			get
			{
				// Art is the only non-key column; when it is null, ArtValue falls back to
				// GetInt16's default.
				return GetNullableInt16(ArtFieldID);
			}
			set
			{
				this[ArtFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public short ArtValue
		{
			get
			{
				return GetInt16(ArtFieldID);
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
				return typeof(TextbausteineBelegartenItem);
			}
		}
		#endregion

		#region Factory methods
		/// <summary>
		/// Creates a new instance of the EntityItem class.
		/// </summary>
		public static TextbausteineBelegartenItem Create(
			IEntityAdapter adapter, string textbaustein, string belegart, short mandant)
		{
			// Only the key is filled in; Art must be set before saving if the column requires a
			// value.
			TextbausteineBelegartenItem result = new TextbausteineBelegartenItem(textbaustein, belegart , mandant);
			result.Adapter = adapter;

			return result;
		}
		#endregion

		#region Fetch and Delete methods

		/// <summary>
		/// Fetches the TextbausteineBelegartenItem based on its primary key
		/// </summary>
		public static TextbausteineBelegartenItem Fetch(IEntityAdapter adapter, string textbaustein, string belegart, short mandant)
		{
			return Fetch(adapter, textbaustein, belegart, mandant, false);
		
		}

		/// <summary>
		/// Fetches the TextbausteineBelegartenItem based on its primary key
		/// </summary>
		public static TextbausteineBelegartenItem Fetch(IEntityAdapter adapter, string textbaustein, string belegart, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All three key columns go into the clause, so at most one row can match.
			parameters.AddClauseParameter(TextbausteinFieldID, (object) textbaustein);
			parameters.AddClauseParameter(BelegartFieldID, (object) belegart);
			parameters.AddClauseParameter(MandantFieldID, (object) mandant);

			return Fetch(adapter, parameters);
		
		}

		/// <summary>
		/// Fetches the TextbausteineBelegartenItem based on the query parameters specified
		/// </summary>
		public static TextbausteineBelegartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TextbausteineBelegartenItem>(parameters);
		}

		/// <summary>
		/// Deletes a TextbausteineBelegartenItem based on its primary key
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string textbaustein, string belegart, short mandant)
		{
			// Deleting by key builds a fresh item and does not need an earlier fetch; a missing
			// row yields false instead of an exception.
			TextbausteineBelegartenItem block = new TextbausteineBelegartenItem(textbaustein, belegart, mandant); 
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
	/// EntitySet for TextbausteineBelegarten.
	/// </summary>
	[Serializable]
	public class TextbausteineBelegartenSet : EntitySet<TextbausteineBelegartenItem>
	{
		/// <summary>
		/// Default constructor
		/// </summary>
		public TextbausteineBelegartenSet()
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
				return typeof(TextbausteineBelegartenItem);
			}
		}
		#endregion

		#region Factory methods

		#region Fetch methods

		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table.
		/// </summary>
		public static TextbausteineBelegartenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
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
		public static TextbausteineBelegartenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The set is filtered by Mandant only, so it holds every text block and document type
			// link for that client.
			parameters.AddClauseParameter("Mandant", (object) mandant);
			return Fetch(adapter, parameters);
		}

		
		/// <summary>
		/// Creates a new instance of the EntitySet class and fetches the contents of the table according to the parameters specified.
		/// </summary>
		public static TextbausteineBelegartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TextbausteineBelegartenSet>(parameters);
		}
		
		#endregion

		#region Search methods

		/// <summary>
		/// Searches the entity set for an item that has the specified primary key and returns it. Matching
		/// is done using a sequential search. Returns null if no item is found.
		/// </summary>
		public TextbausteineBelegartenItem FindItem(string textbaustein, string belegart, short mandant)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			// Every key part must match; a null text block or document type matches only items
			// whose value compares equal to null.
			properties.AddEquals("Textbaustein", (object) textbaustein);
			properties.AddEquals("Belegart", (object) belegart);
			properties.AddEquals("Mandant", (object) mandant);

			return this.FindFirst(properties);
		}

		#endregion

		#endregion
	}
}
