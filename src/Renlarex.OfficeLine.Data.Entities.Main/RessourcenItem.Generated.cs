using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// RessourcenItem entity
	/// </summary>
	[Serializable()]
	public class RessourcenItem : EntityItem
	{
		#region Constants
		/// <summary>
		/// The key is Nummer and Mandant, and Nummer is a string, so matching is on the exact text.
		/// </summary>
		public const string NummerFieldID = "Nummer";
		public const string MandantFieldID = "Mandant";
		public const string MatchcodeFieldID = "Matchcode";
		public const string GruppeFieldID = "Gruppe";
		public const string VerrechnungssatzFieldID = "Verrechnungssatz";
		public const string MemoFieldID = "Memo";
		public const string AktivFieldID = "Aktiv";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public RessourcenItem()
			:base()
		{}

		/// <summary>
		/// C-tor setting the primary key(s)
		/// </summary>
		public RessourcenItem(string nummer, short mandant)
		{
			// The constructor sets only the key, leaving Aktiv and the other fields unset until
			// they are assigned.
			this.Nummer = nummer;
			this.Mandant = mandant;
		}	
	
		/// <summary>
		/// C-tor to support cloning
		/// </summary>
		public RessourcenItem(RessourcenItem source)
		{
			Clone(source);
		}	
		#endregion

		#region Properties
		/// <summary>
		/// Get/set Nummer
		/// </summary>
		public string Nummer
		{
			get { return GetString(NummerFieldID) ; }
			set { this[NummerFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Mandant
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID) ; }
			set { this[MandantFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Matchcode
		/// </summary>
		public string Matchcode
		{
			// Matchcode is not nullable and is read with GetString, unlike Gruppe and Memo.
			get { return GetString(MatchcodeFieldID) ; }
			set { this[MatchcodeFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Gruppe
		/// </summary>
		public string Gruppe
		{
			get { return GetNullableString(GruppeFieldID) ; }
			set { this[GruppeFieldID] = value ; }
		}
        /// <summary>
        /// Get Gruppe as System.String value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public string GruppeValue
		{
			get { return GetString(GruppeFieldID); }
		}
		/// <summary>
		/// Get/set Verrechnungssatz
		/// </summary>
		public decimal? Verrechnungssatz
		{
			// Verrechnungssatz is nullable, and VerrechnungssatzValue is its non-nullable view.
			get { return GetNullableDecimal(VerrechnungssatzFieldID) ; }
			set { this[VerrechnungssatzFieldID] = value ; }
		}
        /// <summary>
        /// Get Verrechnungssatz as decimal value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public decimal VerrechnungssatzValue
		{
			get { return GetDecimal(VerrechnungssatzFieldID); }
		}
		/// <summary>
		/// Get/set Memo
		/// </summary>
		public string Memo
		{
			get { return GetNullableString(MemoFieldID) ; }
			set { this[MemoFieldID] = value ; }
		}
        /// <summary>
        /// Get Memo as System.String value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}
		/// <summary>
		/// Get/set Aktiv
		/// </summary>
		public bool Aktiv
		{
			// Aktiv is stored as a short; any nonzero value reads as true, so both -1 and 1 mean
			// active.
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			set 
			{
				// Writing true always stores -1 and writing false stores 0, so rows written here
				// use -1 for active.
				if (value)
				{
					this[AktivFieldID] = (short)-1 ;
				}
				else
				{
					this[AktivFieldID] = (short)0 ;
				}
			}
		}
		/// <summary>
        /// Get/set Timestamp
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID) ; }
			set { this[TimestampFieldID] = value; }
		}


		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(RessourcenItem) ; }
		}
		#endregion
		
		#region Create static methods
		/// <summary>
		/// Create an instance of the entity, settig the primary key(s)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the entity</param>
		public static RessourcenItem Create(IEntityAdapter adapter, string nummer, short mandant)
		{
			// Create does not set Aktiv, so the field stays unset until it is assigned.
			return new RessourcenItem(nummer, mandant) { Adapter = adapter };
		}	
		#endregion

		#region Fetch static methods
		/// <summary>
		/// Fetch an entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="nummer">Synchronized with database column Nummer</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>Newly fetched RessourcenItem</returns>
		public static RessourcenItem Fetch(IEntityAdapter adapter, string nummer, short mandant)
		{
			return Fetch(adapter, nummer, mandant, false);
		}	
		/// <summary>
		/// Fetch an entity instance (with setting the UncommittedSnapshot property)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="nummer">Synchronized with database column Nummer</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Newly fetched RessourcenItem</returns>
		public static RessourcenItem Fetch(IEntityAdapter adapter, string nummer, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;	
			// Nummer is passed unchanged, so the fetch matches only rows whose Nummer equals it
			// exactly.
			parameters.AddClauseParameter(NummerFieldID, nummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}	
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched RessourcenItem</returns>
		public static RessourcenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<RessourcenItem>(parameters) ;
		}	
		#endregion

		#region Delete static methods
		/// <summary>
		/// Performs an delete from the database of one single RessourcenItem object
		/// </summary>
		/// <param name="adapter">The adapter to be used for the delete</param>
		/// <param name="nummer">Synchronized with database column Nummer</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>True if delete was successfull, otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, string nummer, short mandant)
		{
			// Only the key fields are needed to delete a resource.
			RessourcenItem item = new RessourcenItem(nummer, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}	
		#endregion


		#region Methods

		#endregion

		#region Privates
		/// <summary>
		/// Method called from the CopyFrom method for each child entityitem to update keys, FKs, parent references etc.
		/// </summary>
		/// <param name="childEntity">The childEntity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}	
		#endregion

	}
	#endregion
}
