/*
 * Wraps one record, identified by the pair BelPosID and Mandant, as an EntityItem whose column
 * values live in the base class and are read and written by field-ID string through the indexer
 * and typed Get helpers. Each column appears as a typed property. Most columns have a nullable
 * read-write property plus a read-only ...Value twin hidden from designers and binding. The flag
 * columns are bool properties stored as short -1 or 0. The static factory members route all
 * database work through an IEntityAdapter: Create attaches an adapter to a new keyed item, the
 * Fetch overloads build a QueryParameterList on the two key columns and hand it to adapter.Fetch,
 * and Delete sends a key-only item to TryDelete. The same FieldID constants act as storage keys
 * for the properties and as clause names for the queries, which ties the property layer to the
 * adapter layer.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Marks the type for runtime serialization. This class declares no instance fields of its own,
	/// only constants, so the column values that travel are whatever state the EntityItem base
	/// holds.
	/// </summary>
	[Serializable]
	public class VKBelegePositionenItem : EntityItem
	{
		/// <summary>
		/// Leaves every column unset and does not assign Adapter. The properties and the indexer
		/// are the way to populate it afterwards.
		/// </summary>
		public VKBelegePositionenItem()
		{
		}

		/// <summary>
		/// Sets only the two key columns, which is all that Create and Delete need. Create adds an
		/// adapter afterwards, and Delete hands the item straight to TryDelete without loading any
		/// other column.
		/// </summary>
		public VKBelegePositionenItem( int belPosID, short mandant )
		{
			// Key values go through the property setters, so they land under BelPosIDFieldID and
			// MandantFieldID, the same names that Fetch later uses as query clauses.
			BelPosID = belPosID;
			Mandant = mandant;
		}

		/// <summary>
		/// Builds a copy of source for use as a new record. All values come over through the base
		/// Clone, then the BelPosID key is cleared while Mandant and every other column keep the
		/// source values.
		/// </summary>
		public VKBelegePositionenItem( VKBelegePositionenItem source )
		{
			// Must run before the key reset below. The later assignment wins over whatever Clone
			// put into BelPosID, whereas swapping the two lines would bring the source ID back.
			base.Clone( source );
			// Zero replaces the source position ID so the copy does not share the source's key.
			// For example, copying BelPosID 4711, Mandant 1 yields BelPosID 0, Mandant 1, with all
			// other columns equal to the source.
			BelPosID = 0;
		}

		#region Properties

		/// <summary>
		/// First half of the composite key. Unlike most columns it has no nullable form and no
		/// hidden twin; the getter reads through GetInt32, and this pair with Mandant is what the
		/// key constructor, Fetch and Delete work with.
		/// </summary>
		public int BelPosID
		{
			get
			{
				return GetInt32( BelPosIDFieldID );
			}
			set
			{
				this[ BelPosIDFieldID ] = value;
			}
		}

		/// <summary>
		/// Second half of the composite key, a 16-bit value. Fetch and Delete take it as short, so
		/// a caller holding an int must narrow it explicitly before calling them.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16( MandantFieldID );
			}
			set
			{
				this[ MandantFieldID ] = value;
			}
		}
		/// <summary>
		/// Nullable form of the BelID column: the getter goes through GetNullableInt32 and the
		/// setter boxes the int? as given. Assigning null therefore passes a null reference to the
		/// indexer rather than a default number such as 0.
		/// </summary>
		public int? BelID
		{
			get
			{
				return GetNullableInt32( BelIDFieldID );
			}
			set
			{
				this[ BelIDFieldID ] = value;
			}
		}
		/// <summary>
		/// Non-nullable read-only twin of BelID, read through GetInt32 instead of GetNullableInt32.
		/// Browsable(false) hides it from property grids and designers, and it also carries
		/// HiddenForDataBindingAttribute; writes go through BelID.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int BelIDValue
		{
			get
			{
				return GetInt32( BelIDFieldID );
			}
		}
		/// <summary>
		/// Same two-property pattern as BelID. It repeats for every nullable column down to
		/// SCKennzeichen, with the getter, setter and twin all keyed by one FieldID constant, so a
		/// mismatched constant in one of them would split the property across two fields.
		/// </summary>
		public int? VorPosID
		{
			get
			{
				return GetNullableInt32( VorPosIDFieldID );
			}
			set
			{
				this[ VorPosIDFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int VorPosIDValue
		{
			get
			{
				return GetInt32( VorPosIDFieldID );
			}
		}
		public int? Index
		{
			get
			{
				return GetNullableInt32( IndexFieldID );
			}
			set
			{
				this[ IndexFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int IndexValue
		{
			get
			{
				return GetInt32( IndexFieldID );
			}
		}
		/// <summary>
		/// String columns use GetNullableString for the public property and GetString for the
		/// hidden Value twin. This class does not trim, pad or check length on the way in or out.
		/// </summary>
		public string Position
		{
			get
			{
				return GetNullableString( PositionFieldID );
			}
			set
			{
				this[ PositionFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string PositionValue
		{
			get
			{
				return GetString( PositionFieldID );
			}
		}
		/// <summary>
		/// short? column. The setter boxes a non-null value as Int16, so the field keeps a 16-bit
		/// type rather than being widened to int.
		/// </summary>
		public short? PosType
		{
			get
			{
				return GetNullableInt16( PosTypeFieldID );
			}
			set
			{
				this[ PosTypeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short PosTypeValue
		{
			get
			{
				return GetInt16( PosTypeFieldID );
			}
		}
		/// <summary>
		/// Held as a raw short?. This class attaches no meaning or range check to the values, so
		/// any short, including a negative one, is passed on as given.
		/// </summary>
		public short? Status
		{
			get
			{
				return GetNullableInt16( StatusFieldID );
			}
			set
			{
				this[ StatusFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short StatusValue
		{
			get
			{
				return GetInt16( StatusFieldID );
			}
		}
		/// <summary>
		/// Stored independently of Artikelgruppe, Hauptartikelgruppe and Vaterartikelgruppe.
		/// Setting the number here does not refresh any of the group columns below.
		/// </summary>
		public string Artikelnummer
		{
			get
			{
				return GetNullableString( ArtikelnummerFieldID );
			}
			set
			{
				this[ ArtikelnummerFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string ArtikelnummerValue
		{
			get
			{
				return GetString( ArtikelnummerFieldID );
			}
		}
		public int? AuspraegungID
		{
			get
			{
				return GetNullableInt32( AuspraegungIDFieldID );
			}
			set
			{
				this[ AuspraegungIDFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int AuspraegungIDValue
		{
			get
			{
				return GetInt32( AuspraegungIDFieldID );
			}
		}
		public string Artikelgruppe
		{
			get
			{
				return GetNullableString( ArtikelgruppeFieldID );
			}
			set
			{
				this[ ArtikelgruppeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string ArtikelgruppeValue
		{
			get
			{
				return GetString( ArtikelgruppeFieldID );
			}
		}
		public string Hauptartikelgruppe
		{
			get
			{
				return GetNullableString( HauptartikelgruppeFieldID );
			}
			set
			{
				this[ HauptartikelgruppeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string HauptartikelgruppeValue
		{
			get
			{
				return GetString( HauptartikelgruppeFieldID );
			}
		}
		public string Vaterartikelgruppe
		{
			get
			{
				return GetNullableString( VaterartikelgruppeFieldID );
			}
			set
			{
				this[ VaterartikelgruppeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string VaterartikelgruppeValue
		{
			get
			{
				return GetString( VaterartikelgruppeFieldID );
			}
		}
		public short? StuecklistenTyp
		{
			get
			{
				return GetNullableInt16( StuecklistenTypFieldID );
			}
			set
			{
				this[ StuecklistenTypFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short StuecklistenTypValue
		{
			get
			{
				return GetInt16( StuecklistenTypFieldID );
			}
		}
		/// <summary>
		/// Flag column kept as a short. The getter converts with Convert.ToBoolean, which treats
		/// any nonzero short as true, so stored values -1, 1 or 5 all read as true and only 0 reads
		/// as false.
		/// </summary>
		public bool StuecklistenAndruck
		{
			get
			{
				return Convert.ToBoolean( GetInt16( StuecklistenAndruckFieldID ) );
			}
			set
			{
				// Writes -1 for true and 0 for false, never 1, so storing true and reading the raw
				// field gives -1. Code comparing the raw field to 1 would miss values written
				// here, while the getter above accepts both.
				if( value )
					this[ StuecklistenAndruckFieldID ] = (short)-1;
				else
					this[ StuecklistenAndruckFieldID ] = (short)0;
			}
		}
		public short? Nachweispflicht
		{
			get
			{
				return GetNullableInt16( NachweispflichtFieldID );
			}
			set
			{
				this[ NachweispflichtFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short NachweispflichtValue
		{
			get
			{
				return GetInt16( NachweispflichtFieldID );
			}
		}
		public string Bezeichnung1
		{
			get
			{
				return GetNullableString( Bezeichnung1FieldID );
			}
			set
			{
				this[ Bezeichnung1FieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string Bezeichnung1Value
		{
			get
			{
				return GetString( Bezeichnung1FieldID );
			}
		}
		public string Bezeichnung2
		{
			get
			{
				return GetNullableString( Bezeichnung2FieldID );
			}
			set
			{
				this[ Bezeichnung2FieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string Bezeichnung2Value
		{
			get
			{
				return GetString( Bezeichnung2FieldID );
			}
		}
		/// <summary>
		/// Lieferwoche and Liefertermin are independent columns. Setting one neither computes nor
		/// clears the other.
		/// </summary>
		public int? Lieferwoche
		{
			get
			{
				return GetNullableInt32( LieferwocheFieldID );
			}
			set
			{
				this[ LieferwocheFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int LieferwocheValue
		{
			get
			{
				return GetInt32( LieferwocheFieldID );
			}
		}
		/// <summary>
		/// Date column read with GetNullableDateTime, with GetDateTime for the hidden twin. The
		/// DateTime is passed through unchanged, with no conversion of Kind or time zone in this
		/// class.
		/// </summary>
		public DateTime? Liefertermin
		{
			get
			{
				return GetNullableDateTime( LieferterminFieldID );
			}
			set
			{
				this[ LieferterminFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public DateTime LieferterminValue
		{
			get
			{
				return GetDateTime( LieferterminFieldID );
			}
		}
		/// <summary>
		/// The columns from Steuercode through Kostentraeger are plain stored values. Nothing here
		/// looks them up, validates them or derives one from another.
		/// </summary>
		public short? Steuercode
		{
			get
			{
				return GetNullableInt16( SteuercodeFieldID );
			}
			set
			{
				this[ SteuercodeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short SteuercodeValue
		{
			get
			{
				return GetInt16( SteuercodeFieldID );
			}
		}
		public int? Steuerperiode
		{
			get
			{
				return GetNullableInt32( SteuerperiodeFieldID );
			}
			set
			{
				this[ SteuerperiodeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int SteuerperiodeValue
		{
			get
			{
				return GetInt32( SteuerperiodeFieldID );
			}
		}
		public short? Steuerklasse
		{
			get
			{
				return GetNullableInt16( SteuerklasseFieldID );
			}
			set
			{
				this[ SteuerklasseFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short SteuerklasseValue
		{
			get
			{
				return GetInt16( SteuerklasseFieldID );
			}
		}
		public short? Erloescode
		{
			get
			{
				return GetNullableInt16( ErloescodeFieldID );
			}
			set
			{
				this[ ErloescodeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short ErloescodeValue
		{
			get
			{
				return GetInt16( ErloescodeFieldID );
			}
		}
		public short? Wareneinsatzcode
		{
			get
			{
				return GetNullableInt16( WareneinsatzcodeFieldID );
			}
			set
			{
				this[ WareneinsatzcodeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short WareneinsatzcodeValue
		{
			get
			{
				return GetInt16( WareneinsatzcodeFieldID );
			}
		}
		public short? Warenbestandcode
		{
			get
			{
				return GetNullableInt16( WarenbestandcodeFieldID );
			}
			set
			{
				this[ WarenbestandcodeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short WarenbestandcodeValue
		{
			get
			{
				return GetInt16( WarenbestandcodeFieldID );
			}
		}
		/// <summary>
		/// Sachkonto, SachkontoWZ and SachkontoWB are three separate string columns with no
		/// fallback between them. For example, an empty SachkontoWZ does not read through to
		/// Sachkonto.
		/// </summary>
		public string Sachkonto
		{
			get
			{
				return GetNullableString( SachkontoFieldID );
			}
			set
			{
				this[ SachkontoFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string SachkontoValue
		{
			get
			{
				return GetString( SachkontoFieldID );
			}
		}
		public string SachkontoWZ
		{
			get
			{
				return GetNullableString( SachkontoWZFieldID );
			}
			set
			{
				this[ SachkontoWZFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string SachkontoWZValue
		{
			get
			{
				return GetString( SachkontoWZFieldID );
			}
		}
		public string SachkontoWB
		{
			get
			{
				return GetNullableString( SachkontoWBFieldID );
			}
			set
			{
				this[ SachkontoWBFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string SachkontoWBValue
		{
			get
			{
				return GetString( SachkontoWBFieldID );
			}
		}
		public string Kostenstelle
		{
			get
			{
				return GetNullableString( KostenstelleFieldID );
			}
			set
			{
				this[ KostenstelleFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string KostenstelleValue
		{
			get
			{
				return GetString( KostenstelleFieldID );
			}
		}
		public string Kostentraeger
		{
			get
			{
				return GetNullableString( KostentraegerFieldID );
			}
			set
			{
				this[ KostentraegerFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string KostentraegerValue
		{
			get
			{
				return GetString( KostentraegerFieldID );
			}
		}
		/// <summary>
		/// Decimal columns go through GetNullableDecimal and GetDecimal, and the setter boxes the
		/// value as given. EinzelpreisNks is a separate column and is not applied to Einzelpreis by
		/// this class.
		/// </summary>
		public decimal? Einzelpreis
		{
			get
			{
				return GetNullableDecimal( EinzelpreisFieldID );
			}
			set
			{
				this[ EinzelpreisFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal EinzelpreisValue
		{
			get
			{
				return GetDecimal( EinzelpreisFieldID );
			}
		}
		public short? EinzelpreisNks
		{
			get
			{
				return GetNullableInt16( EinzelpreisNksFieldID );
			}
			set
			{
				this[ EinzelpreisNksFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short EinzelpreisNksValue
		{
			get
			{
				return GetInt16( EinzelpreisNksFieldID );
			}
		}
		/// <summary>
		/// Uses the same -1/0 encoding as the other flags. Writing Einzelpreis does not touch this
		/// flag, so it changes only when assigned directly.
		/// </summary>
		public bool EinzelpreisManuell
		{
			get
			{
				return Convert.ToBoolean( GetInt16( EinzelpreisManuellFieldID ) );
			}
			set
			{
				if( value )
					this[ EinzelpreisManuellFieldID ] = (short)-1;
				else
					this[ EinzelpreisManuellFieldID ] = (short)0;
			}
		}
		/// <summary>
		/// RabattfaehigPos and RabattfaehigArtikel are two independent flags. This type does not
		/// combine them, so one can be true while the other is false, and no rule joining them is
		/// in this class.
		/// </summary>
		public bool RabattfaehigPos
		{
			get
			{
				return Convert.ToBoolean( GetInt16( RabattfaehigPosFieldID ) );
			}
			set
			{
				if( value )
					this[ RabattfaehigPosFieldID ] = (short)-1;
				else
					this[ RabattfaehigPosFieldID ] = (short)0;
			}
		}
		public bool RabattfaehigArtikel
		{
			get
			{
				return Convert.ToBoolean( GetInt16( RabattfaehigArtikelFieldID ) );
			}
			set
			{
				if( value )
					this[ RabattfaehigArtikelFieldID ] = (short)-1;
				else
					this[ RabattfaehigArtikelFieldID ] = (short)0;
			}
		}
		/// <summary>
		/// Rabatt and Rabattbetrag are stored side by side and never derived from each other here.
		/// For example, setting Rabatt to 10 leaves Rabattbetrag at its previous value.
		/// </summary>
		public decimal? Rabatt
		{
			get
			{
				return GetNullableDecimal( RabattFieldID );
			}
			set
			{
				this[ RabattFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal RabattValue
		{
			get
			{
				return GetDecimal( RabattFieldID );
			}
		}
		public decimal? Rabattbetrag
		{
			get
			{
				return GetNullableDecimal( RabattbetragFieldID );
			}
			set
			{
				this[ RabattbetragFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal RabattbetragValue
		{
			get
			{
				return GetDecimal( RabattbetragFieldID );
			}
		}
		/// <summary>
		/// Not computed from Menge, Einzelpreis or Rabatt in this class. For example, after Menge
		/// changes from 2 to 3, Gesamtpreis still holds whatever was last set or loaded.
		/// </summary>
		public decimal? Gesamtpreis
		{
			get
			{
				return GetNullableDecimal( GesamtpreisFieldID );
			}
			set
			{
				this[ GesamtpreisFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal GesamtpreisValue
		{
			get
			{
				return GetDecimal( GesamtpreisFieldID );
			}
		}
		/// <summary>
		/// GesamtpreisIntern, GesamtpreisInternBrutto and GesamtpreisInternEW are three more
		/// independent decimal columns beside Gesamtpreis. This class keeps none of them in step
		/// with another.
		/// </summary>
		public decimal? GesamtpreisIntern
		{
			get
			{
				return GetNullableDecimal( GesamtpreisInternFieldID );
			}
			set
			{
				this[ GesamtpreisInternFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal GesamtpreisInternValue
		{
			get
			{
				return GetDecimal( GesamtpreisInternFieldID );
			}
		}
		public decimal? GesamtpreisInternBrutto
		{
			get
			{
				return GetNullableDecimal( GesamtpreisInternBruttoFieldID );
			}
			set
			{
				this[ GesamtpreisInternBruttoFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal GesamtpreisInternBruttoValue
		{
			get
			{
				return GetDecimal( GesamtpreisInternBruttoFieldID );
			}
		}
		public decimal? GesamtpreisInternEW
		{
			get
			{
				return GetNullableDecimal( GesamtpreisInternEWFieldID );
			}
			set
			{
				this[ GesamtpreisInternEWFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal GesamtpreisInternEWValue
		{
			get
			{
				return GetDecimal( GesamtpreisInternEWFieldID );
			}
		}
		public bool IstGewaehrleistung
		{
			get
			{
				return Convert.ToBoolean( GetInt16( IstGewaehrleistungFieldID ) );
			}
			set
			{
				if( value )
					this[ IstGewaehrleistungFieldID ] = (short)-1;
				else
					this[ IstGewaehrleistungFieldID ] = (short)0;
			}
		}
		public decimal? MittlererEK
		{
			get
			{
				return GetNullableDecimal( MittlererEKFieldID );
			}
			set
			{
				this[ MittlererEKFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal MittlererEKValue
		{
			get
			{
				return GetDecimal( MittlererEKFieldID );
			}
		}
		public short? Roherloesberechnung
		{
			get
			{
				return GetNullableInt16( RoherloesberechnungFieldID );
			}
			set
			{
				this[ RoherloesberechnungFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short RoherloesberechnungValue
		{
			get
			{
				return GetInt16( RoherloesberechnungFieldID );
			}
		}
		/// <summary>
		/// Festpreis is an int? column, not a decimal like the price columns around it, and has its
		/// own hidden int twin.
		/// </summary>
		public int? Festpreis
		{
			get
			{
				return GetNullableInt32( FestpreisFieldID );
			}
			set
			{
				this[ FestpreisFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int FestpreisValue
		{
			get
			{
				return GetInt32( FestpreisFieldID );
			}
		}
		public decimal? Roherloes
		{
			get
			{
				return GetNullableDecimal( RoherloesFieldID );
			}
			set
			{
				this[ RoherloesFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal RoherloesValue
		{
			get
			{
				return GetDecimal( RoherloesFieldID );
			}
		}
		/// <summary>
		/// Menge is one of several quantity columns, alongside MengeBasis and the VK, VP and GP
		/// Umrechnung columns. This class performs no conversion between them, so each holds only
		/// what was set or loaded for it.
		/// </summary>
		public decimal? Menge
		{
			get
			{
				return GetNullableDecimal( MengeFieldID );
			}
			set
			{
				this[ MengeFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal MengeValue
		{
			get
			{
				return GetDecimal( MengeFieldID );
			}
		}
		public string Mengeneinheit
		{
			get
			{
				return GetNullableString( MengeneinheitFieldID );
			}
			set
			{
				this[ MengeneinheitFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string MengeneinheitValue
		{
			get
			{
				return GetString( MengeneinheitFieldID );
			}
		}
		public short? MengeArt
		{
			get
			{
				return GetNullableInt16( MengeArtFieldID );
			}
			set
			{
				this[ MengeArtFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short MengeArtValue
		{
			get
			{
				return GetInt16( MengeArtFieldID );
			}
		}
		public decimal? MengeBasis
		{
			get
			{
				return GetNullableDecimal( MengeBasisFieldID );
			}
			set
			{
				this[ MengeBasisFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal MengeBasisValue
		{
			get
			{
				return GetDecimal( MengeBasisFieldID );
			}
		}
		public string MengeBasiseinheit
		{
			get
			{
				return GetNullableString( MengeBasiseinheitFieldID );
			}
			set
			{
				this[ MengeBasiseinheitFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string MengeBasiseinheitValue
		{
			get
			{
				return GetString( MengeBasiseinheitFieldID );
			}
		}
		public short? MengeBasisNKS
		{
			get
			{
				return GetNullableInt16( MengeBasisNKSFieldID );
			}
			set
			{
				this[ MengeBasisNKSFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short MengeBasisNKSValue
		{
			get
			{
				return GetInt16( MengeBasisNKSFieldID );
			}
		}
		public string MengeVKEinheit
		{
			get
			{
				return GetNullableString( MengeVKEinheitFieldID );
			}
			set
			{
				this[ MengeVKEinheitFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string MengeVKEinheitValue
		{
			get
			{
				return GetString( MengeVKEinheitFieldID );
			}
		}
		/// <summary>
		/// Stored as decimal? with no check for zero or negative values. This class never
		/// multiplies or divides by it.
		/// </summary>
		public decimal? MengeVKUmrechnung
		{
			get
			{
				return GetNullableDecimal( MengeVKUmrechnungFieldID );
			}
			set
			{
				this[ MengeVKUmrechnungFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal MengeVKUmrechnungValue
		{
			get
			{
				return GetDecimal( MengeVKUmrechnungFieldID );
			}
		}
		public string MengeVKBerechnung
		{
			get
			{
				return GetNullableString( MengeVKBerechnungFieldID );
			}
			set
			{
				this[ MengeVKBerechnungFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string MengeVKBerechnungValue
		{
			get
			{
				return GetString( MengeVKBerechnungFieldID );
			}
		}
		public string MengeVKDimensionen
		{
			get
			{
				return GetNullableString( MengeVKDimensionenFieldID );
			}
			set
			{
				this[ MengeVKDimensionenFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string MengeVKDimensionenValue
		{
			get
			{
				return GetString( MengeVKDimensionenFieldID );
			}
		}
		public short? MengeVKNKS
		{
			get
			{
				return GetNullableInt16( MengeVKNKSFieldID );
			}
			set
			{
				this[ MengeVKNKSFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short MengeVKNKSValue
		{
			get
			{
				return GetInt16( MengeVKNKSFieldID );
			}
		}
		public string MengeVPEinheit
		{
			get
			{
				return GetNullableString( MengeVPEinheitFieldID );
			}
			set
			{
				this[ MengeVPEinheitFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string MengeVPEinheitValue
		{
			get
			{
				return GetString( MengeVPEinheitFieldID );
			}
		}
		public decimal? MengeVPUmrechnung
		{
			get
			{
				return GetNullableDecimal( MengeVPUmrechnungFieldID );
			}
			set
			{
				this[ MengeVPUmrechnungFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal MengeVPUmrechnungValue
		{
			get
			{
				return GetDecimal( MengeVPUmrechnungFieldID );
			}
		}
		public short? MengeVPNKS
		{
			get
			{
				return GetNullableInt16( MengeVPNKSFieldID );
			}
			set
			{
				this[ MengeVPNKSFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short MengeVPNKSValue
		{
			get
			{
				return GetInt16( MengeVPNKSFieldID );
			}
		}
		/// <summary>
		/// Plain, HTML and RTF forms are three separate string columns. Setting Dimensionstext does
		/// not regenerate DimensionstextHTML or DimensionstextRTF, so the three can drift apart
		/// unless each is written.
		/// </summary>
		public string Dimensionstext
		{
			get
			{
				return GetNullableString( DimensionstextFieldID );
			}
			set
			{
				this[ DimensionstextFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string DimensionstextValue
		{
			get
			{
				return GetString( DimensionstextFieldID );
			}
		}
		public string DimensionstextHTML
		{
			get
			{
				return GetNullableString( DimensionstextHTMLFieldID );
			}
			set
			{
				this[ DimensionstextHTMLFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string DimensionstextHTMLValue
		{
			get
			{
				return GetString( DimensionstextHTMLFieldID );
			}
		}
		public string DimensionstextRTF
		{
			get
			{
				return GetNullableString( DimensionstextRTFFieldID );
			}
			set
			{
				this[ DimensionstextRTFFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string DimensionstextRTFValue
		{
			get
			{
				return GetString( DimensionstextRTFFieldID );
			}
		}
		/// <summary>
		/// Same three-column pattern as Dimensionstext: Langtext, LangtextHTML and LangtextRTF are
		/// each written on their own.
		/// </summary>
		public string Langtext
		{
			get
			{
				return GetNullableString( LangtextFieldID );
			}
			set
			{
				this[ LangtextFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string LangtextValue
		{
			get
			{
				return GetString( LangtextFieldID );
			}
		}
		public string LangtextHTML
		{
			get
			{
				return GetNullableString( LangtextHTMLFieldID );
			}
			set
			{
				this[ LangtextHTMLFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string LangtextHTMLValue
		{
			get
			{
				return GetString( LangtextHTMLFieldID );
			}
		}
		public string LangtextRTF
		{
			get
			{
				return GetNullableString( LangtextRTFFieldID );
			}
			set
			{
				this[ LangtextRTFFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string LangtextRTFValue
		{
			get
			{
				return GetString( LangtextRTFFieldID );
			}
		}
		/// <summary>
		/// Stored as int? and not combined with Einzelpreis or Gesamtpreis anywhere in this class.
		/// </summary>
		public int? Preiseinheit
		{
			get
			{
				return GetNullableInt32( PreiseinheitFieldID );
			}
			set
			{
				this[ PreiseinheitFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int PreiseinheitValue
		{
			get
			{
				return GetInt32( PreiseinheitFieldID );
			}
		}
		public bool IstErledigt
		{
			get
			{
				return Convert.ToBoolean( GetInt16( IstErledigtFieldID ) );
			}
			set
			{
				if( value )
					this[ IstErledigtFieldID ] = (short)-1;
				else
					this[ IstErledigtFieldID ] = (short)0;
			}
		}
		public bool Seitenumbruch
		{
			get
			{
				return Convert.ToBoolean( GetInt16( SeitenumbruchFieldID ) );
			}
			set
			{
				if( value )
					this[ SeitenumbruchFieldID ] = (short)-1;
				else
					this[ SeitenumbruchFieldID ] = (short)0;
			}
		}
		public bool Provisionsfaehig
		{
			get
			{
				return Convert.ToBoolean( GetInt16( ProvisionsfaehigFieldID ) );
			}
			set
			{
				if( value )
					this[ ProvisionsfaehigFieldID ] = (short)-1;
				else
					this[ ProvisionsfaehigFieldID ] = (short)0;
			}
		}
		/// <summary>
		/// Provisionssatz and Provision are independent decimals. Setting Provisionsfaehig to false
		/// neither zeroes nor clears them.
		/// </summary>
		public decimal? Provisionssatz
		{
			get
			{
				return GetNullableDecimal( ProvisionssatzFieldID );
			}
			set
			{
				this[ ProvisionssatzFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal ProvisionssatzValue
		{
			get
			{
				return GetDecimal( ProvisionssatzFieldID );
			}
		}
		public decimal? Provision
		{
			get
			{
				return GetNullableDecimal( ProvisionFieldID );
			}
			set
			{
				this[ ProvisionFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal ProvisionValue
		{
			get
			{
				return GetDecimal( ProvisionFieldID );
			}
		}
		public short? Chargenpflicht
		{
			get
			{
				return GetNullableInt16( ChargenpflichtFieldID );
			}
			set
			{
				this[ ChargenpflichtFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short ChargenpflichtValue
		{
			get
			{
				return GetInt16( ChargenpflichtFieldID );
			}
		}
		/// <summary>
		/// Einzelgewicht and Gesamtgewicht are not linked through Menge here. For example,
		/// Einzelgewicht 2.5 with Menge 4 does not set Gesamtgewicht to 10.
		/// </summary>
		public decimal? Einzelgewicht
		{
			get
			{
				return GetNullableDecimal( EinzelgewichtFieldID );
			}
			set
			{
				this[ EinzelgewichtFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal EinzelgewichtValue
		{
			get
			{
				return GetDecimal( EinzelgewichtFieldID );
			}
		}
		public decimal? Gesamtgewicht
		{
			get
			{
				return GetNullableDecimal( GesamtgewichtFieldID );
			}
			set
			{
				this[ GesamtgewichtFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal GesamtgewichtValue
		{
			get
			{
				return GetDecimal( GesamtgewichtFieldID );
			}
		}
		public string MengeGPEinheit
		{
			get
			{
				return GetNullableString( MengeGPEinheitFieldID );
			}
			set
			{
				this[ MengeGPEinheitFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string MengeGPEinheitValue
		{
			get
			{
				return GetString( MengeGPEinheitFieldID );
			}
		}
		public decimal? MengeGPUmrechnung
		{
			get
			{
				return GetNullableDecimal( MengeGPUmrechnungFieldID );
			}
			set
			{
				this[ MengeGPUmrechnungFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal MengeGPUmrechnungValue
		{
			get
			{
				return GetDecimal( MengeGPUmrechnungFieldID );
			}
		}
		public decimal? GrundpreisBasis
		{
			get
			{
				return GetNullableDecimal( GrundpreisBasisFieldID );
			}
			set
			{
				this[ GrundpreisBasisFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal GrundpreisBasisValue
		{
			get
			{
				return GetDecimal( GrundpreisBasisFieldID );
			}
		}
		/// <summary>
		/// Encoded like the other flags. Assigning it only writes -1 or 0 into this item and
		/// triggers nothing else in this class.
		/// </summary>
		public bool IstReserviert
		{
			get
			{
				return Convert.ToBoolean( GetInt16( IstReserviertFieldID ) );
			}
			set
			{
				if( value )
					this[ IstReserviertFieldID ] = (short)-1;
				else
					this[ IstReserviertFieldID ] = (short)0;
			}
		}
		public short? Variantendruck
		{
			get
			{
				return GetNullableInt16( VariantendruckFieldID );
			}
			set
			{
				this[ VariantendruckFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short VariantendruckValue
		{
			get
			{
				return GetInt16( VariantendruckFieldID );
			}
		}
		public short? Artikelart
		{
			get
			{
				return GetNullableInt16( ArtikelartFieldID );
			}
			set
			{
				this[ ArtikelartFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short ArtikelartValue
		{
			get
			{
				return GetInt16( ArtikelartFieldID );
			}
		}
		public string RessourcenRef
		{
			get
			{
				return GetNullableString( RessourcenRefFieldID );
			}
			set
			{
				this[ RessourcenRefFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string RessourcenRefValue
		{
			get
			{
				return GetString( RessourcenRefFieldID );
			}
		}
		public int? BildTan
		{
			get
			{
				return GetNullableInt32( BildTanFieldID );
			}
			set
			{
				this[ BildTanFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int BildTanValue
		{
			get
			{
				return GetInt32( BildTanFieldID );
			}
		}
		public int? FibuTanAZ
		{
			get
			{
				return GetNullableInt32( FibuTanAZFieldID );
			}
			set
			{
				this[ FibuTanAZFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int FibuTanAZValue
		{
			get
			{
				return GetInt32( FibuTanAZFieldID );
			}
		}
		public bool Lagerplatzzuordnung
		{
			get
			{
				return Convert.ToBoolean( GetInt16( LagerplatzzuordnungFieldID ) );
			}
			set
			{
				if( value )
					this[ LagerplatzzuordnungFieldID ] = (short)-1;
				else
					this[ LagerplatzzuordnungFieldID ] = (short)0;
			}
		}
		/// <summary>
		/// An int? column stored like any other. Create, Fetch and Delete neither set nor read it.
		/// </summary>
		public int? SaveStatus
		{
			get
			{
				return GetNullableInt32( SaveStatusFieldID );
			}
			set
			{
				this[ SaveStatusFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int SaveStatusValue
		{
			get
			{
				return GetInt32( SaveStatusFieldID );
			}
		}
		/// <summary>
		/// Holds another position ID as a plain int?. No navigation property or lookup is built on
		/// it here.
		/// </summary>
		public int? ProjektEKBelPosID
		{
			get
			{
				return GetNullableInt32( ProjektEKBelPosIDFieldID );
			}
			set
			{
				this[ ProjektEKBelPosIDFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int ProjektEKBelPosIDValue
		{
			get
			{
				return GetInt32( ProjektEKBelPosIDFieldID );
			}
		}
		public int? AngKalkPosId
		{
			get
			{
				return GetNullableInt32( AngKalkPosIdFieldID );
			}
			set
			{
				this[ AngKalkPosIdFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int AngKalkPosIdValue
		{
			get
			{
				return GetInt32( AngKalkPosIdFieldID );
			}
		}
		/// <summary>
		/// Kept as a string; this class does not parse or check its content.
		/// </summary>
		public string Kalkulation
		{
			get
			{
				return GetNullableString( KalkulationFieldID );
			}
			set
			{
				this[ KalkulationFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string KalkulationValue
		{
			get
			{
				return GetString( KalkulationFieldID );
			}
		}
		/// <summary>
		/// PKonfigID is a string column while PKonfigPosID further down is an int?. No code here
		/// relates the two.
		/// </summary>
		public string PKonfigID
		{
			get
			{
				return GetNullableString( PKonfigIDFieldID );
			}
			set
			{
				this[ PKonfigIDFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string PKonfigIDValue
		{
			get
			{
				return GetString( PKonfigIDFieldID );
			}
		}
		public int? UrsprungsID
		{
			get
			{
				return GetNullableInt32( UrsprungsIDFieldID );
			}
			set
			{
				this[ UrsprungsIDFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int UrsprungsIDValue
		{
			get
			{
				return GetInt32( UrsprungsIDFieldID );
			}
		}
		public short? ZubehoerKennung
		{
			get
			{
				return GetNullableInt16( ZubehoerKennungFieldID );
			}
			set
			{
				this[ ZubehoerKennungFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short ZubehoerKennungValue
		{
			get
			{
				return GetInt16( ZubehoerKennungFieldID );
			}
		}
		/// <summary>
		/// Same three-column pattern as Langtext: ZubehoerText, ZubehoerTextHTML and
		/// ZubehoerTextRTF are written independently.
		/// </summary>
		public string ZubehoerText
		{
			get
			{
				return GetNullableString( ZubehoerTextFieldID );
			}
			set
			{
				this[ ZubehoerTextFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string ZubehoerTextValue
		{
			get
			{
				return GetString( ZubehoerTextFieldID );
			}
		}
		public string ZubehoerTextHTML
		{
			get
			{
				return GetNullableString( ZubehoerTextHTMLFieldID );
			}
			set
			{
				this[ ZubehoerTextHTMLFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string ZubehoerTextHTMLValue
		{
			get
			{
				return GetString( ZubehoerTextHTMLFieldID );
			}
		}
		public string ZubehoerTextRTF
		{
			get
			{
				return GetNullableString( ZubehoerTextRTFFieldID );
			}
			set
			{
				this[ ZubehoerTextRTFFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string ZubehoerTextRTFValue
		{
			get
			{
				return GetString( ZubehoerTextRTFFieldID );
			}
		}
		public int? ZubehoerID
		{
			get
			{
				return GetNullableInt32( ZubehoerIDFieldID );
			}
			set
			{
				this[ ZubehoerIDFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int ZubehoerIDValue
		{
			get
			{
				return GetInt32( ZubehoerIDFieldID );
			}
		}
		public string Artikelmemo
		{
			get
			{
				return GetNullableString( ArtikelmemoFieldID );
			}
			set
			{
				this[ ArtikelmemoFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public string ArtikelmemoValue
		{
			get
			{
				return GetString( ArtikelmemoFieldID );
			}
		}
		/// <summary>
		/// Flag stored apart from MittlererEK. Writing MittlererEK leaves this flag unchanged, and
		/// setting the flag leaves MittlererEK unchanged.
		/// </summary>
		public bool MittlererEKManuell
		{
			get
			{
				return Convert.ToBoolean( GetInt16( MittlererEKManuellFieldID ) );
			}
			set
			{
				if( value )
					this[ MittlererEKManuellFieldID ] = (short)-1;
				else
					this[ MittlererEKManuellFieldID ] = (short)0;
			}
		}
		/// <summary>
		/// Einzeleigenmasse and Gesamteigenmasse behave like the weight pair above: neither is
		/// computed from the other or from Menge.
		/// </summary>
		public decimal? Einzeleigenmasse
		{
			get
			{
				return GetNullableDecimal( EinzeleigenmasseFieldID );
			}
			set
			{
				this[ EinzeleigenmasseFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal EinzeleigenmasseValue
		{
			get
			{
				return GetDecimal( EinzeleigenmasseFieldID );
			}
		}
		public decimal? Gesamteigenmasse
		{
			get
			{
				return GetNullableDecimal( GesamteigenmasseFieldID );
			}
			set
			{
				this[ GesamteigenmasseFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public decimal GesamteigenmasseValue
		{
			get
			{
				return GetDecimal( GesamteigenmasseFieldID );
			}
		}
		public int? PKonfigPosID
		{
			get
			{
				return GetNullableInt32( PKonfigPosIDFieldID );
			}
			set
			{
				this[ PKonfigPosIDFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public int PKonfigPosIDValue
		{
			get
			{
				return GetInt32( PKonfigPosIDFieldID );
			}
		}
		/// <summary>
		/// Last of the nullable columns with a hidden twin.
		/// </summary>
		public short? SCKennzeichen
		{
			get
			{
				return GetNullableInt16( SCKennzeichenFieldID );
			}
			set
			{
				this[ SCKennzeichenFieldID ] = value;
			}
		}
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public short SCKennzeichenValue
		{
			get
			{
				return GetInt16( SCKennzeichenFieldID );
			}
		}
		/// <summary>
		/// Last flag column, with the same -1/0 write encoding and nonzero-is-true read.
		/// </summary>
		public bool IstSkontierfaehig
		{
			get
			{
				return Convert.ToBoolean( GetInt16( IstSkontierfaehigFieldID ) );
			}
			set
			{
				if( value )
					this[ IstSkontierfaehigFieldID ] = (short)-1;
				else
					this[ IstSkontierfaehigFieldID ] = (short)0;
			}
		}
		/// <summary>
		/// Non-nullable int with no Value twin and no data-binding attributes, unlike the other
		/// ID-like columns. It reads through GetInt32 directly.
		/// </summary>
		public int BezugPosition
		{
			get
			{
				return GetInt32( BezugPositionFieldID );
			}
			set
			{
				this[ BezugPositionFieldID ] = value;
			}
		}
		/// <summary>
		/// Raw byte[] column read with GetBytes and hidden from designers and binding. The setter
		/// passes the array to the indexer without inspection.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable( false )]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes( TimestampFieldID );
			}
			set
			{
				this[ TimestampFieldID ] = value;
			}
		}

		#endregion

		#region IEntityItem Members

		/// <summary>
		/// Returns the literal type rather than GetType(). An instance of a derived class therefore
		/// still reports VKBelegePositionenItem unless that class overrides this property again.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof ( VKBelegePositionenItem );
			}
		}

		#endregion

		#region Factory Members

		/// <summary>
		/// Builds a new keyed item bound to adapter without querying anything. No other column is
		/// loaded, so every non-key property reads an unset field until assigned.
		/// </summary>
		public static VKBelegePositionenItem Create( IEntityAdapter adapter, int belPosID, short mandant )
		{
			VKBelegePositionenItem _instance = new VKBelegePositionenItem( belPosID, mandant );
			// The adapter is assigned after construction because no constructor here accepts one.
			// Items made with the key constructor directly get no adapter from this class.
			_instance.Adapter = adapter;
			return _instance;
		}

		/// <summary>
		/// Shortcut for the overload below with uncommittedSnapshot set to false.
		/// </summary>
		public static VKBelegePositionenItem Fetch( IEntityAdapter adapter, int belPosID, short mandant )
		{
			return Fetch( adapter, belPosID, mandant, false );
		}
		/// <summary>
		/// Builds a two-clause filter on the composite key and delegates to the QueryParameterList
		/// overload. For example, (adapter, 4711, 1, false) asks for BelPosID 4711 and Mandant 1,
		/// with mandant passed as a short to match the column type.
		/// </summary>
		public static VKBelegePositionenItem Fetch( IEntityAdapter adapter, int belPosID, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList _parameters = new QueryParameterList();
			// The flag rides on the same parameter list that adapter.Fetch receives, so it applies
			// to this whole query.
			_parameters.UncommittedSnapshot = uncommittedSnapshot;
			_parameters.AddClauseParameter( VKBelegePositionenItem.BelPosIDFieldID, belPosID );
			// Both clauses are needed. With only the BelPosIDFieldID clause, the query would not
			// be limited to one Mandant.
			_parameters.AddClauseParameter( VKBelegePositionenItem.MandantFieldID, mandant );
			return Fetch( adapter, _parameters );
		}

		/// <summary>
		/// Lets callers supply any filter, and adds no key clauses of its own. The result depends
		/// entirely on parameters and on adapter.Fetch, including what comes back when no row or
		/// several rows match.
		/// </summary>
		public static VKBelegePositionenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<VKBelegePositionenItem>( parameters );
		}

		/// <summary>
		/// Deletes by key without loading the row first. A key-only item goes to adapter.TryDelete,
		/// and only its IsSucceeded flag is returned, so the caller does not learn why a delete
		/// failed.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, int belPosID, short mandant )
		{
			// Only BelPosID and Mandant are set on this throwaway item, so no Timestamp value goes
			// with it.
			VKBelegePositionenItem _instance = new VKBelegePositionenItem( belPosID, mandant );
			return adapter.TryDelete( _instance ).IsSucceeded;
		}

		#endregion // Factory Members

		#region implements abstract EntityItem

		/// <summary>
		/// Fulfils the abstract member with an empty body, so a call changes neither this item nor
		/// childEntity.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}
		#endregion // implements abstract EntityItem

		#region Field Declarations

		/// <summary>
		/// Each constant names one column, and each string equals its property name. Every
		/// property, the Fetch clauses and the key constructor use these constants as keys. Because
		/// the strings are literals, renaming a property does not rename its field.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";
		public const string MandantFieldID = "Mandant";
		public const string BelIDFieldID = "BelID";
		public const string VorPosIDFieldID = "VorPosID";
		public const string IndexFieldID = "Index";
		public const string PositionFieldID = "Position";
		public const string PosTypeFieldID = "PosType";
		public const string StatusFieldID = "Status";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		public const string StuecklistenTypFieldID = "StuecklistenTyp";
		public const string StuecklistenAndruckFieldID = "StuecklistenAndruck";
		public const string NachweispflichtFieldID = "Nachweispflicht";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string LieferwocheFieldID = "Lieferwoche";
		public const string LieferterminFieldID = "Liefertermin";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerperiodeFieldID = "Steuerperiode";
		public const string SteuerklasseFieldID = "Steuerklasse";
		public const string ErloescodeFieldID = "Erloescode";
		public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";
		public const string WarenbestandcodeFieldID = "Warenbestandcode";
		public const string SachkontoFieldID = "Sachkonto";
		public const string SachkontoWZFieldID = "SachkontoWZ";
		public const string SachkontoWBFieldID = "SachkontoWB";
		public const string KostenstelleFieldID = "Kostenstelle";
		public const string KostentraegerFieldID = "Kostentraeger";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
		public const string RabattfaehigPosFieldID = "RabattfaehigPos";
		public const string RabattfaehigArtikelFieldID = "RabattfaehigArtikel";
		public const string RabattFieldID = "Rabatt";
		public const string RabattbetragFieldID = "Rabattbetrag";
		public const string GesamtpreisFieldID = "Gesamtpreis";
		public const string GesamtpreisInternFieldID = "GesamtpreisIntern";
		public const string GesamtpreisInternBruttoFieldID = "GesamtpreisInternBrutto";
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
		public const string IstGewaehrleistungFieldID = "IstGewaehrleistung";
		public const string MittlererEKFieldID = "MittlererEK";
		public const string RoherloesberechnungFieldID = "Roherloesberechnung";
		public const string FestpreisFieldID = "Festpreis";
		public const string RoherloesFieldID = "Roherloes";
		public const string MengeFieldID = "Menge";
		public const string MengeneinheitFieldID = "Mengeneinheit";
		public const string MengeArtFieldID = "MengeArt";
		public const string MengeBasisFieldID = "MengeBasis";
		public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";
		public const string MengeVKEinheitFieldID = "MengeVKEinheit";
		public const string MengeVKUmrechnungFieldID = "MengeVKUmrechnung";
		public const string MengeVKBerechnungFieldID = "MengeVKBerechnung";
		public const string MengeVKDimensionenFieldID = "MengeVKDimensionen";
		public const string MengeVKNKSFieldID = "MengeVKNKS";
		public const string MengeVPEinheitFieldID = "MengeVPEinheit";
		public const string MengeVPUmrechnungFieldID = "MengeVPUmrechnung";
		public const string MengeVPNKSFieldID = "MengeVPNKS";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		public const string LangtextFieldID = "Langtext";
		public const string LangtextHTMLFieldID = "LangtextHTML";
		public const string LangtextRTFFieldID = "LangtextRTF";
		public const string PreiseinheitFieldID = "Preiseinheit";
		public const string IstErledigtFieldID = "IstErledigt";
		public const string SeitenumbruchFieldID = "Seitenumbruch";
		public const string ProvisionsfaehigFieldID = "Provisionsfaehig";
		public const string ProvisionssatzFieldID = "Provisionssatz";
		public const string ProvisionFieldID = "Provision";
		public const string ChargenpflichtFieldID = "Chargenpflicht";
		public const string EinzelgewichtFieldID = "Einzelgewicht";
		public const string GesamtgewichtFieldID = "Gesamtgewicht";
		public const string MengeGPEinheitFieldID = "MengeGPEinheit";
		public const string MengeGPUmrechnungFieldID = "MengeGPUmrechnung";
		public const string GrundpreisBasisFieldID = "GrundpreisBasis";
		public const string IstReserviertFieldID = "IstReserviert";
		public const string VariantendruckFieldID = "Variantendruck";
		public const string ArtikelartFieldID = "Artikelart";
		public const string RessourcenRefFieldID = "RessourcenRef";
		public const string BildTanFieldID = "BildTan";
		public const string FibuTanAZFieldID = "FibuTanAZ";
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
		public const string SaveStatusFieldID = "SaveStatus";
		public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";
		public const string AngKalkPosIdFieldID = "AngKalkPosId";
		public const string KalkulationFieldID = "Kalkulation";
		public const string PKonfigIDFieldID = "PKonfigID";
		public const string UrsprungsIDFieldID = "UrsprungsID";
		public const string ZubehoerKennungFieldID = "ZubehoerKennung";
		public const string ZubehoerTextFieldID = "ZubehoerText";
		public const string ZubehoerTextHTMLFieldID = "ZubehoerTextHTML";
		public const string ZubehoerTextRTFFieldID = "ZubehoerTextRTF";
		public const string ZubehoerIDFieldID = "ZubehoerID";
		public const string ArtikelmemoFieldID = "Artikelmemo";
		public const string MittlererEKManuellFieldID = "MittlererEKManuell";
		public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
		public const string GesamteigenmasseFieldID = "Gesamteigenmasse";
		public const string PKonfigPosIDFieldID = "PKonfigPosID";
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		public const string BezugPositionFieldID = "BezugPosition";
		/// <summary>
		/// Public const strings are copied into calling assemblies at compile time. Changing any of
		/// these values therefore takes effect elsewhere only after every referencing assembly is
		/// recompiled.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
	}
}
