/*
 * Holds one row of the TempPpsPrintFaPos entity as a typed wrapper over the field store that
 * EntityItem provides. Each property reads through a base getter and writes through the indexer,
 * keyed by its matching FieldID constant. The three key values Mandant, ConnID and BelPosID pass
 * from the keyed constructor into Create, Fetch and Delete, and the companion set's FindItem
 * matches on the same three constants. The Fetch overloads all end in one QueryParameterList
 * handed to the adapter, while Delete builds an item that carries only the key and passes it to
 * the adapter. Most nullable properties have a read-only ...Value twin that reads the same field
 * through the non-nullable getter.
 */
using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#region Using

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	///<summary>
	/// This class represents an item of entity type 'TempPpsPrintFaPos'.
	///</summary>
	[System.Serializable()]
	public  class TempPpsPrintFaPosItem : EntityItem
	{
		
		#region Fields

		/// <summary>
		/// Each constant is the single name for its field. The property getters, the indexer
		/// setters, the Fetch clause parameters and the set's FindItem predicates all pass these
		/// strings, so changing one string moves every one of those accesses to a different field
		/// at once.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string ConnIDFieldID = "ConnID";
		public const string PositionFieldID = "Position";
		public const string BelIDFieldID = "BelID";
		/// <summary>
		/// BelPosIDFieldID completes the three-part key with MandantFieldID and ConnIDFieldID. It
		/// is spelled BelPosID here, while TempPpsPrintFaVkVerursacherItem uses BelPosId, so the
		/// two constants are not interchangeable.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";
		public const string RessourceNummerFieldID = "RessourceNummer";
		public const string RessourceTypFieldID = "RessourceTyp";
		public const string MatchcodeFieldID = "Matchcode";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string PositionExternFieldID = "PositionExtern";
		public const string MengeFieldID = "Menge";
		public const string MengeNKSFieldID = "MengeNKS";
		public const string MengeDimensionenFieldID = "MengeDimensionen";
		public const string UmrechnungsfaktorFieldID = "Umrechnungsfaktor";
		public const string TransportzeittextFieldID = "Transportzeittext";
		public const string SollRuestzeitFieldID = "SollRuestzeit";
		public const string SollStueckzeitFieldID = "SollStueckzeit";
		public const string RuestzeittextFieldID = "Ruestzeittext";
		public const string StueckzeittextFieldID = "Stueckzeittext";
		public const string SollmengeFieldID = "Sollmenge";
		public const string FertigungmengeFieldID = "Fertigungmenge";
		public const string IstmengeFieldID = "Istmenge";
		public const string SollstartterminFieldID = "Sollstarttermin";
		public const string SollendterminFieldID = "Sollendtermin";
		public const string LagerortFieldID = "Lagerort";
		public const string HauptlagerFieldID = "Hauptlager";
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		public const string GewichtFieldID = "Gewicht";
		public const string GewichtseinheitFieldID = "Gewichtseinheit";
		public const string PositionInternFieldID = "PositionIntern";
		public const string ArtPlatzIDFieldID = "ArtPlatzID";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string FremdfertigerFieldID = "Fremdfertiger";
		public const string MaterialteileartFieldID = "Materialteileart";
		public const string PositionExternAnzeigeFieldID = "PositionExternAnzeige";
		public const string StueckzeitGesamtTextFieldID = "StueckzeitGesamtText";
		public const string ArtikelVariantenBezeichnungFieldID = "ArtikelVariantenBezeichnung";
		public const string SollStueckzeitSekundenFieldID = "SollStueckzeitSekunden";
		public const string MaterialteileartBezeichnungFieldID = "MaterialteileartBezeichnung";
		/// <summary>
		/// TimestampFieldID backs the byte-array Timestamp property, which is the only field in
		/// this class read through GetBytes.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors

		/// <summary> 
		/// Initializes a new instance of the <see cref="TempPpsPrintFaPosItem"/> class.
		/// </summary>
		public TempPpsPrintFaPosItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFaPosItem"/> class.
		/// </summary>
		public TempPpsPrintFaPosItem(System.Int16 mandant, System.Int32 connID, System.Int32 belPosID)
		{
			// Only the three key fields are set here, and every other field stays as the base
			// class leaves it until assigned. Delete relies on this constructor to build an item
			// that carries nothing but the key.
			this.Mandant = mandant;
			this.ConnID = connID;
			this.BelPosID = belPosID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFaPosItem"/> class.
		/// </summary>
		public TempPpsPrintFaPosItem(TempPpsPrintFaPosItem source)
		{
			// Clone, inherited from the base class, fills this new instance from source. This
			// constructor sets nothing else.
			this.Clone(source);
		}

		#endregion

		#region Public Properties

		/// <summary>
		/// Mandant and ConnID are non-nullable key parts. Their getters use GetInt16 and GetInt32
		/// rather than the nullable variants, and their setters store the value through the indexer
		/// under the field's constant.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public System.Int32 ConnID
		{
			get { return base.GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Nullable fields come in pairs. This property reads through GetNullableInt16 and accepts
		/// null on set, while PositionValue reads the same PositionFieldID through GetInt16 and has
		/// no setter, so all writes go through this property.
		/// </summary>
		public Nullable<System.Int16> Position
		{
			get { return base.GetNullableInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Browsable(false) keeps this read-only twin out of property grids. It holds no storage of
		/// its own and reflects whatever was last stored through Position.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 PositionValue
		{
			get { return base.GetInt16(PositionFieldID);}
		}

		/// <summary>
		/// BelID has a non-nullable getter but is not part of the key. The keyed constructor,
		/// Fetch, Delete and FindItem use only Mandant, ConnID and BelPosID.
		/// </summary>
		public System.Int32 BelID
		{
			get { return base.GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		public System.Int32 BelPosID
		{
			get { return base.GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}

		/// <summary>
		/// String fields follow the same pairing, with GetNullableString here and GetString in
		/// RessourceNummerValue. Both read RessourceNummerFieldID, and only this property can write
		/// it.
		/// </summary>
		public System.String RessourceNummer
		{
			get { return base.GetNullableString(RessourceNummerFieldID); }
			set { this[RessourceNummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String RessourceNummerValue
		{
			get { return base.GetString(RessourceNummerFieldID);}
		}

		public System.String RessourceTyp
		{
			get { return base.GetNullableString(RessourceTypFieldID); }
			set { this[RessourceTypFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String RessourceTypValue
		{
			get { return base.GetString(RessourceTypFieldID);}
		}

		public System.String Matchcode
		{
			get { return base.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String MatchcodeValue
		{
			get { return base.GetString(MatchcodeFieldID);}
		}

		public System.String Dimensionstext
		{
			get { return base.GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String DimensionstextValue
		{
			get { return base.GetString(DimensionstextFieldID);}
		}

		public Nullable<System.Int32> PositionExtern
		{
			get { return base.GetNullableInt32(PositionExternFieldID); }
			set { this[PositionExternFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 PositionExternValue
		{
			get { return base.GetInt32(PositionExternFieldID);}
		}

		/// <summary>
		/// Menge is a nullable decimal, and MengeValue returns the same field through GetDecimal
		/// for callers that need a plain decimal.
		/// </summary>
		public Nullable<System.Decimal> Menge
		{
			get { return base.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal MengeValue
		{
			get { return base.GetDecimal(MengeFieldID);}
		}

		/// <summary>
		/// MengeNKS is stored apart from Menge as an Int32. Nothing in this class combines it with
		/// Menge or with any other field.
		/// </summary>
		public Nullable<System.Int32> MengeNKS
		{
			get { return base.GetNullableInt32(MengeNKSFieldID); }
			set { this[MengeNKSFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 MengeNKSValue
		{
			get { return base.GetInt32(MengeNKSFieldID);}
		}

		public System.String MengeDimensionen
		{
			get { return base.GetNullableString(MengeDimensionenFieldID); }
			set { this[MengeDimensionenFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String MengeDimensionenValue
		{
			get { return base.GetString(MengeDimensionenFieldID);}
		}

		public Nullable<System.Decimal> Umrechnungsfaktor
		{
			get { return base.GetNullableDecimal(UmrechnungsfaktorFieldID); }
			set { this[UmrechnungsfaktorFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal UmrechnungsfaktorValue
		{
			get { return base.GetDecimal(UmrechnungsfaktorFieldID);}
		}

		public System.String Transportzeittext
		{
			get { return base.GetNullableString(TransportzeittextFieldID); }
			set { this[TransportzeittextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String TransportzeittextValue
		{
			get { return base.GetString(TransportzeittextFieldID);}
		}

		public Nullable<System.Decimal> SollRuestzeit
		{
			get { return base.GetNullableDecimal(SollRuestzeitFieldID); }
			set { this[SollRuestzeitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal SollRuestzeitValue
		{
			get { return base.GetDecimal(SollRuestzeitFieldID);}
		}

		public Nullable<System.Decimal> SollStueckzeit
		{
			get { return base.GetNullableDecimal(SollStueckzeitFieldID); }
			set { this[SollStueckzeitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal SollStueckzeitValue
		{
			get { return base.GetDecimal(SollStueckzeitFieldID);}
		}

		public System.String Ruestzeittext
		{
			get { return base.GetNullableString(RuestzeittextFieldID); }
			set { this[RuestzeittextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String RuestzeittextValue
		{
			get { return base.GetString(RuestzeittextFieldID);}
		}

		public System.String Stueckzeittext
		{
			get { return base.GetNullableString(StueckzeittextFieldID); }
			set { this[StueckzeittextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String StueckzeittextValue
		{
			get { return base.GetString(StueckzeittextFieldID);}
		}

		public Nullable<System.Decimal> Sollmenge
		{
			get { return base.GetNullableDecimal(SollmengeFieldID); }
			set { this[SollmengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal SollmengeValue
		{
			get { return base.GetDecimal(SollmengeFieldID);}
		}

		public Nullable<System.Decimal> Fertigungmenge
		{
			get { return base.GetNullableDecimal(FertigungmengeFieldID); }
			set { this[FertigungmengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal FertigungmengeValue
		{
			get { return base.GetDecimal(FertigungmengeFieldID);}
		}

		public Nullable<System.Decimal> Istmenge
		{
			get { return base.GetNullableDecimal(IstmengeFieldID); }
			set { this[IstmengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal IstmengeValue
		{
			get { return base.GetDecimal(IstmengeFieldID);}
		}

		/// <summary>
		/// Sollstarttermin and Sollendtermin are stored independently, and this class does not
		/// check that one comes before the other.
		/// </summary>
		public Nullable<System.DateTime> Sollstarttermin
		{
			get { return base.GetNullableDateTime(SollstartterminFieldID); }
			set { this[SollstartterminFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime SollstartterminValue
		{
			get { return base.GetDateTime(SollstartterminFieldID);}
		}

		public Nullable<System.DateTime> Sollendtermin
		{
			get { return base.GetNullableDateTime(SollendterminFieldID); }
			set { this[SollendterminFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime SollendterminValue
		{
			get { return base.GetDateTime(SollendterminFieldID);}
		}

		public System.String Lagerort
		{
			get { return base.GetNullableString(LagerortFieldID); }
			set { this[LagerortFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String LagerortValue
		{
			get { return base.GetString(LagerortFieldID);}
		}

		public System.String Hauptlager
		{
			get { return base.GetNullableString(HauptlagerFieldID); }
			set { this[HauptlagerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String HauptlagerValue
		{
			get { return base.GetString(HauptlagerFieldID);}
		}

		public System.String Lagermengeneinheit
		{
			get { return base.GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String LagermengeneinheitValue
		{
			get { return base.GetString(LagermengeneinheitFieldID);}
		}

		public Nullable<System.Decimal> Gewicht
		{
			get { return base.GetNullableDecimal(GewichtFieldID); }
			set { this[GewichtFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal GewichtValue
		{
			get { return base.GetDecimal(GewichtFieldID);}
		}

		public System.String Gewichtseinheit
		{
			get { return base.GetNullableString(GewichtseinheitFieldID); }
			set { this[GewichtseinheitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String GewichtseinheitValue
		{
			get { return base.GetString(GewichtseinheitFieldID);}
		}

		public Nullable<System.Int32> PositionIntern
		{
			get { return base.GetNullableInt32(PositionInternFieldID); }
			set { this[PositionInternFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 PositionInternValue
		{
			get { return base.GetInt32(PositionInternFieldID);}
		}

		public Nullable<System.Int32> ArtPlatzID
		{
			get { return base.GetNullableInt32(ArtPlatzIDFieldID); }
			set { this[ArtPlatzIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 ArtPlatzIDValue
		{
			get { return base.GetInt32(ArtPlatzIDFieldID);}
		}

		public Nullable<System.Int32> AuspraegungID
		{
			get { return base.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 AuspraegungIDValue
		{
			get { return base.GetInt32(AuspraegungIDFieldID);}
		}

		public System.String Fremdfertiger
		{
			get { return base.GetNullableString(FremdfertigerFieldID); }
			set { this[FremdfertigerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String FremdfertigerValue
		{
			get { return base.GetString(FremdfertigerFieldID);}
		}

		public System.String Materialteileart
		{
			get { return base.GetNullableString(MaterialteileartFieldID); }
			set { this[MaterialteileartFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String MaterialteileartValue
		{
			get { return base.GetString(MaterialteileartFieldID);}
		}

		public System.String PositionExternAnzeige
		{
			get { return base.GetNullableString(PositionExternAnzeigeFieldID); }
			set { this[PositionExternAnzeigeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String PositionExternAnzeigeValue
		{
			get { return base.GetString(PositionExternAnzeigeFieldID);}
		}

		public System.String StueckzeitGesamtText
		{
			get { return base.GetNullableString(StueckzeitGesamtTextFieldID); }
			set { this[StueckzeitGesamtTextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String StueckzeitGesamtTextValue
		{
			get { return base.GetString(StueckzeitGesamtTextFieldID);}
		}

		public System.String ArtikelVariantenBezeichnung
		{
			get { return base.GetNullableString(ArtikelVariantenBezeichnungFieldID); }
			set { this[ArtikelVariantenBezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String ArtikelVariantenBezeichnungValue
		{
			get { return base.GetString(ArtikelVariantenBezeichnungFieldID);}
		}

		/// <summary>
		/// SollStueckzeitSekunden is its own stored field and is not computed from SollStueckzeit.
		/// Setting one leaves the other unchanged.
		/// </summary>
		public Nullable<System.Decimal> SollStueckzeitSekunden
		{
			get { return base.GetNullableDecimal(SollStueckzeitSekundenFieldID); }
			set { this[SollStueckzeitSekundenFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal SollStueckzeitSekundenValue
		{
			get { return base.GetDecimal(SollStueckzeitSekundenFieldID);}
		}

		public System.String MaterialteileartBezeichnung
		{
			get { return base.GetNullableString(MaterialteileartBezeichnungFieldID); }
			set { this[MaterialteileartBezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String MaterialteileartBezeichnungValue
		{
			get { return base.GetString(MaterialteileartBezeichnungFieldID);}
		}

		/// <summary>
		/// Timestamp has no nullable and Value pair, and it is hidden from data binding and
		/// property grids like the Value twins. Its getter goes straight to GetBytes on
		/// TimestampFieldID.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overrides

		/// <summary>
		/// EntityType reports this class itself, so code working through the base type can tell
		/// which entity it holds. TempPpsPrintFaPosSet reports the same type for its items.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsPrintFaPosItem); }
		}

		#endregion

		#region Entity CRUD Operations
		
		/// <summary>
		/// Creates an instance of the <see cref="TempPpsPrintFaPosItem"/> class.
		/// </summary>
		public static TempPpsPrintFaPosItem Create(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosID)
		{
			// Create only constructs the keyed item and then attaches the adapter through the
			// object initializer, after the constructor has set the key. Nothing is read from or
			// written to the adapter here.
			return new TempPpsPrintFaPosItem(mandant, connID, belPosID) { Adapter = adapter };
		}
		
		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaPos' entity. Returns a <see cref="TempPpsPrintFaPosItem"/> instance initialized with the parameters specified.
		/// </summary>
		public static TempPpsPrintFaPosItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosID)
		{
			// This overload fixes uncommittedSnapshot to false, so a plain key lookup never
			// requests the uncommitted snapshot option.
			return TempPpsPrintFaPosItem.Fetch(adapter, mandant, connID, belPosID, false);
		}

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaPos' entity. Returns a <see cref="TempPpsPrintFaPosItem"/> instance initialized with the parameters specified.
		/// </summary>
		public static TempPpsPrintFaPosItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// UncommittedSnapshot is set on the parameter list before the clauses are added, and
			// it travels with that list into adapter.Fetch.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The three clause parameters together name one row by its key. For example, mandant
			// 1, connID 42 and belPosID 7 become three clauses on Mandant, ConnID and BelPosID
			// with those values.
			parameters.AddClauseParameter(TempPpsPrintFaPosItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(TempPpsPrintFaPosItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempPpsPrintFaPosItem.BelPosIDFieldID, belPosID);

			// Routing through the QueryParameterList overload keeps a single place where the
			// adapter is called, so callers with their own parameter lists take the same path.
			return TempPpsPrintFaPosItem.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaPos' entity. Returns a <see cref="TempPpsPrintFaPosItem"/> instance initialized with the parameters specified.
		/// </summary>
		public static TempPpsPrintFaPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter decides what is returned when no row matches or more than one row
			// matches. This method returns its result unchanged.
			return adapter.Fetch<TempPpsPrintFaPosItem>(parameters);
		}

		/// <summary>
		/// Performs a 'Delete' SQL statement on the 'TempPpsPrintFaPos' entity.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosID)
		{
			// The item built for deletion carries only the key. No Adapter or Timestamp is set on
			// it, and the adapter is passed to TryDelete instead.
			TempPpsPrintFaPosItem item = new TempPpsPrintFaPosItem(mandant, connID, belPosID);
			// TryDelete's result is reduced to its IsSucceeded flag, so callers learn only whether
			// the delete succeeded, not why it failed.
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion

		#region Constrained Data

		/// <summary>
		/// The override is empty, so a child entity passed to it changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
