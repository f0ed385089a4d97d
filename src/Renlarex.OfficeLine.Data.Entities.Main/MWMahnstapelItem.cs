using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity class which represents the entity 'MWMahnstapel'.<br/><br/>
	/// </summary>
	[Serializable]
	public class MWMahnstapelItem : EntityItem
	{


		#region Class Member Declarations
		/// <summary>Member of the 'TANMahnstapel' entity field</summary>
		public const string TANMahnstapelFieldID="TANMahnstapel";
		/// <summary>Member of the 'Mandant' entity field</summary>
		public const string MandantFieldID="Mandant";
		/// <summary>Member of the 'DatumMahnlauf' entity field</summary>
		public const string DatumMahnlaufFieldID="DatumMahnlauf";
		/// <summary>Member of the 'GebuchtBis' entity field</summary>
		public const string GebuchtBisFieldID="GebuchtBis";
		/// <summary>Member of the 'Versanddatum' entity field</summary>
		public const string VersanddatumFieldID="Versanddatum";
		/// <summary>Member of the 'Fristsetzung' entity field</summary>
		public const string FristsetzungFieldID="Fristsetzung";
		/// <summary>Member of the 'Vorlauftage' entity field</summary>
		public const string VorlauftageFieldID="Vorlauftage";
		/// <summary>Member of the 'Mahnrhythmus' entity field</summary>
		public const string MahnrhythmusFieldID="Mahnrhythmus";
		/// <summary>Member of the 'Mahnmindestbetrag' entity field</summary>
		public const string MahnmindestbetragFieldID="Mahnmindestbetrag";
		/// <summary>Member of the 'Benutzer' entity field</summary>
		public const string BenutzerFieldID="Benutzer";
		/// <summary>Member of the 'Selektion' entity field</summary>
		public const string SelektionFieldID="Selektion";
		/// <summary>Member of the 'GesamtSchBetr' entity field</summary>
		public const string GesamtSchBetrFieldID="GesamtSchBetr";
		/// <summary>Member of the 'Mahnlauf' entity field</summary>
		public const string MahnlaufFieldID="Mahnlauf";
		/// <summary>Member of the 'DebGutschriftenVorschl' entity field</summary>
		public const string DebGutschriftenVorschlFieldID="DebGutschriftenVorschl";
		/// <summary>Member of the 'VerbindlVorschlagen' entity field</summary>
		public const string VerbindlVorschlagenFieldID="VerbindlVorschlagen";
		/// <summary>Member of the 'OPVorschlBisMahnstufe' entity field</summary>
		public const string OPVorschlBisMahnstufeFieldID="OPVorschlBisMahnstufe";
		/// <summary>Member of the 'ProzentVerzugszinsen' entity field</summary>
		public const string ProzentVerzugszinsenFieldID="ProzentVerzugszinsen";
		/// <summary>Member of the 'ZinsberechnungAb' entity field</summary>
		public const string ZinsberechnungAbFieldID="ZinsberechnungAb";
		/// <summary>Member of the 'Timestamp' entity field</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors

		/// <summary>CTor</summary>
		public MWMahnstapelItem() : base()
		{
		}

		/// <summary>CTor</summary>
		/// <param name="tANMahnstapel"></param>
		/// <param name="mandant"></param>
		public MWMahnstapelItem(Int32 tANMahnstapel, Int16 mandant) : base()
		{
			// Number and Mandant form the key; both are set so the batch can be fetched, deleted
			// or linked.
			this.TANMahnstapel = tANMahnstapel;
			this.Mandant = mandant;
		}

		/// <summary>Copy CTor (used for cloning)</summary>
		/// <param name="source">source</param>
		public MWMahnstapelItem(MWMahnstapelItem source) : base()
		{
			// Clone copies every field from the source, including its key.
			base.Clone(source);
			// The copied number is reset to 0 so the clone does not keep the source batch's key.
			this.TANMahnstapel = 0;
		}

		#endregion
		#region Entity Fields

		/// <summary>Gets or sets the TANMahnstapel field.</summary>
		public Int32 TANMahnstapel
		{
			get { return GetInt32(TANMahnstapelFieldID); }
			set { this[TANMahnstapelFieldID] = value; }
		}

		/// <summary>Gets or sets the Mandant field.</summary>
		public Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Gets or sets the DatumMahnlauf field.</summary>
		public DateTime DatumMahnlauf
		{
			get { return GetDateTime(DatumMahnlaufFieldID); }
			set { this[DatumMahnlaufFieldID] = value; }
		}

		/// <summary>Gets or sets the GebuchtBis field.</summary>
		public DateTime GebuchtBis
		{
			get { return GetDateTime(GebuchtBisFieldID); }
			set { this[GebuchtBisFieldID] = value; }
		}

		/// <summary>Gets or sets the Versanddatum field.</summary>
		public DateTime Versanddatum
		{
			get { return GetDateTime(VersanddatumFieldID); }
			set { this[VersanddatumFieldID] = value; }
		}

		/// <summary>Gets or sets the Fristsetzung field.</summary>
		public DateTime Fristsetzung
		{
			get { return GetDateTime(FristsetzungFieldID); }
			set { this[FristsetzungFieldID] = value; }
		}

		/// <summary>Gets or sets the Vorlauftage field.</summary>
		public Int16? Vorlauftage
		{
			// Null means no lead days are stored; VorlauftageValue below throws in that case.
			get {return GetNullableInt16(VorlauftageFieldID);}
			set {this[VorlauftageFieldID] = value;}
		}

		/// <summary>Gets the value of the Vorlauftage field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 VorlauftageValue
		{
			get {return GetInt16(VorlauftageFieldID);}
		}

		/// <summary>Gets or sets the Mahnrhythmus field.</summary>
		public Int16 Mahnrhythmus
		{
			get { return GetInt16(MahnrhythmusFieldID); }
			set { this[MahnrhythmusFieldID] = value; }
		}

		/// <summary>Gets or sets the Mahnmindestbetrag field.</summary>
		public decimal Mahnmindestbetrag
		{
			get { return GetDecimal(MahnmindestbetragFieldID); }
			set { this[MahnmindestbetragFieldID] = value; }
		}

		/// <summary>Gets or sets the Benutzer field.</summary>
		public string Benutzer
		{
			get { return GetString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}

		/// <summary>Gets or sets the Selektion field.</summary>
		public string Selektion
		{
			get {return GetNullableString(SelektionFieldID);}
			set {this[SelektionFieldID] = value;}
		}

		/// <summary>Gets the value of the Selektion field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string SelektionValue
		{
			get {return GetString(SelektionFieldID);}
		}

		/// <summary>Gets or sets the GesamtSchBetr field.</summary>
		public bool GesamtSchBetr
		{
			// The column is a 16-bit integer; any nonzero value reads as true.
			get { return Convert.ToBoolean(GetInt16(GesamtSchBetrFieldID)); }
			// True is stored as -1, false as 0; the three flags below use the same encoding.
			set { if(value) this[GesamtSchBetrFieldID] = (Int16)(-1); else this[GesamtSchBetrFieldID] = (Int16)0; }
		}

		/// <summary>Gets or sets the Mahnlauf field.</summary>
		public bool Mahnlauf
		{
			get { return Convert.ToBoolean(GetInt16(MahnlaufFieldID)); }
			set { if(value) this[MahnlaufFieldID] = (Int16)(-1); else this[MahnlaufFieldID] = (Int16)0; }
		}

		/// <summary>Gets or sets the DebGutschriftenVorschl field.</summary>
		public bool DebGutschriftenVorschl
		{
			get { return Convert.ToBoolean(GetInt16(DebGutschriftenVorschlFieldID)); }
			set { if(value) this[DebGutschriftenVorschlFieldID] = (Int16)(-1); else this[DebGutschriftenVorschlFieldID] = (Int16)0; }
		}

		/// <summary>Gets or sets the VerbindlVorschlagen field.</summary>
		public bool VerbindlVorschlagen
		{
			get { return Convert.ToBoolean(GetInt16(VerbindlVorschlagenFieldID)); }
			set { if(value) this[VerbindlVorschlagenFieldID] = (Int16)(-1); else this[VerbindlVorschlagenFieldID] = (Int16)0; }
		}

		/// <summary>Gets or sets the OPVorschlBisMahnstufe field.</summary>
		public Int16 OPVorschlBisMahnstufe
		{
			get { return GetInt16(OPVorschlBisMahnstufeFieldID); }
			set { this[OPVorschlBisMahnstufeFieldID] = value; }
		}

		/// <summary>Gets or sets the ProzentVerzugszinsen field.</summary>
		public decimal? ProzentVerzugszinsen
		{
			// Null means no interest rate is stored; the Value property below throws then.
			get {return GetNullableDecimal(ProzentVerzugszinsenFieldID);}
			set {this[ProzentVerzugszinsenFieldID] = value;}
		}

		/// <summary>Gets the value of the ProzentVerzugszinsen field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal ProzentVerzugszinsenValue
		{
			get {return GetDecimal(ProzentVerzugszinsenFieldID);}
		}

		/// <summary>Gets or sets the ZinsberechnungAb field.</summary>
		public Int16? ZinsberechnungAb
		{
			get {return GetNullableInt16(ZinsberechnungAbFieldID);}
			set {this[ZinsberechnungAbFieldID] = value;}
		}

		/// <summary>Gets the value of the ZinsberechnungAb field if its value is not NULL. If its value is NULL the property will throw an exception.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 ZinsberechnungAbValue
		{
			get {return GetInt16(ZinsberechnungAbFieldID);}
		}

		/// <summary>
		/// Row version kept by the data layer and hidden from binding.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion


		/// <summary>returns the type of this Entity instance</summary>
		public override Type EntityType
		{
			get { return typeof(MWMahnstapelItem); }
		}

		#region RelatedEntityCollection references
		// <summary>Contains related entity collections which point to this entity.</summary>
		[TypeContainedAttribute(typeof(MWMahnungenItem))]
		public MWMahnungenSet RelatedMWMahnungen
		{
			get
			{
				// The reminder set is cached in the container under a fixed name, so repeated
				// reads give the same instance with its pending changes.
				MWMahnungenSet relatedCollection = (MWMahnungenSet)Container.GetChild("RelatedMWMahnungen");
				if(relatedCollection == null)
				{
					// Loaded on first access only; an unsaved batch yields an empty set.
					relatedCollection = this.GetRelatedMWMahnungen();
					// Setting Parent lets reminders added later receive this batch's key.
					relatedCollection.Parent = this;
					Container.AddChild("RelatedMWMahnungen",relatedCollection);
				}
				return relatedCollection;
			}
		}

		#endregion


		#region Create Methods
		/// <summary>Creates a new Entity based on the given adapter and the specified values</summary>
		/// <param name="adapter">The adapter used to create the entity</param>
		/// <param name="tANMahnstapel">tANMahnstapel</param>
		/// <param name="mandant">mandant</param>
		public static MWMahnstapelItem Create(IEntityAdapter adapter, Int32 tANMahnstapel, Int16 mandant)
		{
			// Builds the batch in memory; saving is left to the adapter.
			return new MWMahnstapelItem(tANMahnstapel, mandant) { Adapter = adapter};
		}
		#endregion

		#region Fetch methods
		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter used to fetch the entity.</param>
		/// <param name="tANMahnstapel">tANMahnstapel</param>
		/// <param name="mandant">mandant</param>
		public static MWMahnstapelItem Fetch(IEntityAdapter adapter, Int32 tANMahnstapel, Int16 mandant)
		{
			// Defaults to the committed snapshot.
			return Fetch(adapter, tANMahnstapel, mandant, false);
		}

		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter used to fetch the entity.</param>
		/// <param name="tANMahnstapel">tANMahnstapel</param>
		/// <param name="mandant">mandant</param>
		/// <param name="uncommittedSnapshot">in case the parameter is true the query will return the uncommittedSnapshot, otherwise the committedSnapshot</param>
		public static MWMahnstapelItem Fetch(IEntityAdapter adapter, Int32 tANMahnstapel, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Both key parts are needed for the single-record fetch, or the adapter throws.
			parameters.AddClauseParameter(TANMahnstapelFieldID, tANMahnstapel);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches a single Entity from the database or an existing one, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">Querying parameters (needs to point at the pk, otherwise an exception is thrown).</param>
		public static MWMahnstapelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<MWMahnstapelItem>(parameters);
		}
		#endregion

		/// <summary>Deletes the Entity from the database</summary>
		/// <param name="adapter">The adapter used to delete the entity</param>
		/// <param name="tANMahnstapel">tANMahnstapel</param>
		/// <param name="mandant">mandant</param>
		public static bool Delete(IEntityAdapter adapter, Int32 tANMahnstapel, Int16 mandant)
		{
			MWMahnstapelItem entityToDelete = new MWMahnstapelItem(tANMahnstapel, mandant);

			// Failure returns false rather than throwing.
			return adapter.TryDelete(entityToDelete).IsSucceeded;
		}

		/// <summary>Gets all related MWMahnungen for this MWMahnstapel.</summary>
		public MWMahnungenSet GetRelatedMWMahnungen()
		{
			// A batch in the New state has no stored reminders, so it gets an empty set
			// without a query.
			if(this.State == EntityDataState.New)
			{
				return new MWMahnungenSet();
			}

			// Reminders are matched on the batch number and Mandant.
			return MWMahnungenSet.FetchByMWMahnstapel(this.Adapter, this.TANMahnstapel, this.Mandant, false);
		}

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only MWMahnungenItem children are linked; other child types are ignored.
			if(typeof(MWMahnungenItem).IsInstanceOfType(childEntity))
			{
				((MWMahnungenItem)childEntity).TANMahnstapel = this.TANMahnstapel;
				((MWMahnungenItem)childEntity).Mandant = this.Mandant;
				// Both key fields are copied so each reminder points at this batch and company.
				return;
			}
		}
	}
}
