using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	/// <summary>
	/// Represents a record within ArtikelLagerbewegungen entity set.
	/// <para>Table description: </para>
	/// </summary>
	[System.Serializable()]
	public class ArtikelLagerbewegungenItem: EntityItem
	{
		#region Public field ids

		/// <summary>
		/// The key has five fields, and LetzteBewegung is one of them. A record is therefore
		/// identified by its exact movement time as well as by the item and storage place.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string PlatzIDFieldID = "PlatzID";
		public const string LetzteBewegungFieldID = "LetzteBewegung";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		/// <summary>
		/// Creates an instance of ArtikelLagerbewegungenItem that represents an empty entity record for adding a new entity.
		/// This is a constructor for internal use only (serialization purpose). 
		/// </summary>
		public ArtikelLagerbewegungenItem() 
		{
		}
		/// <summary>
		/// Creates an instance of ArtikelLagerbewegungenItem with defined key values.
		/// This is the constructor of ArtikelLagerbewegungenItem that should be used to create a new entity of
		/// ArtikelLagerbewegungenItem type to be passed to ArtikelLagerbewegungenSet.Add method.
		/// </summary>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="platzID">value for PlatzID.</param>
		/// <param name="letzteBewegung">value for LetzteBewegung.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="mandant">value for Mandant.</param>
		public ArtikelLagerbewegungenItem(string artikelnummer, int platzID, DateTime letzteBewegung, int auspraegungID, short mandant)
		{
			// All five key values, LetzteBewegung included, have to be given before the record can
			// be added or deleted.
			Artikelnummer = artikelnummer;
			PlatzID = platzID;
			LetzteBewegung = letzteBewegung;
			AuspraegungID = auspraegungID;
			Mandant = mandant;
		}
		/// <summary>
		/// Creates an instance of ArtikelLagerbewegungenItem with the specified ArtikelLagerbewegungenItem record as the source.
		/// </summary>
		/// <param name="source">ArtikelLagerbewegungenItem that represents the source record.</param>
		public ArtikelLagerbewegungenItem(ArtikelLagerbewegungenItem source)
		{
			// Clone copies the key fields too, including LetzteBewegung.
			Clone(source);
		}
		/// <summary>
		/// Gets or sets the value for Artikelnummer.
		/// <para>Field description: Artikelnummer</para>
		/// </summary>
		/// <value>a System.String representing the value for Artikelnummer.</value>
		public string Artikelnummer
		{
			get { return GetString(ArtikelLagerbewegungenItem.ArtikelnummerFieldID); }
			set { this[ArtikelLagerbewegungenItem.ArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for PlatzID.
		/// <para>Field description: PlatzID</para>
		/// </summary>
		/// <value>a System.Int32 representing the value for PlatzID.</value>
		public int PlatzID
		{
			get { return GetInt32(ArtikelLagerbewegungenItem.PlatzIDFieldID); }
			set { this[ArtikelLagerbewegungenItem.PlatzIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for LetzteBewegung.
		/// <para>Field description: LetzteBewegung</para>
		/// </summary>
		/// <value>a System.DateTime representing the value for LetzteBewegung.</value>
		public DateTime LetzteBewegung
		{
			// LetzteBewegung is part of the key. Changing it on a loaded item changes which record
			// it stands for.
			get { return GetDateTime(ArtikelLagerbewegungenItem.LetzteBewegungFieldID); }
			set { this[ArtikelLagerbewegungenItem.LetzteBewegungFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for AuspraegungID.
		/// <para>Field description: AuspraegungID</para>
		/// </summary>
		/// <value>a System.Int32 representing the value for AuspraegungID.</value>
		public int AuspraegungID
		{
			get { return GetInt32(ArtikelLagerbewegungenItem.AuspraegungIDFieldID); }
			set { this[ArtikelLagerbewegungenItem.AuspraegungIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Mandant.
		/// <para>Field description: ID des Manadten</para>
		/// </summary>
		/// <value>a System.Int16 representing the value for Mandant.</value>
		public short Mandant
		{
			get { return GetInt16(ArtikelLagerbewegungenItem.MandantFieldID); }
			set { this[ArtikelLagerbewegungenItem.MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Timestamp.
		/// <para>Field description: </para>
		/// </summary>
		/// <value>a System.Byte[] representing the value for Timestamp.</value>
		[HiddenForDataBinding, Browsable(false)] 
		public byte[] Timestamp
		{
			// Hidden from data binding, like the other classes' Timestamp fields.
			get { return GetBytes(ArtikelLagerbewegungenItem.TimestampFieldID); }
			set { this[ArtikelLagerbewegungenItem.TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the data type of the item.
		/// </summary>
		/// <value>A System.Type representing the data type of the item.</value>
		public override Type EntityType
		{
			get { return typeof(ArtikelLagerbewegungenItem); }
		}

		/// <summary>
		/// Creates a new entity of ArtikelLagerbewegungenItem type with the specified settings using the specified
		/// entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to be used to create a new ArtikelLagerbewegungenItem entity.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="platzID">value for PlatzID.</param>
		/// <param name="letzteBewegung">value for LetzteBewegung.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <returns>a new ArtikelLagerbewegungenItem entity with the specified settings.</returns>
		public static ArtikelLagerbewegungenItem Create(IEntityAdapter adapter, string artikelnummer, int platzID, DateTime letzteBewegung, int auspraegungID, short mandant)
		{
			// The adapter is assigned after construction, so the entity can be persisted through
			// it.
			ArtikelLagerbewegungenItem entity = new ArtikelLagerbewegungenItem(artikelnummer, platzID, letzteBewegung, auspraegungID, mandant);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Returns a fully loaded instance of ArtikelLagerbewegungenItem using the specified entity adapter and key values.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="platzID">value for PlatzID.</param>
		/// <param name="letzteBewegung">value for LetzteBewegung.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <returns>Returns a fully loaded instance of ArtikelLagerbewegungenItem whose key values are specified.</returns>
		public static ArtikelLagerbewegungenItem Fetch(IEntityAdapter adapter, string artikelnummer, int platzID, DateTime letzteBewegung, int auspraegungID, short mandant)
		{
			// Reads only committed data.
			return Fetch(adapter, artikelnummer, platzID, letzteBewegung, auspraegungID, mandant, false);
		}

		/// <summary>
		/// Returns a fully loaded ArtikelLagerbewegungenItem using the specified entity adapter and key values.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="platzID">value for PlatzID.</param>
		/// <param name="letzteBewegung">value for LetzteBewegung.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="uncommittedSnapshot">true to load data that is uncommitted by another transaction, false otherwise.</param>
		/// <returns>a fully loaded ArtikelLagerbewegungenItem whose key values are specified.</returns>
		public static ArtikelLagerbewegungenItem Fetch(IEntityAdapter adapter, string artikelnummer, int platzID, DateTime letzteBewegung, int auspraegungID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArtikelLagerbewegungenItem.ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(ArtikelLagerbewegungenItem.PlatzIDFieldID, platzID);
			// A match needs a DateTime equal to the stored value. If the time given differs from
			// the stored one, no record is returned.
			parameters.AddClauseParameter(ArtikelLagerbewegungenItem.LetzteBewegungFieldID, letzteBewegung);
			parameters.AddClauseParameter(ArtikelLagerbewegungenItem.AuspraegungIDFieldID, auspraegungID);
			parameters.AddClauseParameter(ArtikelLagerbewegungenItem.MandantFieldID, mandant);
			// The clause holds the full five-field key.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Returns a fully loaded ArtikelLagerbewegungenItem using the specified entity adapter and query parameters.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="parameters">Parameters to use when returning a record.</param>
		/// <returns>a fully loaded ArtikelLagerbewegungenItem for the specifed parameters.</returns>
		public static ArtikelLagerbewegungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelLagerbewegungenItem>(parameters);
		}

		/// <summary>
		/// Deletes a record whose key values match the specified parameters from the specified data adapter.
		/// If a row whose key values match the specified parameters is not found,
		/// this method returns false and the transaction is still valid.
		/// </summary>
		/// <param name="adapter">adapter whose row is to be deleted.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="platzID">value for PlatzID.</param>
		/// <param name="letzteBewegung">value for LetzteBewegung.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <returns>true if success, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, string artikelnummer, int platzID, DateTime letzteBewegung, int auspraegungID, short mandant)
		{
			// Delete needs the exact LetzteBewegung value. If it differs from the stored one, no
			// row matches and false is returned.
			ArtikelLagerbewegungenItem tmp = new ArtikelLagerbewegungenItem(artikelnummer, platzID, letzteBewegung, auspraegungID, mandant);
			return adapter.TryDelete(tmp).IsSucceeded;
		}

		/// <summary>
		/// Updates data of the specified child entity if the child is a constrained type.
		/// </summary>
		/// <param name="childEntity"></param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	
	}
}
