using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	/// <summary>
	/// Represents a record within ArtikelKunden entity set.
	/// <para>Table description: </para>
	/// </summary>
	[System.Serializable()]
	public class ArtikelKundenItem: EntityItem
	{
		#region Public field ids

		/// <summary>
		/// The four key fields are Kunde, Artikelnummer, Mandant and AuspraegungID; the
		/// constructor, Fetch and Delete all take them in that order.
		/// </summary>
		public const string KundeFieldID = "Kunde";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string MandantFieldID = "Mandant";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string ReferenznummerFieldID = "Referenznummer";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string RabattsatzFieldID = "Rabattsatz";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		/// <summary>
		/// Creates an instance of ArtikelKundenItem that represents an empty entity record for adding a new entity.
		/// This is a constructor for internal use only (serialization purpose). 
		/// </summary>
		public ArtikelKundenItem() 
		{
		}
		/// <summary>
		/// Creates an instance of ArtikelKundenItem with defined key values.
		/// This is the constructor of ArtikelKundenItem that should be used to create a new entity of
		/// ArtikelKundenItem type to be passed to ArtikelKundenSet.Add method.
		/// </summary>
		/// <param name="kunde">value for Kunde.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		public ArtikelKundenItem(string kunde, string artikelnummer, short mandant, int auspraegungID)
		{
			// The key constructor sets only the four key fields. Every other field stays unset
			// until the caller assigns it.
			Kunde = kunde;
			Artikelnummer = artikelnummer;
			Mandant = mandant;
			AuspraegungID = auspraegungID;
		}
		/// <summary>
		/// Creates an instance of ArtikelKundenItem with the specified ArtikelKundenItem record as the source.
		/// </summary>
		/// <param name="source">ArtikelKundenItem that represents the source record.</param>
		public ArtikelKundenItem(ArtikelKundenItem source)
		{
			// Clone copies the source record's field values into this instance, so the copy starts
			// with the same key as the source.
			Clone(source);
		}
		/// <summary>
		/// Gets or sets the value for Kunde.
		/// <para>Field description: </para>
		/// </summary>
		/// <value>a System.String representing the value for Kunde.</value>
		public string Kunde
		{
			get { return GetString(ArtikelKundenItem.KundeFieldID); }
			set { this[ArtikelKundenItem.KundeFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Artikelnummer.
		/// <para>Field description: Artikelnummer</para>
		/// </summary>
		/// <value>a System.String representing the value for Artikelnummer.</value>
		public string Artikelnummer
		{
			get { return GetString(ArtikelKundenItem.ArtikelnummerFieldID); }
			set { this[ArtikelKundenItem.ArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Mandant.
		/// <para>Field description: ID des Mandanten, Abgleich mit Mandant.ID, Schlüsselfeld!</para>
		/// </summary>
		/// <value>a System.Int16 representing the value for Mandant.</value>
		public short Mandant
		{
			get { return GetInt16(ArtikelKundenItem.MandantFieldID); }
			set { this[ArtikelKundenItem.MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for AuspraegungID.
		/// <para>Field description: AuspraegungID</para>
		/// </summary>
		/// <value>a System.Int32 representing the value for AuspraegungID.</value>
		public int AuspraegungID
		{
			get { return GetInt32(ArtikelKundenItem.AuspraegungIDFieldID); }
			set { this[ArtikelKundenItem.AuspraegungIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Referenznummer.
		/// <para>Field description: Artikelnummer beim Kunden</para>
		/// </summary>
		/// <value>a System.String representing the value for Referenznummer.</value>
		public string Referenznummer
		{
			// GetNullableString returns null when the column has no value. ReferenznummerValue
			// reads the same field through GetString instead.
			get { return GetNullableString(ArtikelKundenItem.ReferenznummerFieldID); }
			set { this[ArtikelKundenItem.ReferenznummerFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string ReferenznummerValue
		{
			// This read-only companion goes through GetString rather than GetNullableString. It
			// has no setter, so binding to it cannot write the field.
			get { return GetString(ArtikelKundenItem.ReferenznummerFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Bezeichnung1.
		/// <para>Field description: Bezeichnung beim Kunden</para>
		/// </summary>
		/// <value>a System.String representing the value for Bezeichnung1.</value>
		public string Bezeichnung1
		{
			get { return GetNullableString(ArtikelKundenItem.Bezeichnung1FieldID); }
			set { this[ArtikelKundenItem.Bezeichnung1FieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string Bezeichnung1Value
		{
			get { return GetString(ArtikelKundenItem.Bezeichnung1FieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Bezeichnung2.
		/// <para>Field description: Bezeichnung 2</para>
		/// </summary>
		/// <value>a System.String representing the value for Bezeichnung2.</value>
		public string Bezeichnung2
		{
			get { return GetNullableString(ArtikelKundenItem.Bezeichnung2FieldID); }
			set { this[ArtikelKundenItem.Bezeichnung2FieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string Bezeichnung2Value
		{
			get { return GetString(ArtikelKundenItem.Bezeichnung2FieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Einzelpreis.
		/// <para>Field description: Einzelpreis</para>
		/// </summary>
		/// <value>a System.Decimal representing the value for Einzelpreis.</value>
		public decimal? Einzelpreis
		{
			// A null Einzelpreis means no customer-specific price is stored, which is different
			// from a price of zero. EinzelpreisValue does not show that difference.
			get { return GetNullableDecimal(ArtikelKundenItem.EinzelpreisFieldID); }
			set { this[ArtikelKundenItem.EinzelpreisFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public decimal EinzelpreisValue
		{
			// This reads the field with the non-nullable GetDecimal, so a caller cannot tell an
			// unset price from a stored value here.
			get { return GetDecimal(ArtikelKundenItem.EinzelpreisFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Rabattsatz.
		/// <para>Field description: Rabattsatz</para>
		/// </summary>
		/// <value>a System.Decimal representing the value for Rabattsatz.</value>
		public decimal? Rabattsatz
		{
			get { return GetNullableDecimal(ArtikelKundenItem.RabattsatzFieldID); }
			set { this[ArtikelKundenItem.RabattsatzFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public decimal RabattsatzValue
		{
			// As with EinzelpreisValue, a missing Rabattsatz is not reported as null here, because
			// GetDecimal is used.
			get { return GetDecimal(ArtikelKundenItem.RabattsatzFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Timestamp.
		/// <para>Field description: </para>
		/// </summary>
		/// <value>a System.Byte[] representing the value for Timestamp.</value>
		[HiddenForDataBinding, Browsable(false)] 
		public byte[] Timestamp
		{
			// Timestamp is hidden from data binding. It is read and written as a raw byte array
			// like any other field.
			get { return GetBytes(ArtikelKundenItem.TimestampFieldID); }
			set { this[ArtikelKundenItem.TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the data type of the item.
		/// </summary>
		/// <value>A System.Type representing the data type of the item.</value>
		public override Type EntityType
		{
			get { return typeof(ArtikelKundenItem); }
		}

		/// <summary>
		/// Creates a new entity of ArtikelKundenItem type with the specified settings using the specified
		/// entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to be used to create a new ArtikelKundenItem entity.</param>
		/// <param name="kunde">value for Kunde.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <returns>a new ArtikelKundenItem entity with the specified settings.</returns>
		public static ArtikelKundenItem Create(IEntityAdapter adapter, string kunde, string artikelnummer, short mandant, int auspraegungID)
		{
			// The constructor sets the key. Attaching the adapter afterwards lets the new entity
			// be saved or related through that adapter.
			ArtikelKundenItem entity = new ArtikelKundenItem(kunde, artikelnummer, mandant, auspraegungID);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Returns a fully loaded instance of ArtikelKundenItem using the specified entity adapter and key values.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="kunde">value for Kunde.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <returns>Returns a fully loaded instance of ArtikelKundenItem whose key values are specified.</returns>
		public static ArtikelKundenItem Fetch(IEntityAdapter adapter, string kunde, string artikelnummer, short mandant, int auspraegungID)
		{
			// Overloads without the flag read only committed data.
			return Fetch(adapter, kunde, artikelnummer, mandant, auspraegungID, false);
		}

		/// <summary>
		/// Returns a fully loaded ArtikelKundenItem using the specified entity adapter and key values.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="kunde">value for Kunde.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="uncommittedSnapshot">true to load data that is uncommitted by another transaction, false otherwise.</param>
		/// <returns>a fully loaded ArtikelKundenItem whose key values are specified.</returns>
		public static ArtikelKundenItem Fetch(IEntityAdapter adapter, string kunde, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key fields go into the clause, so Fetch looks up the record by its full
			// key. Leaving one out would turn it into a broader query.
			parameters.AddClauseParameter(ArtikelKundenItem.KundeFieldID, kunde);
			parameters.AddClauseParameter(ArtikelKundenItem.ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(ArtikelKundenItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(ArtikelKundenItem.AuspraegungIDFieldID, auspraegungID);
			// The overload that takes a QueryParameterList passes the clause unchanged to
			// adapter.Fetch.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Returns a fully loaded ArtikelKundenItem using the specified entity adapter and query parameters.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="parameters">Parameters to use when returning a record.</param>
		/// <returns>a fully loaded ArtikelKundenItem for the specifed parameters.</returns>
		public static ArtikelKundenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelKundenItem>(parameters);
		}

		/// <summary>
		/// Deletes a record whose key values match the specified parameters from the specified data adapter.
		/// If a row whose key values match the specified parameters is not found,
		/// this method returns false and the transaction is still valid.
		/// </summary>
		/// <param name="adapter">adapter whose row is to be deleted.</param>
		/// <param name="kunde">value for Kunde.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <returns>true if success, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, string kunde, string artikelnummer, short mandant, int auspraegungID)
		{
			// A temporary item carrying only the key is enough for TryDelete. None of the non-key
			// fields are loaded first.
			ArtikelKundenItem tmp = new ArtikelKundenItem(kunde, artikelnummer, mandant, auspraegungID);
			// Only IsSucceeded is returned. A missing row therefore comes back as false, and the
			// result carries no other detail.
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
