using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// The PpsKalkObjektPosDetailsItem object wraps a database table or view providing named access to its columns.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektPosDetailsItem : EntityItem
	{
		#region schema

		/// <summary>
		/// FieldID for ObjektId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string ObjektIdFieldID = "ObjektId";

		/// <summary>
		/// FieldID for ObjektPosId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string ObjektPosIdFieldID = "ObjektPosId";

		/// <summary>
		/// FieldID for ObjektPosDetailId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string ObjektPosDetailIdFieldID = "ObjektPosDetailId";

		/// <summary>
		/// FieldID for KalkId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string KalkIdFieldID = "KalkId";

		/// <summary>
		/// FieldID for KalkIndex in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string KalkIndexFieldID = "KalkIndex";

		/// <summary>
		/// FieldID for Mandant in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// FieldID for Positionstyp in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string PositionstypFieldID = "Positionstyp";

		/// <summary>
		/// FieldID for Ressourcenummer in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string RessourcenummerFieldID = "Ressourcenummer";

		/// <summary>
		/// FieldID for AuspraegungId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string AuspraegungIdFieldID = "AuspraegungId";

		/// <summary>
		/// FieldID for Mitarbeiter in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string MitarbeiterFieldID = "Mitarbeiter";

		/// <summary>
		/// FieldID for Matchcode in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// FieldID for Fremdfertiger in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string FremdfertigerFieldID = "Fremdfertiger";

		/// <summary>
		/// FieldID for FFMatchcode in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string FFMatchcodeFieldID = "FFMatchcode";

		/// <summary>
		/// FieldID for Lagermengeneinheit in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";

		/// <summary>
		/// FieldID for Nks in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string NksFieldID = "Nks";

		/// <summary>
		/// FieldID for Menge in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// FieldID for MengeLg in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string MengeLgFieldID = "MengeLg";

		/// <summary>
		/// FieldID for Einzelpreis in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string EinzelpreisFieldID = "Einzelpreis";

		/// <summary>
		/// FieldID for EinzelpreisLg in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string EinzelpreisLgFieldID = "EinzelpreisLg";

		/// <summary>
		/// FieldID for EinzelpreisManuell in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";

		/// <summary>
		/// FieldID for ZuschlagProz in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string ZuschlagProzFieldID = "ZuschlagProz";

		/// <summary>
		/// FieldID for Umrechnungsfaktor in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string UmrechnungsfaktorFieldID = "Umrechnungsfaktor";

		/// <summary>
		/// FieldID for BelId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string BelIdFieldID = "BelId";

		/// <summary>
		/// FieldID for BelPosId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string BelPosIdFieldID = "BelPosId";

		/// <summary>
		/// FieldID for RueckmeldungId in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string RueckmeldungIdFieldID = "RueckmeldungId";

		/// <summary>
		/// FieldID for IstFertigungsartikel in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string IstFertigungsartikelFieldID = "IstFertigungsartikel";

		/// <summary>
		/// FieldID for Timestamp in table 'wKalkObjektPosDetails'.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region construction
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosDetailsItem' class.
		/// </summary>
		public PpsKalkObjektPosDetailsItem()
		{}
		
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosDetailsItem' class.
		/// </summary>
		public PpsKalkObjektPosDetailsItem(int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant)	
		{
			// The six values set here form the key that Fetch, Delete and FindItem match on; a
			// detail line is identified by all six, so leaving one unset makes the key incomplete.
			this.ObjektId = objektId;
			this.ObjektPosId = objektPosId;
			this.ObjektPosDetailId = objektPosDetailId;
			this.KalkId = kalkId;
			this.KalkIndex = kalkIndex;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosDetailsItem' class.
		/// </summary>
		/// <param name="source">
		/// The object to clone.
		/// </param>
		public PpsKalkObjektPosDetailsItem(PpsKalkObjektPosDetailsItem source)
		{
			// Copies the field values of the source into this instance through the base class, so
			// the copy starts with the same key and data as the source.
			this.Clone(source);
		}
		#endregion
	
		#region typed properties
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.ObjektId'.
		/// </summary>
		public int ObjektId
		{
			// Reads the column as a non-nullable int; the getters only read the column named by
			// the field ID, so a renamed constant changes which column is read.
			get { return this.GetInt32(ObjektIdFieldID); }
			set { this[ObjektIdFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.ObjektPosId'.
		/// </summary>
		public int ObjektPosId
		{
			get { return this.GetInt32(ObjektPosIdFieldID); }
			set { this[ObjektPosIdFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.ObjektPosDetailId'.
		/// </summary>
		public int ObjektPosDetailId
		{
			get { return this.GetInt32(ObjektPosDetailIdFieldID); }
			set { this[ObjektPosDetailIdFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.KalkId'.
		/// </summary>
		public int KalkId
		{
			get { return this.GetInt32(KalkIdFieldID); }
			set { this[KalkIdFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.KalkIndex'.
		/// </summary>
		public int KalkIndex
		{
			get { return this.GetInt32(KalkIndexFieldID); }
			set { this[KalkIndexFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Mandant'.
		/// </summary>
		public short Mandant
		{
			// Mandant is stored as a short, so callers passing a client number must stay within
			// the Int16 range.
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Positionstyp'.
		/// </summary>
		public string Positionstyp
		{
			// Returns null when the column holds no value; use PositionstypValue where a non-null
			// string is required.
			get { return this.GetNullableString(PositionstypFieldID); }
			set { this[PositionstypFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PositionstypValue
		{
			// Reads the same column as Positionstyp but through GetString, which this class
			// documents as never returning null.
			get { return this.GetString(PositionstypFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Ressourcenummer'.
		/// </summary>
		public string Ressourcenummer
		{
			get { return this.GetNullableString(RessourcenummerFieldID); }
			set { this[RessourcenummerFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RessourcenummerValue
		{
			get { return this.GetString(RessourcenummerFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.AuspraegungId'.
		/// </summary>
		public int? AuspraegungId
		{
			get { return this.GetNullableInt32(AuspraegungIdFieldID); }
			set { this[AuspraegungIdFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AuspraegungIdValue
		{
			// Unlike AuspraegungId, this never yields null, so a missing value and a stored value
			// cannot be told apart here.
			get { return this.GetInt32(AuspraegungIdFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Mitarbeiter'.
		/// </summary>
		public string Mitarbeiter
		{
			get { return this.GetNullableString(MitarbeiterFieldID); }
			set { this[MitarbeiterFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MitarbeiterValue
		{
			get { return this.GetString(MitarbeiterFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Matchcode'.
		/// </summary>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Fremdfertiger'.
		/// </summary>
		public string Fremdfertiger
		{
			get { return this.GetNullableString(FremdfertigerFieldID); }
			set { this[FremdfertigerFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FremdfertigerValue
		{
			get { return this.GetString(FremdfertigerFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.FFMatchcode'.
		/// </summary>
		public string FFMatchcode
		{
			get { return this.GetNullableString(FFMatchcodeFieldID); }
			set { this[FFMatchcodeFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FFMatchcodeValue
		{
			get { return this.GetString(FFMatchcodeFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Lagermengeneinheit'.
		/// </summary>
		public string Lagermengeneinheit
		{
			get { return this.GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return this.GetString(LagermengeneinheitFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Nks'.
		/// </summary>
		public short? Nks
		{
			// Nks is nullable; NksValue reads the same column without null, so code that needs to
			// know whether a value was set must use this property.
			get { return this.GetNullableInt16(NksFieldID); }
			set { this[NksFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short NksValue
		{
			get { return this.GetInt16(NksFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Menge'.
		/// </summary>
		public decimal? Menge
		{
			// Menge and MengeLg are separate columns; setting one never updates the other, so
			// callers that change a quantity keep both in step themselves.
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue
		{
			get { return this.GetDecimal(MengeFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.MengeLg'.
		/// </summary>
		public decimal? MengeLg
		{
			get { return this.GetNullableDecimal(MengeLgFieldID); }
			set { this[MengeLgFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeLgValue
		{
			get { return this.GetDecimal(MengeLgFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Einzelpreis'.
		/// </summary>
		public decimal? Einzelpreis
		{
			// Einzelpreis and EinzelpreisLg are stored independently; nothing here derives one
			// from the other or from Umrechnungsfaktor.
			get { return this.GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal EinzelpreisValue
		{
			get { return this.GetDecimal(EinzelpreisFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.EinzelpreisLg'.
		/// </summary>
		public decimal? EinzelpreisLg
		{
			get { return this.GetNullableDecimal(EinzelpreisLgFieldID); }
			set { this[EinzelpreisLgFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal EinzelpreisLgValue
		{
			get { return this.GetDecimal(EinzelpreisLgFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.EinzelpreisManuell'.
		/// </summary>
		public bool EinzelpreisManuell
		{
			// The flag is stored as a short; any non-zero value reads as true, so -1, 1 and other
			// values all mean set.
			get { return Convert.ToBoolean(this.GetInt16(EinzelpreisManuellFieldID)); }
			set
			{ 
					// True is written as -1 and false as 0, so a value read back as true is always
					// stored as -1 after a set.
					if (value) { this[EinzelpreisManuellFieldID] = (short)-1; }
					else { this[EinzelpreisManuellFieldID] = (short)0; }
			}
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.ZuschlagProz'.
		/// </summary>
		public decimal? ZuschlagProz
		{
			get { return this.GetNullableDecimal(ZuschlagProzFieldID); }
			set { this[ZuschlagProzFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZuschlagProzValue
		{
			get { return this.GetDecimal(ZuschlagProzFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Umrechnungsfaktor'.
		/// </summary>
		public decimal Umrechnungsfaktor
		{
			// Unlike the other decimal columns this one is non-nullable, so there is no Value
			// companion and a missing value reads through GetDecimal.
			get { return this.GetDecimal(UmrechnungsfaktorFieldID); }
			set { this[UmrechnungsfaktorFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.BelId'.
		/// </summary>
		public int? BelId
		{
			// BelId and BelPosId are separate nullable columns; setting one leaves the other
			// unchanged.
			get { return this.GetNullableInt32(BelIdFieldID); }
			set { this[BelIdFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIdValue
		{
			get { return this.GetInt32(BelIdFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.BelPosId'.
		/// </summary>
		public int? BelPosId
		{
			get { return this.GetNullableInt32(BelPosIdFieldID); }
			set { this[BelPosIdFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelPosIdValue
		{
			get { return this.GetInt32(BelPosIdFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.RueckmeldungId'.
		/// </summary>
		public int? RueckmeldungId
		{
			get { return this.GetNullableInt32(RueckmeldungIdFieldID); }
			set { this[RueckmeldungIdFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int RueckmeldungIdValue
		{
			get { return this.GetInt32(RueckmeldungIdFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.IstFertigungsartikel'.
		/// </summary>
		public bool IstFertigungsartikel
		{
			// Stored as a short like EinzelpreisManuell: non-zero reads as true, and the setter
			// writes -1 or 0.
			get { return Convert.ToBoolean(this.GetInt16(IstFertigungsartikelFieldID)); }
			set
			{ 
					if (value) { this[IstFertigungsartikelFieldID] = (short)-1; }
					else { this[IstFertigungsartikelFieldID] = (short)0; }
			}
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPosDetails.Timestamp'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// The timestamp is kept as raw bytes and hidden from data binding; it is set from the
			// stored row, not computed here.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		/// <summary>
		/// Provides access to the underlying Entity class's type.
		/// </summary>
		public override Type EntityType
		{ 
			get	{
				// Names this item type so the adapter and set can map the class to its table.
				return typeof(PpsKalkObjektPosDetailsItem); 
			} 
		}

		/// <summary>
		/// Creates a new interface object with the given key bound to the given adapter.
		/// </summary>
		public static PpsKalkObjektPosDetailsItem Create(IEntityAdapter adapter, 
			int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant)
		{
			// Only the key and the adapter are set; the item is not written to the database until
			// the adapter stores it.
			return new PpsKalkObjektPosDetailsItem(
				objektId, objektPosId, objektPosDetailId, kalkId, kalkIndex, mandant)
			{ Adapter = adapter };
		}
		
		/// <summary>
		/// Fetches the interface object with the given key from the database.
		/// </summary>
		public static PpsKalkObjektPosDetailsItem Fetch(IEntityAdapter adapter, 
			int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant)
		{
			// Defaults to reading committed data only; pass true to the overload below to also see
			// uncommitted changes.
			return Fetch(adapter, objektId, objektPosId, objektPosDetailId, kalkId, kalkIndex, mandant, false);
		}

		/// <summary>
		/// Fetches the interface object with the given key from the database.
		/// </summary>
		public static PpsKalkObjektPosDetailsItem Fetch(IEntityAdapter adapter, 
			int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant, 
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
		
			// Controls whether the fetch may read data other transactions have not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All six key fields are added as equality clauses, so this fetch targets exactly one
			// detail line.
			parameters.AddClauseParameter(ObjektIdFieldID, objektId);
			parameters.AddClauseParameter(ObjektPosIdFieldID, objektPosId);
			parameters.AddClauseParameter(ObjektPosDetailIdFieldID, objektPosDetailId);
			parameters.AddClauseParameter(KalkIdFieldID, kalkId);
			parameters.AddClauseParameter(KalkIndexFieldID, kalkIndex);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			// Delegates to the generic fetch, so the key lookup and custom parameter lookups share
			// one path.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an interface object from the database. A generic parameter list is used that allows to specify any number of optional search criterias.
		/// </summary>
		public static PpsKalkObjektPosDetailsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns whatever the adapter yields for these parameters; when none match, the
			// result depends on the adapter.
			return adapter.Fetch<PpsKalkObjektPosDetailsItem>(parameters);
		}

		/// <summary>
		/// Deletes the interface object's database entry.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant)
		{
			// Builds a key-only item just to tell the adapter which row to delete; no other fields
			// are loaded.
			PpsKalkObjektPosDetailsItem item = new PpsKalkObjektPosDetailsItem(
				objektId, objektPosId, objektPosDetailId, kalkId, kalkIndex, mandant);
				
			// Returns false instead of throwing when the delete does not succeed, so callers must
			// check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// The method writes data that has been loaded by the given 'childEntity'.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
