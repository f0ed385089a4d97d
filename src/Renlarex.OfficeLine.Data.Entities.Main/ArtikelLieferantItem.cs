using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	/// <summary>
	/// Represents a record within ArtikelLieferant entity set.
	/// <para>Table description: </para>
	/// </summary>
	[System.Serializable()]
	public class ArtikelLieferantItem: EntityItem
	{
		#region Public field ids

		/// <summary>
		/// Key fields are Lieferant, Artikelnummer, Mandant and AuspraegungID. The price and
		/// discount child sets are fetched and constrained by these four.
		/// </summary>
		public const string LieferantFieldID = "Lieferant";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string MandantFieldID = "Mandant";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string BestellnummerFieldID = "Bestellnummer";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string MindestbestellmengeFieldID = "Mindestbestellmenge";
		public const string EinkaufsmengeneinheitFieldID = "Einkaufsmengeneinheit";
		/// <summary>
		/// MengenberechnungEK holds "*" to multiply or "/" to divide the order quantity by
		/// UmrechnungsfaktorEK, according to the field description.
		/// </summary>
		public const string MengenberechnungEKFieldID = "MengenberechnungEK";
		public const string DezimalstellenEKFieldID = "DezimalstellenEK";
		public const string UmrechnungsfaktorEKFieldID = "UmrechnungsfaktorEK";
		public const string UmrechnungsfaktorVPEKFieldID = "UmrechnungsfaktorVPEK";
		public const string PreiseinheitEKFieldID = "PreiseinheitEK";
		public const string WiederbeschaffungszeitFieldID = "Wiederbeschaffungszeit";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string RabattsatzFieldID = "Rabattsatz";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		/// <summary>
		/// Creates an instance of ArtikelLieferantItem that represents an empty entity record for adding a new entity.
		/// This is a constructor for internal use only (serialization purpose). 
		/// </summary>
		public ArtikelLieferantItem() 
		{
		}
		/// <summary>
		/// Creates an instance of ArtikelLieferantItem with defined key values.
		/// This is the constructor of ArtikelLieferantItem that should be used to create a new entity of
		/// ArtikelLieferantItem type to be passed to ArtikelLieferantSet.Add method.
		/// </summary>
		/// <param name="lieferant">value for Lieferant.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		public ArtikelLieferantItem(string lieferant, string artikelnummer, short mandant, int auspraegungID)
		{
			// Only the key fields are set here. All purchasing terms stay null until the caller
			// assigns them.
			Lieferant = lieferant;
			Artikelnummer = artikelnummer;
			Mandant = mandant;
			AuspraegungID = auspraegungID;
		}
		/// <summary>
		/// Creates an instance of ArtikelLieferantItem with the specified ArtikelLieferantItem record as the source.
		/// </summary>
		/// <param name="source">ArtikelLieferantItem that represents the source record.</param>
		public ArtikelLieferantItem(ArtikelLieferantItem source)
		{
			// Clone copies the key fields and the purchasing terms of the source record.
			Clone(source);
		}
		/// <summary>
		/// Gets or sets the value for Lieferant.
		/// <para>Field description: </para>
		/// </summary>
		/// <value>a System.String representing the value for Lieferant.</value>
		public string Lieferant
		{
			get { return GetString(ArtikelLieferantItem.LieferantFieldID); }
			set { this[ArtikelLieferantItem.LieferantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Artikelnummer.
		/// <para>Field description: Artikelnummer</para>
		/// </summary>
		/// <value>a System.String representing the value for Artikelnummer.</value>
		public string Artikelnummer
		{
			get { return GetString(ArtikelLieferantItem.ArtikelnummerFieldID); }
			set { this[ArtikelLieferantItem.ArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Mandant.
		/// <para>Field description: ID des Mandanten, Abgleich mit Mandant.ID, Schlüssenfeld!</para>
		/// </summary>
		/// <value>a System.Int16 representing the value for Mandant.</value>
		public short Mandant
		{
			get { return GetInt16(ArtikelLieferantItem.MandantFieldID); }
			set { this[ArtikelLieferantItem.MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for AuspraegungID.
		/// <para>Field description: Auspraegungs-ID</para>
		/// </summary>
		/// <value>a System.Int32 representing the value for AuspraegungID.</value>
		public int AuspraegungID
		{
			get { return GetInt32(ArtikelLieferantItem.AuspraegungIDFieldID); }
			set { this[ArtikelLieferantItem.AuspraegungIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the value for Bestellnummer.
		/// <para>Field description: Bestellnummer des Artikels beim Lieferanten</para>
		/// </summary>
		/// <value>a System.String representing the value for Bestellnummer.</value>
		public string Bestellnummer
		{
			get { return GetNullableString(ArtikelLieferantItem.BestellnummerFieldID); }
			set { this[ArtikelLieferantItem.BestellnummerFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string BestellnummerValue
		{
			get { return GetString(ArtikelLieferantItem.BestellnummerFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Bezeichnung1.
		/// <para>Field description: Artikelbezeichnung 1</para>
		/// </summary>
		/// <value>a System.String representing the value for Bezeichnung1.</value>
		public string Bezeichnung1
		{
			get { return GetNullableString(ArtikelLieferantItem.Bezeichnung1FieldID); }
			set { this[ArtikelLieferantItem.Bezeichnung1FieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string Bezeichnung1Value
		{
			get { return GetString(ArtikelLieferantItem.Bezeichnung1FieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Bezeichnung2.
		/// <para>Field description: Artikelbezeichnung 2</para>
		/// </summary>
		/// <value>a System.String representing the value for Bezeichnung2.</value>
		public string Bezeichnung2
		{
			get { return GetNullableString(ArtikelLieferantItem.Bezeichnung2FieldID); }
			set { this[ArtikelLieferantItem.Bezeichnung2FieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string Bezeichnung2Value
		{
			get { return GetString(ArtikelLieferantItem.Bezeichnung2FieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Mindestbestellmenge.
		/// <para>Field description: Mindestbestellmenge</para>
		/// </summary>
		/// <value>a System.Decimal representing the value for Mindestbestellmenge.</value>
		public decimal? Mindestbestellmenge
		{
			get { return GetNullableDecimal(ArtikelLieferantItem.MindestbestellmengeFieldID); }
			set { this[ArtikelLieferantItem.MindestbestellmengeFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public decimal MindestbestellmengeValue
		{
			get { return GetDecimal(ArtikelLieferantItem.MindestbestellmengeFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Einkaufsmengeneinheit.
		/// <para>Field description: Einkaufsmengeneinheit</para>
		/// </summary>
		/// <value>a System.String representing the value for Einkaufsmengeneinheit.</value>
		public string Einkaufsmengeneinheit
		{
			get { return GetNullableString(ArtikelLieferantItem.EinkaufsmengeneinheitFieldID); }
			set { this[ArtikelLieferantItem.EinkaufsmengeneinheitFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string EinkaufsmengeneinheitValue
		{
			get { return GetString(ArtikelLieferantItem.EinkaufsmengeneinheitFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for MengenberechnungEK.
		/// <para>Field description: Art der Berechnung der Bestellmenge aus dem Umrechnungsfaktor EK.
		///* = Multiplizieren,/ = Dividieren.</para>
		/// </summary>
		/// <value>a System.String representing the value for MengenberechnungEK.</value>
		public string MengenberechnungEK
		{
			// A null value here means no calculation type is stored. MengenberechnungEKValue reads
			// the field through GetString instead.
			get { return GetNullableString(ArtikelLieferantItem.MengenberechnungEKFieldID); }
			set { this[ArtikelLieferantItem.MengenberechnungEKFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public string MengenberechnungEKValue
		{
			get { return GetString(ArtikelLieferantItem.MengenberechnungEKFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for DezimalstellenEK.
		/// <para>Field description: Anzahl Dezimalstellen Einkauf</para>
		/// </summary>
		/// <value>a System.Int16 representing the value for DezimalstellenEK.</value>
		public short? DezimalstellenEK
		{
			get { return GetNullableInt16(ArtikelLieferantItem.DezimalstellenEKFieldID); }
			set { this[ArtikelLieferantItem.DezimalstellenEKFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public short DezimalstellenEKValue
		{
			get { return GetInt16(ArtikelLieferantItem.DezimalstellenEKFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for UmrechnungsfaktorEK.
		/// <para>Field description: Faktor zur Umrechnung Bestellmenge in Lagermengeneinheit</para>
		/// </summary>
		/// <value>a System.Decimal representing the value for UmrechnungsfaktorEK.</value>
		public decimal? UmrechnungsfaktorEK
		{
			// A null value means no factor is stored. Any quantity calculation has to deal with
			// that before applying "*" or "/" from MengenberechnungEK.
			get { return GetNullableDecimal(ArtikelLieferantItem.UmrechnungsfaktorEKFieldID); }
			set { this[ArtikelLieferantItem.UmrechnungsfaktorEKFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public decimal UmrechnungsfaktorEKValue
		{
			// Reads the factor with the non-nullable GetDecimal, so an unset factor cannot be told
			// apart from a stored one here.
			get { return GetDecimal(ArtikelLieferantItem.UmrechnungsfaktorEKFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for UmrechnungsfaktorVPEK.
		/// <para>Field description: Faktor zur Umrechnung Preiseinheit in Bestellmengeneinheit</para>
		/// </summary>
		/// <value>a System.Decimal representing the value for UmrechnungsfaktorVPEK.</value>
		public decimal? UmrechnungsfaktorVPEK
		{
			get { return GetNullableDecimal(ArtikelLieferantItem.UmrechnungsfaktorVPEKFieldID); }
			set { this[ArtikelLieferantItem.UmrechnungsfaktorVPEKFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public decimal UmrechnungsfaktorVPEKValue
		{
			get { return GetDecimal(ArtikelLieferantItem.UmrechnungsfaktorVPEKFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for PreiseinheitEK.
		/// <para>Field description: </para>
		/// </summary>
		/// <value>a System.Int16 representing the value for PreiseinheitEK.</value>
		public short? PreiseinheitEK
		{
			// PreiseinheitEK is a nullable short. PreiseinheitEKValue uses the non-nullable
			// GetInt16.
			get { return GetNullableInt16(ArtikelLieferantItem.PreiseinheitEKFieldID); }
			set { this[ArtikelLieferantItem.PreiseinheitEKFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public short PreiseinheitEKValue
		{
			get { return GetInt16(ArtikelLieferantItem.PreiseinheitEKFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Wiederbeschaffungszeit.
		/// <para>Field description: Wiederbeschaffungszeit</para>
		/// </summary>
		/// <value>a System.Int16 representing the value for Wiederbeschaffungszeit.</value>
		public short? Wiederbeschaffungszeit
		{
			get { return GetNullableInt16(ArtikelLieferantItem.WiederbeschaffungszeitFieldID); }
			set { this[ArtikelLieferantItem.WiederbeschaffungszeitFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public short WiederbeschaffungszeitValue
		{
			get { return GetInt16(ArtikelLieferantItem.WiederbeschaffungszeitFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Einzelpreis.
		/// <para>Field description: Einzelpreis</para>
		/// </summary>
		/// <value>a System.Decimal representing the value for Einzelpreis.</value>
		public decimal? Einzelpreis
		{
			get { return GetNullableDecimal(ArtikelLieferantItem.EinzelpreisFieldID); }
			set { this[ArtikelLieferantItem.EinzelpreisFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public decimal EinzelpreisValue
		{
			get { return GetDecimal(ArtikelLieferantItem.EinzelpreisFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Rabattsatz.
		/// <para>Field description: Rabattsatz</para>
		/// </summary>
		/// <value>a System.Decimal representing the value for Rabattsatz.</value>
		public decimal? Rabattsatz
		{
			get { return GetNullableDecimal(ArtikelLieferantItem.RabattsatzFieldID); }
			set { this[ArtikelLieferantItem.RabattsatzFieldID] = value; }
		}
		/// <summary>
		/// When using data binding, this property will have no value.
		/// Use it to bind an object to data sources.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)] 
		public decimal RabattsatzValue
		{
			get { return GetDecimal(ArtikelLieferantItem.RabattsatzFieldID); }
		}
		/// <summary>
		/// Gets or sets the value for Timestamp.
		/// <para>Field description: </para>
		/// </summary>
		/// <value>a System.Byte[] representing the value for Timestamp.</value>
		[HiddenForDataBinding, Browsable(false)] 
		public byte[] Timestamp
		{
			get { return GetBytes(ArtikelLieferantItem.TimestampFieldID); }
			set { this[ArtikelLieferantItem.TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the data type of the item.
		/// </summary>
		/// <value>A System.Type representing the data type of the item.</value>
		public override Type EntityType
		{
			get { return typeof(ArtikelLieferantItem); }
		}
	
#region Associations

		/// <summary>
		/// Gets the container of ArtikelLieferantPreiseSet, which relates to current item.
		/// </summary>
		/// <value>Returns a ArtikelLieferantPreiseSet that is a related entities of ArtikelLieferantItem.</value>
		[TypeContained(typeof(ArtikelLieferantPreiseItem))]
		public ArtikelLieferantPreiseSet RelatedArtikelLieferantPreise
		{
			get 
			{
				// The child set is cached in Container under this exact key. The first access
				// loads it, and later accesses return the same instance.
				ArtikelLieferantPreiseSet set = (ArtikelLieferantPreiseSet)Container.GetChild("RelatedArtikelLieferantPreise");
				if (set == null)
				{
					// The set is loaded only on first access. Changes made to the key fields after
					// that are not reflected in the cached set.
					set = GetRelatedArtikelLieferantPreise();
					// Setting Parent links the child set to this item. UpdateConstrainedData
					// copies this item's key into child entities.
					set.Parent = this;
					// The key string has to match the one used in GetChild above. Otherwise the
					// set is refetched and added again on every access.
					Container.AddChild("RelatedArtikelLieferantPreise", set);
				}
				return set;
			}
		}


		/// <summary>
		/// Gets the container of ArtikelLieferantRabatteSet, which relates to current item.
		/// </summary>
		/// <value>Returns a ArtikelLieferantRabatteSet that is a related entities of ArtikelLieferantItem.</value>
		[TypeContained(typeof(ArtikelLieferantRabatteItem))]
		public ArtikelLieferantRabatteSet RelatedArtikelLieferantRabatte
		{
			get 
			{
				// Cached under its own key so that it stays separate from the price set.
				ArtikelLieferantRabatteSet set = (ArtikelLieferantRabatteSet)Container.GetChild("RelatedArtikelLieferantRabatte");
				if (set == null)
				{
					// Loaded only on the first access, as with the price set.
					set = GetRelatedArtikelLieferantRabatte();
					set.Parent = this;
					Container.AddChild("RelatedArtikelLieferantRabatte", set);
				}
				return set;
			}
		}




#endregion


		/// <summary>
		/// Creates a new entity of ArtikelLieferantItem type with the specified settings using the specified
		/// entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to be used to create a new ArtikelLieferantItem entity.</param>
		/// <param name="lieferant">value for Lieferant.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <returns>a new ArtikelLieferantItem entity with the specified settings.</returns>
		public static ArtikelLieferantItem Create(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID)
		{
			// The adapter is assigned after construction. GetRelated* uses it to fetch the child
			// sets.
			ArtikelLieferantItem entity = new ArtikelLieferantItem(lieferant, artikelnummer, mandant, auspraegungID);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Returns a fully loaded instance of ArtikelLieferantItem using the specified entity adapter and key values.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="lieferant">value for Lieferant.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <returns>Returns a fully loaded instance of ArtikelLieferantItem whose key values are specified.</returns>
		public static ArtikelLieferantItem Fetch(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID)
		{
			// Reads committed data only.
			return Fetch(adapter, lieferant, artikelnummer, mandant, auspraegungID, false);
		}

		/// <summary>
		/// Returns a fully loaded ArtikelLieferantItem using the specified entity adapter and key values.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="lieferant">value for Lieferant.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="uncommittedSnapshot">true to load data that is uncommitted by another transaction, false otherwise.</param>
		/// <returns>a fully loaded ArtikelLieferantItem whose key values are specified.</returns>
		public static ArtikelLieferantItem Fetch(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause holds the full four-field key.
			parameters.AddClauseParameter(ArtikelLieferantItem.LieferantFieldID, lieferant);
			parameters.AddClauseParameter(ArtikelLieferantItem.ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(ArtikelLieferantItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(ArtikelLieferantItem.AuspraegungIDFieldID, auspraegungID);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Returns a fully loaded ArtikelLieferantItem using the specified entity adapter and query parameters.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="parameters">Parameters to use when returning a record.</param>
		/// <returns>a fully loaded ArtikelLieferantItem for the specifed parameters.</returns>
		public static ArtikelLieferantItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelLieferantItem>(parameters);
		}

		/// <summary>
		/// Deletes a record whose key values match the specified parameters from the specified data adapter.
		/// If a row whose key values match the specified parameters is not found,
		/// this method returns false and the transaction is still valid.
		/// </summary>
		/// <param name="adapter">adapter whose row is to be deleted.</param>
		/// <param name="lieferant">value for Lieferant.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <returns>true if success, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID)
		{
			// Only the key is set. Delete does not touch the cached child sets.
			ArtikelLieferantItem tmp = new ArtikelLieferantItem(lieferant, artikelnummer, mandant, auspraegungID);
			return adapter.TryDelete(tmp).IsSucceeded;
		}
			
		/// <summary>
		/// Returns a ArtikelLieferantPreiseSet that is a set containing all
		/// ArtikelLieferantPreiseItem that are related to current item.
		/// </summary>
		/// <returns>Returns a ArtikelLieferantPreiseSet with all the ArtikelLieferantPreiseItem items related to the current item.</returns>
		public ArtikelLieferantPreiseSet GetRelatedArtikelLieferantPreise()
		{
			// An item in New state gets an empty set instead of a database query.
			if (State == EntityDataState.New)
				return new ArtikelLieferantPreiseSet();
			// Children are fetched by this item's full four-field key and read committed data
			// only.
			return ArtikelLieferantPreiseSet.Fetch(Adapter, Lieferant, Artikelnummer, Mandant, AuspraegungID, false);
		}


		/// <summary>
		/// Returns a ArtikelLieferantRabatteSet that is a set containing all
		/// ArtikelLieferantRabatteItem that are related to current item.
		/// </summary>
		/// <returns>Returns a ArtikelLieferantRabatteSet with all the ArtikelLieferantRabatteItem items related to the current item.</returns>
		public ArtikelLieferantRabatteSet GetRelatedArtikelLieferantRabatte()
		{
			// As with prices, an item in New state gets an empty set without a query.
			if (State == EntityDataState.New)
				return new ArtikelLieferantRabatteSet();
			return ArtikelLieferantRabatteSet.Fetch(Adapter, Lieferant, Artikelnummer, Mandant, AuspraegungID, false);
		}




		/// <summary>
		/// Updates data of the specified child entity if the child is a constrained type.
		/// </summary>
		/// <param name="childEntity"></param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// The child's four key fields are overwritten with this item's values, so a price or
			// discount record always carries its parent's key.
			if (childEntity is ArtikelLieferantPreiseItem)
			{
				((ArtikelLieferantPreiseItem)childEntity).Lieferant = Lieferant;
				((ArtikelLieferantPreiseItem)childEntity).Artikelnummer = Artikelnummer;
				((ArtikelLieferantPreiseItem)childEntity).Mandant = Mandant;
				((ArtikelLieferantPreiseItem)childEntity).AuspraegungID = AuspraegungID;
			}

			// The check is a separate if rather than an else, and the type tests are independent.
			// Any other child type is left unchanged.
			if (childEntity is ArtikelLieferantRabatteItem)
			{
				((ArtikelLieferantRabatteItem)childEntity).Lieferant = Lieferant;
				((ArtikelLieferantRabatteItem)childEntity).Artikelnummer = Artikelnummer;
				((ArtikelLieferantRabatteItem)childEntity).Mandant = Mandant;
				((ArtikelLieferantRabatteItem)childEntity).AuspraegungID = AuspraegungID;
			}
		}
	
	}
}
