/*
 * Defines typed entity classes for address records and for per-address telephone records, plus a
 * set class for each that loads many of them. Each property reads a value with a typed getter and
 * writes it through the string-keyed indexer, using the field-name constants, so those constants
 * tie the properties, the query parameters and the in-memory lookups together. The static Fetch
 * overloads build a QueryParameterList from key values and pass it to an IEntityAdapter; Delete
 * sends an item that holds only the key to TryDelete. An address item loads nine kinds of related
 * child sets on first access and caches each one in its Container. It copies its own Adresse and
 * Mandant into child items through UpdateConstrainedData.
 */
using System;
using System.ComponentModel;
using System.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region AdressenItem
	
	/// <summary>
	/// Entity type for the <c>AdressenItem</c> entity.
	/// </summary>
	[Serializable()]
	public class AdressenItem : EntityItem
	{
	
		#region Field name constants
		
		/// <summary>
		/// These strings name the fields in the item's field store. Every accessor below, the Fetch
		/// clause parameters and the item's own lookups use them, so changing a value changes which
		/// stored field is read and queried. Adresse and Mandant together form the key that Fetch,
		/// Delete and the related-set loaders pass on.
		/// </summary>
		public const string AdresseFieldID                 = "Adresse";
		public const string MandantFieldID                 = "Mandant";
		public const string KategorieFieldID               = "Kategorie";
		public const string MatchcodeFieldID               = "Matchcode";
		public const string AnredeFieldID                  = "Anrede";
		public const string Name1FieldID                   = "Name1";
		public const string Name2FieldID                   = "Name2";
		public const string LieferZusatzFieldID            = "LieferZusatz";
		public const string LieferStrasseFieldID           = "LieferStrasse";
		public const string LieferLandFieldID              = "LieferLand";
		public const string LieferPLZFieldID               = "LieferPLZ";
		public const string LieferOrtFieldID               = "LieferOrt";
		public const string PostZusatzFieldID              = "PostZusatz";
		public const string PostStrasseFieldID             = "PostStrasse";
		public const string PostLandFieldID                = "PostLand";
		public const string PostPLZFieldID                 = "PostPLZ";
		public const string PostOrtFieldID                 = "PostOrt";
		public const string AnspracheFieldID               = "Ansprache";
		public const string TelefonFieldID                 = "Telefon";
		public const string TelefaxFieldID                 = "Telefax";
		public const string MobilfunkFieldID               = "Mobilfunk";
		public const string EMailFieldID                   = "EMail";
		public const string HomepageFieldID                = "Homepage";
		public const string MemoFieldID                    = "Memo";
		public const string SpracheFieldID                 = "Sprache";
		public const string ErstkontaktFieldID             = "Erstkontakt";
		public const string GruppeFieldID                  = "Gruppe";
		/// <summary>
		/// A1Besteuerung and Aktiv are stored as Int16 numbers but exposed as bool; see those
		/// properties for the encoding.
		/// </summary>
		public const string A1BesteuerungFieldID           = "A1Besteuerung";
		public const string AuswertungskennzeichenFieldID  = "Auswertungskennzeichen";
		public const string ReferenzFieldID                = "Referenz";
		public const string AktivFieldID                   = "Aktiv";
		public const string AbladestelleFieldID            = "Abladestelle";
		public const string WerkschluesselFieldID          = "Werkschluessel";
		/// <summary>
		/// Timestamp is the only field held as a byte array; it is read with GetBytes and is not
		/// part of the key.
		/// </summary>
		public const string TimestampFieldID               = "Timestamp";

		#endregion
	
		#region Constructors
	
		public AdressenItem()
		{
		}
		
		/// <summary>
		/// Sets only the two key fields and leaves every other field unset. Create and Delete both
		/// build their items through this constructor.
		/// </summary>
		public AdressenItem(int adresse, short mandant)
		{
			this.Adresse	= adresse;
			this.Mandant	= mandant;
		}
		
		/// <summary>
		/// Starts from source through Clone, then overwrites Adresse with 0, so the copy keeps
		/// Mandant but not the source's address number. Example: copying address 4711 of Mandant 1
		/// gives an item with Adresse 0 and Mandant 1. Any child later keyed from this copy through
		/// UpdateConstrainedData receives Adresse 0 until a new number is assigned.
		/// </summary>
		public AdressenItem(AdressenItem source)
		{
			this.Clone(source);
			this.Adresse	= 0;
		}
		
		#endregion
	
		#region Fields
	
		/// <summary>
		/// Adresse and Mandant are non-nullable and read with GetInt32 and GetInt16. The
		/// related-set loaders and UpdateConstrainedData pass these two values on unchanged.
		/// </summary>
		public int Adresse
		{
			get { return this.GetInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}

		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Kategorie is the only nullable numeric field here. Read this property to tell a missing
		/// category from 0, or use KategorieValue for a plain short.
		/// </summary>
		public short? Kategorie
		{
			get { return this.GetNullableInt16(KategorieFieldID); }
			set { this[KategorieFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Kategorie</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public short KategorieValue
		{
			get { return this.GetInt16(KategorieFieldID); }
		}
		
		/// <summary>
		/// Matchcode is read through GetString instead of GetNullableString and has no Value
		/// companion, unlike the other text fields.
		/// </summary>
		public string Matchcode
		{
			get { return this.GetString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}
		
		/// <summary>
		/// Every nullable text field from here on follows the same pattern. The public property
		/// reads through GetNullableString and writes through the indexer. A companion Value
		/// property reads the same field through GetString and is hidden from binding and property
		/// grids. To add a field, add its constant and both members.
		/// </summary>
		public string Anrede
		{
			get { return this.GetNullableString(AnredeFieldID); }
			set { this[AnredeFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Anrede</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string AnredeValue
		{
			get { return this.GetString(AnredeFieldID); }
		}
		
		public string Name1
		{
			get { return this.GetNullableString(Name1FieldID); }
			set { this[Name1FieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Name1</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string Name1Value
		{
			get { return this.GetString(Name1FieldID); }
		}
		
		public string Name2
		{
			get { return this.GetNullableString(Name2FieldID); }
			set { this[Name2FieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Name2</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string Name2Value
		{
			get { return this.GetString(Name2FieldID); }
		}
		
		public string LieferZusatz
		{
			get { return this.GetNullableString(LieferZusatzFieldID); }
			set { this[LieferZusatzFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>LieferZusatz</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string LieferZusatzValue
		{
			get { return this.GetString(LieferZusatzFieldID); }
		}
		
		public string LieferStrasse
		{
			get { return this.GetNullableString(LieferStrasseFieldID); }
			set { this[LieferStrasseFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>LieferStrasse</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string LieferStrasseValue
		{
			get { return this.GetString(LieferStrasseFieldID); }
		}
		
		public string LieferLand
		{
			get { return this.GetNullableString(LieferLandFieldID); }
			set { this[LieferLandFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>LieferLand</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string LieferLandValue
		{
			get { return this.GetString(LieferLandFieldID); }
		}
		
		public string LieferPLZ
		{
			get { return this.GetNullableString(LieferPLZFieldID); }
			set { this[LieferPLZFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>LieferPLZ</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string LieferPLZValue
		{
			get { return this.GetString(LieferPLZFieldID); }
		}
		
		public string LieferOrt
		{
			get { return this.GetNullableString(LieferOrtFieldID); }
			set { this[LieferOrtFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>LieferOrt</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string LieferOrtValue
		{
			get { return this.GetString(LieferOrtFieldID); }
		}
		
		public string PostZusatz
		{
			get { return this.GetNullableString(PostZusatzFieldID); }
			set { this[PostZusatzFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>PostZusatz</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string PostZusatzValue
		{
			get { return this.GetString(PostZusatzFieldID); }
		}
		
		public string PostStrasse
		{
			get { return this.GetNullableString(PostStrasseFieldID); }
			set { this[PostStrasseFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>PostStrasse</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string PostStrasseValue
		{
			get { return this.GetString(PostStrasseFieldID); }
		}
		
		public string PostLand
		{
			get { return this.GetNullableString(PostLandFieldID); }
			set { this[PostLandFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>PostLand</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string PostLandValue
		{
			get { return this.GetString(PostLandFieldID); }
		}
		
		public string PostPLZ
		{
			get { return this.GetNullableString(PostPLZFieldID); }
			set { this[PostPLZFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>PostPLZ</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string PostPLZValue
		{
			get { return this.GetString(PostPLZFieldID); }
		}
		
		public string PostOrt
		{
			get { return this.GetNullableString(PostOrtFieldID); }
			set { this[PostOrtFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>PostOrt</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string PostOrtValue
		{
			get { return this.GetString(PostOrtFieldID); }
		}
		
		public string Ansprache
		{
			get { return this.GetNullableString(AnspracheFieldID); }
			set { this[AnspracheFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Ansprache</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string AnspracheValue
		{
			get { return this.GetString(AnspracheFieldID); }
		}
		
		/// <summary>
		/// Telefon, Telefax and Mobilfunk are plain fields of the address item itself; no code here
		/// reads them from or writes them to AdressenTelefonItem rows.
		/// </summary>
		public string Telefon
		{
			get { return this.GetNullableString(TelefonFieldID); }
			set { this[TelefonFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Telefon</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string TelefonValue
		{
			get { return this.GetString(TelefonFieldID); }
		}
		
		public string Telefax
		{
			get { return this.GetNullableString(TelefaxFieldID); }
			set { this[TelefaxFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Telefax</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string TelefaxValue
		{
			get { return this.GetString(TelefaxFieldID); }
		}
		
		public string Mobilfunk
		{
			get { return this.GetNullableString(MobilfunkFieldID); }
			set { this[MobilfunkFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Mobilfunk</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string MobilfunkValue
		{
			get { return this.GetString(MobilfunkFieldID); }
		}
		
		public string EMail
		{
			get { return this.GetNullableString(EMailFieldID); }
			set { this[EMailFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>EMail</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string EMailValue
		{
			get { return this.GetString(EMailFieldID); }
		}
		
		public string Homepage
		{
			get { return this.GetNullableString(HomepageFieldID); }
			set { this[HomepageFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Homepage</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string HomepageValue
		{
			get { return this.GetString(HomepageFieldID); }
		}
		
		public string Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Memo</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string MemoValue
		{
			get { return this.GetString(MemoFieldID); }
		}
		
		public string Sprache
		{
			get { return this.GetNullableString(SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Sprache</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string SpracheValue
		{
			get { return this.GetString(SpracheFieldID); }
		}
		
		/// <summary>
		/// Erstkontakt is the only date field; ErstkontaktValue below gives a DateTime without the
		/// null case.
		/// </summary>
		public DateTime? Erstkontakt
		{
			get { return this.GetNullableDateTime(ErstkontaktFieldID); }
			set { this[ErstkontaktFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Erstkontakt</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public DateTime ErstkontaktValue
		{
			get { return this.GetDateTime(ErstkontaktFieldID); }
		}
		
		public string Gruppe
		{
			get { return this.GetNullableString(GruppeFieldID); }
			set { this[GruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Gruppe</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string GruppeValue
		{
			get { return this.GetString(GruppeFieldID); }
		}
		
		/// <summary>
		/// The flag is stored as an Int16: setting true writes -1 and setting false writes 0.
		/// Reading uses Convert.ToBoolean, so any nonzero stored number reads as true. For example,
		/// a stored 1 reads as true, but writing true back stores -1, so the stored number changes
		/// only when the setter runs.
		/// </summary>
		public bool A1Besteuerung
		{
			get { return Convert.ToBoolean(this.GetInt16(A1BesteuerungFieldID)); }
			set
			{
				if (value)
				{
					this[A1BesteuerungFieldID] = unchecked((short)-1);
				}
				else
				{
					this[A1BesteuerungFieldID] = (short)0;
				}
			}
		}
		
		public string Auswertungskennzeichen
		{
			get { return this.GetNullableString(AuswertungskennzeichenFieldID); }
			set { this[AuswertungskennzeichenFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Auswertungskennzeichen</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string AuswertungskennzeichenValue
		{
			get { return this.GetString(AuswertungskennzeichenFieldID); }
		}
		
		public string Referenz
		{
			get { return this.GetNullableString(ReferenzFieldID); }
			set { this[ReferenzFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Referenz</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string ReferenzValue
		{
			get { return this.GetString(ReferenzFieldID); }
		}
		
		/// <summary>
		/// Uses the same -1/0 encoding as A1Besteuerung; if the stored encoding ever changes, both
		/// setters must change together.
		/// </summary>
		public bool Aktiv
		{
			get { return Convert.ToBoolean(this.GetInt16(AktivFieldID)); }
			set
			{
				if (value)
				{
					this[AktivFieldID] = unchecked((short)-1);
				}
				else
				{
					this[AktivFieldID] = (short)0;
				}
			}
		}
		
		public string Abladestelle
		{
			get { return this.GetNullableString(AbladestelleFieldID); }
			set { this[AbladestelleFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Abladestelle</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string AbladestelleValue
		{
			get { return this.GetString(AbladestelleFieldID); }
		}
		
		public string Werkschluessel
		{
			get { return this.GetNullableString(WerkschluesselFieldID); }
			set { this[WerkschluesselFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Werkschluessel</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string WerkschluesselValue
		{
			get { return this.GetString(WerkschluesselFieldID); }
		}

		/// <summary>
		/// Timestamp carries the same hiding attributes as the Value companions, so bound views and
		/// property grids do not show it.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
	
		#region Type mapping

		/// <summary>
		/// Reports the concrete item type to the base class; AdressenSet returns the same type, so
		/// the set and its items agree on what the set holds.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(AdressenItem); }
		}
		
		#endregion
	
		#region Related data
	
		/// <summary>
		/// Looks up a cached set in Container under a fixed string key. On a miss, it loads the set
		/// through the matching GetRelated method, links it to this item through Parent and stores
		/// it under the same key. The two key strings must match exactly, or every access loads and
		/// adds the set again. Later reads return the cached instance without another fetch, so
		/// changes made elsewhere after the first read do not show up here; call
		/// GetRelatedAdressenBelegartenKommunikation for a fresh set.
		/// </summary>
		[TypeContained(typeof(AdressenBelegartenKommunikationItem))]
		public AdressenBelegartenKommunikationSet RelatedAdressenBelegartenKommunikation
		{
			get
			{
				AdressenBelegartenKommunikationSet relatedData = (AdressenBelegartenKommunikationSet)this.Container.GetChild("RelatedAdressenBelegartenKommunikation");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedAdressenBelegartenKommunikation();
					// Parent is set before AddChild, so any later caller that gets the cached set
					// finds it already linked to this item.
					relatedData.Parent = this;
					this.Container.AddChild("RelatedAdressenBelegartenKommunikation", relatedData);
				}
		
				return relatedData;
			}
		}
		
		/// <summary>
		/// Same load-once-and-cache pattern under the key RelatedAdressenverweise; items added to
		/// this set get their key through UpdateConstrainedData.
		/// </summary>
		[TypeContained(typeof(AdressenverweiseItem))]
		public AdressenverweiseSet RelatedAdressenverweise
		{
			get
			{
				AdressenverweiseSet relatedData = (AdressenverweiseSet)this.Container.GetChild("RelatedAdressenverweise");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedAdressenverweise();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedAdressenverweise", relatedData);
				}
		
				return relatedData;
			}
		}
		
		/// <summary>
		/// Same pattern for contact persons, cached under RelatedAnsprechpartner.
		/// </summary>
		[TypeContained(typeof(AnsprechpartnerItem))]
		public AnsprechpartnerSet RelatedAnsprechpartner
		{
			get
			{
				AnsprechpartnerSet relatedData = (AnsprechpartnerSet)this.Container.GetChild("RelatedAnsprechpartner");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedAnsprechpartner();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedAnsprechpartner", relatedData);
				}
		
				return relatedData;
			}
		}
		
		/// <summary>
		/// The four bank-connection sets (A, CH, D, L) are separate properties with separate cache
		/// keys. Each one loads and caches only its own set.
		/// </summary>
		[TypeContained(typeof(BankverbindungenAItem))]
		public BankverbindungenASet RelatedBankverbindungenA
		{
			get
			{
				BankverbindungenASet relatedData = (BankverbindungenASet)this.Container.GetChild("RelatedBankverbindungenA");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedBankverbindungenA();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedBankverbindungenA", relatedData);
				}
		
				return relatedData;
			}
		}
		
		[TypeContained(typeof(BankverbindungenCHItem))]
		public BankverbindungenCHSet RelatedBankverbindungenCH
		{
			get
			{
				BankverbindungenCHSet relatedData = (BankverbindungenCHSet)this.Container.GetChild("RelatedBankverbindungenCH");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedBankverbindungenCH();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedBankverbindungenCH", relatedData);
				}
		
				return relatedData;
			}
		}
		
		[TypeContained(typeof(BankverbindungenDItem))]
		public BankverbindungenDSet RelatedBankverbindungenD
		{
			get
			{
				BankverbindungenDSet relatedData = (BankverbindungenDSet)this.Container.GetChild("RelatedBankverbindungenD");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedBankverbindungenD();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedBankverbindungenD", relatedData);
				}
		
				return relatedData;
			}
		}
		
		[TypeContained(typeof(BankverbindungenLItem))]
		public BankverbindungenLSet RelatedBankverbindungenL
		{
			get
			{
				BankverbindungenLSet relatedData = (BankverbindungenLSet)this.Container.GetChild("RelatedBankverbindungenL");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedBankverbindungenL();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedBankverbindungenL", relatedData);
				}
		
				return relatedData;
			}
		}
		
		/// <summary>
		/// Same pattern under RelatedKontokorrent; the cache key string must match the one passed
		/// to AddChild.
		/// </summary>
		[TypeContained(typeof(KontokorrentItem))]
		public KontokorrentSet RelatedKontokorrent
		{
			get
			{
				KontokorrentSet relatedData = (KontokorrentSet)this.Container.GetChild("RelatedKontokorrent");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedKontokorrent();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedKontokorrent", relatedData);
				}
		
				return relatedData;
			}
		}
		
		/// <summary>
		/// Last related set; its item type also has a branch in UpdateConstrainedData, like each of
		/// the other eight.
		/// </summary>
		[TypeContained(typeof(OpHauptsatzItem))]
		public OpHauptsatzSet RelatedOpHauptsatz
		{
			get
			{
				OpHauptsatzSet relatedData = (OpHauptsatzSet)this.Container.GetChild("RelatedOpHauptsatz");

				if (relatedData == null)
				{
					relatedData = this.GetRelatedOpHauptsatz();
					relatedData.Parent = this;
					this.Container.AddChild("RelatedOpHauptsatz", relatedData);
				}
		
				return relatedData;
			}
		}
		
		#endregion
	
		#region CRUD methods
		
		/// <summary>
		/// Builds a new item that holds only the key, with the adapter attached; nothing is read or
		/// written here.
		/// </summary>
		public static AdressenItem Create(IEntityAdapter adapter, int adresse, short mandant)
		{
			return new AdressenItem(adresse, mandant) { Adapter = adapter };
		}
		
		/// <summary>
		/// Shortcut that passes false for uncommittedSnapshot.
		/// </summary>
		public static AdressenItem Fetch(IEntityAdapter adapter, int adresse, short mandant)
		{
			return Fetch(adapter, adresse, mandant, false);
		}

		/// <summary>
		/// Adds Adresse and Mandant as clause parameters, sets the snapshot flag and hands off to
		/// the list overload. Example: Fetch(adapter, 4711, 1, true) sends Adresse 4711 and Mandant
		/// 1 with UncommittedSnapshot set to true.
		/// </summary>
		public static AdressenItem Fetch(IEntityAdapter adapter, int adresse, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters =	new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			
			parameters.AddClauseParameter(AdresseFieldID, adresse);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// All Fetch overloads end here. Callers that need other conditions can build their own
		/// QueryParameterList and call this overload directly.
		/// </summary>
		public static AdressenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AdressenItem>(parameters);
		}
		
		/// <summary>
		/// Does not load the row first: it builds an item that holds only the two key values, with
		/// no Timestamp, and returns IsSucceeded from TryDelete. A false result says nothing about
		/// why the delete did not succeed.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int adresse, short mandant)
		{
			AdressenItem delete = new AdressenItem(adresse, mandant);
			return adapter.TryDelete(delete).IsSucceeded;
		}
		
		/// <summary>
		/// An item in the New state gets an empty set without calling the adapter. Any other state
		/// fetches the set by this item's Adresse and Mandant with uncommittedSnapshot false. This
		/// method does not use the Container cache, so each call runs the fetch again and stores
		/// nothing.
		/// </summary>
		public AdressenBelegartenKommunikationSet GetRelatedAdressenBelegartenKommunikation()
		{
			if (this.State == EntityDataState.New)
				return new AdressenBelegartenKommunikationSet();
			else
				return AdressenBelegartenKommunikationSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		/// <summary>
		/// Same New-state check as above; only the set type differs.
		/// </summary>
		public AdressenverweiseSet GetRelatedAdressenverweise()
		{
			if (this.State == EntityDataState.New)
				return new AdressenverweiseSet();
			else
				return AdressenverweiseSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		public AnsprechpartnerSet GetRelatedAnsprechpartner()
		{
			if (this.State == EntityDataState.New)
				return new AnsprechpartnerSet();
			else
				return AnsprechpartnerSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		/// <summary>
		/// The bank-connection loaders are identical apart from the set type. An unsaved item
		/// therefore gets four empty sets.
		/// </summary>
		public BankverbindungenASet GetRelatedBankverbindungenA()
		{
			if (this.State == EntityDataState.New)
				return new BankverbindungenASet();
			else
				return BankverbindungenASet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		public BankverbindungenCHSet GetRelatedBankverbindungenCH()
		{
			if (this.State == EntityDataState.New)
				return new BankverbindungenCHSet();
			else
				return BankverbindungenCHSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		public BankverbindungenDSet GetRelatedBankverbindungenD()
		{
			if (this.State == EntityDataState.New)
				return new BankverbindungenDSet();
			else
				return BankverbindungenDSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		public BankverbindungenLSet GetRelatedBankverbindungenL()
		{
			if (this.State == EntityDataState.New)
				return new BankverbindungenLSet();
			else
				return BankverbindungenLSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		/// <summary>
		/// An item must have left the New state before this reaches the adapter; until then its key
		/// values are not used.
		/// </summary>
		public KontokorrentSet GetRelatedKontokorrent()
		{
			if (this.State == EntityDataState.New)
				return new KontokorrentSet();
			else
				return KontokorrentSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		
		public OpHauptsatzSet GetRelatedOpHauptsatz()
		{
			if (this.State == EntityDataState.New)
				return new OpHauptsatzSet();
			else
				return OpHauptsatzSet.Fetch(this.Adapter, this.Adresse, this.Mandant, false);
		}	
		#endregion
	
		#region Support methods
		
		/// <summary>
		/// Copies this item's Adresse and Mandant onto a child of any of the nine related item
		/// types, so the child's key points back to this address. A child of any other type is left
		/// unchanged. Example: with Adresse 4711 and Mandant 1, an AnsprechpartnerItem child ends
		/// up with Adresse 4711 and Mandant 1, whatever it held before. When a new Related property
		/// is added, it needs a matching branch here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{	
			if (childEntity is AdressenBelegartenKommunikationItem)
			{
				((AdressenBelegartenKommunikationItem)childEntity).Adresse = this.Adresse;
				((AdressenBelegartenKommunikationItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is AdressenverweiseItem)
			{
				((AdressenverweiseItem)childEntity).Adresse = this.Adresse;
				((AdressenverweiseItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is AnsprechpartnerItem)
			{
				((AnsprechpartnerItem)childEntity).Adresse = this.Adresse;
				((AnsprechpartnerItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is BankverbindungenAItem)
			{
				((BankverbindungenAItem)childEntity).Adresse = this.Adresse;
				((BankverbindungenAItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is BankverbindungenCHItem)
			{
				((BankverbindungenCHItem)childEntity).Adresse = this.Adresse;
				((BankverbindungenCHItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is BankverbindungenDItem)
			{
				((BankverbindungenDItem)childEntity).Adresse = this.Adresse;
				((BankverbindungenDItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is BankverbindungenLItem)
			{
				((BankverbindungenLItem)childEntity).Adresse = this.Adresse;
				((BankverbindungenLItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is KontokorrentItem)
			{
				((KontokorrentItem)childEntity).Adresse = this.Adresse;
				((KontokorrentItem)childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is OpHauptsatzItem)
			{
				((OpHauptsatzItem)childEntity).Adresse = this.Adresse;
				((OpHauptsatzItem)childEntity).Mandant = this.Mandant;
			}
		}

		#endregion
	}
	
	#endregion
	
	#region AdressenSet
	
	/// <summary>
	/// Entity set for the <c>AdressenItem</c> entity.
	/// </summary>
	[Serializable()]
	public class AdressenSet : EntitySet<AdressenItem>
	{
		#region Constructors
	
		public AdressenSet()
		{
		}
		
		#endregion
		
		#region Type mapping
	
		/// <summary>
		/// Returns the same type as AdressenItem.EntityType, tying the set to its item class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(AdressenItem); }
		}
		
		#endregion
		
		#region CRUD methods

		/// <summary>
		/// Loads all addresses of one Mandant, passing false for uncommittedSnapshot.
		/// </summary>
		public static AdressenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static AdressenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters =	new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			
			// Uses the literal "Mandant" instead of AdressenItem.MandantFieldID; both must name
			// the same field.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		public static AdressenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AdressenSet>(parameters);
		}
		
		/// <summary>
		/// Searches only the items already loaded into this set, not the store. It matches both key
		/// fields with AddEquals and returns the result of FindFirst, so an address that was not
		/// loaded into the set is not found here.
		/// </summary>
		public AdressenItem FindItem(int adresse, short mandant)
		{
			PredicatePropertyCollection	parameters	= new PredicatePropertyCollection();
			parameters.AddEquals("Adresse", adresse);
			parameters.AddEquals("Mandant", mandant);
			return this.FindFirst(parameters);
		}
		
		#endregion
	}
	
	#endregion

	#region AdressenTelefonItem
	
	/// <summary>
	/// Entity type for the <c>AdressenTelefonItem</c> entity.
	/// </summary>
	[Serializable()]
	public class AdressenTelefonItem : EntityItem
	{
	
		#region Field name constants
		
		/// <summary>
		/// The telephone item has a four-part key: Adresse, Ansprechpartner, Mandant and Typ. Every
		/// Create, Fetch, Delete and FindItem below needs all four values.
		/// </summary>
		public const string AdresseFieldID         = "Adresse";
		public const string AnsprechpartnerFieldID = "Ansprechpartner";
		public const string MandantFieldID         = "Mandant";
		public const string TypFieldID             = "Typ";
		public const string TelefonFieldID         = "Telefon";
		public const string TimestampFieldID       = "Timestamp";

		#endregion
	
		#region Constructors
	
		public AdressenTelefonItem()
		{
		}
		
		/// <summary>
		/// Sets all four key fields; Telefon and Timestamp stay unset.
		/// </summary>
		public AdressenTelefonItem(int adresse, int ansprechpartner, short mandant, string typ)
		{
			this.Adresse	= adresse;
			this.Ansprechpartner	= ansprechpartner;
			this.Mandant	= mandant;
			this.Typ	= typ;
		}

		
		/// <summary>
		/// Unlike the AdressenItem copy constructor, this keeps every key field from source. The
		/// copy has the same four-part key as the original until a caller changes one.
		/// </summary>
		public AdressenTelefonItem(AdressenTelefonItem source)
		{
			this.Clone(source);
		}
		
		#endregion
	
		#region Fields
	
		public int Adresse
		{
			get { return this.GetInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}

		public int Ansprechpartner
		{
			get { return this.GetInt32(AnsprechpartnerFieldID); }
			set { this[AnsprechpartnerFieldID] = value; }
		}

		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Typ is part of the key and is read through GetString, so it has no nullable form and no
		/// Value companion.
		/// </summary>
		public string Typ
		{
			get { return this.GetString(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>
		/// Telefon is the only nullable value field on this item.
		/// </summary>
		public string Telefon
		{
			get { return this.GetNullableString(TelefonFieldID); }
			set { this[TelefonFieldID] = value; }
		}
		
		/// <summary>
		/// Value of the <c>Telefon</c> field, or a default value if the field is null.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]		
		public string TelefonValue
		{
			get { return this.GetString(TelefonFieldID); }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]		
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
	
		#region Type mapping

		public override Type EntityType
		{
			get { return typeof(AdressenTelefonItem); }
		}
		
		#endregion
		
	
		#region CRUD methods
		
		/// <summary>
		/// Builds an item that holds only the four key values, with the adapter attached; nothing
		/// is read or written.
		/// </summary>
		public static AdressenTelefonItem Create(IEntityAdapter adapter, int adresse, int ansprechpartner, short mandant, string typ)
		{
			return new AdressenTelefonItem(adresse, ansprechpartner, mandant, typ) { Adapter = adapter };
		}
		
		public static AdressenTelefonItem Fetch(IEntityAdapter adapter, int adresse, int ansprechpartner, short mandant, string typ)
		{
			return Fetch(adapter, adresse, ansprechpartner, mandant, typ, false);
		}

		/// <summary>
		/// Adds all four key fields as clause parameters in the order of the key. Example:
		/// Fetch(adapter, 4711, 2, 1, typ, false) sends Adresse 4711, Ansprechpartner 2, Mandant 1
		/// and the given typ.
		/// </summary>
		public static AdressenTelefonItem Fetch(IEntityAdapter adapter, int adresse, int ansprechpartner, short mandant, string typ, bool uncommittedSnapshot)
		{
			QueryParameterList parameters =	new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			
			parameters.AddClauseParameter(AdresseFieldID, adresse);
			parameters.AddClauseParameter(AnsprechpartnerFieldID, ansprechpartner);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(TypFieldID, typ);

			return Fetch(adapter, parameters);
		}

		public static AdressenTelefonItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AdressenTelefonItem>(parameters);
		}
		
		/// <summary>
		/// Like AdressenItem.Delete, this builds an item that holds only the key and returns only
		/// whether TryDelete succeeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int adresse, int ansprechpartner, short mandant, string typ)
		{
			AdressenTelefonItem delete = new AdressenTelefonItem(adresse, ansprechpartner, mandant, typ);
			return adapter.TryDelete(delete).IsSucceeded;
		}
		#endregion
	
		#region Support methods
		
		/// <summary>
		/// Left empty because this type declares no related sets, so no child keys need copying.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{	
		}

		#endregion
	}
	
	#endregion
	
	#region AdressenTelefonSet
	
	/// <summary>
	/// Entity set for the <c>AdressenTelefonItem</c> entity.
	/// </summary>
	[Serializable()]
	public class AdressenTelefonSet : EntitySet<AdressenTelefonItem>
	{
		#region Constructors
	
		public AdressenTelefonSet()
		{
		}
		
		#endregion
		
		#region Type mapping
	
		/// <summary>
		/// Matches AdressenTelefonItem.EntityType, so the set and its items agree on the item type.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(AdressenTelefonItem); }
		}
		
		#endregion
		
		#region CRUD methods

		/// <summary>
		/// Loads every telephone row of one Mandant, across all addresses and contact persons,
		/// passing false for uncommittedSnapshot.
		/// </summary>
		public static AdressenTelefonSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static AdressenTelefonSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters =	new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			
			// The literal "Mandant" must stay equal to AdressenTelefonItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		public static AdressenTelefonSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AdressenTelefonSet>(parameters);
		}
		
		/// <summary>
		/// Matches all four key fields against the items already loaded into this set and returns
		/// the result of FindFirst. The store is not queried, so a row that was not loaded is not
		/// found.
		/// </summary>
		public AdressenTelefonItem FindItem(int adresse, int ansprechpartner, short mandant, string typ)
		{
			PredicatePropertyCollection	parameters	= new PredicatePropertyCollection();
			parameters.AddEquals("Adresse", adresse);
			parameters.AddEquals("Ansprechpartner", ansprechpartner);
			parameters.AddEquals("Mandant", mandant);
			parameters.AddEquals("Typ", typ);
			return this.FindFirst(parameters);
		}
		
		#endregion
	}
	
	#endregion
}
