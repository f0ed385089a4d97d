/*
 * Represents one stored record as a set of named fields, each reached through the getters and
 * indexer inherited from EntityItem, with the string constants below as keys. Most optional fields
 * come in pairs: a nullable property with a setter, and a read-only ...Value twin that reads the
 * same field through the non-nullable getter and is hidden from browsing. Three flags are kept as
 * Int16 codes and exposed as Boolean. Static helpers create an item bound to an IEntityAdapter,
 * fetch one by ID, or delete one by ID. The fetch overloads all end in a single adapter call.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
   /// <summary>
   /// Binary serialization of this item only succeeds if everything it inherits can be serialized
   /// as well, because the attribute covers this class alone.
   /// </summary>
   [Serializable]
   public class IntrastatMeldungPositionenItem : EntityItem {
      /// <summary>
      /// Each constant is the only key under which its property's getter and setter reach the
      /// stored value, and IDFieldID also names the clause in the ID fetch. Changing a constant's
      /// text therefore moves all of those accesses together.
      /// </summary>
      public const string MandantFieldID = "Mandant";
      public const string IDFieldID = "ID";
      public const string StapelFieldID = "Stapel";
      public const string PeriodeFieldID = "Periode";
      public const string ModeFieldID = "Mode";
      public const string IstLandAlphaFieldID = "IstLandAlpha";
      public const string LandFieldID = "Land";
      public const string UrsprLandFieldID = "UrsprLand";
      public const string RegionFieldID = "Region";
      public const string GeschaeftsartFieldID = "Geschaeftsart";
      public const string VerkehrszweigFieldID = "Verkehrszweig";
      public const string WarennummerFieldID = "Warennummer";
      public const string StatVerfahrenFieldID = "StatVerfahren";
      public const string EigenmasseFieldID = "Eigenmasse";
      public const string MasseinheitFieldID = "Masseinheit";
      public const string RechnungsbetragFieldID = "Rechnungsbetrag";
      public const string StatWertFieldID = "StatWert";
      public const string GGFieldID = "GG";
      public const string StapelIDFieldID = "StapelID";
      public const string IstUpgedatetFieldID = "IstUpgedatet";
      public const string QuelleArtFieldID = "QuelleArt";
      public const string BelIDFieldID = "BelID";
      public const string VorIDFieldID = "VorID";
      public const string BelegkennzeichenFieldID = "Belegkennzeichen";
      public const string BelegjahrFieldID = "Belegjahr";
      public const string BelegnummerFieldID = "Belegnummer";
      public const string BelegdatumFieldID = "Belegdatum";
      public const string A0EmpfaengerFieldID = "A0Empfaenger";
      public const string A0MatchcodeFieldID = "A0Matchcode";
      public const string WKzFieldID = "WKz";
      public const string WKzKursFwFieldID = "WKzKursFw";
      public const string BesteuerungFieldID = "Besteuerung";
      public const string NettobetragBelegFieldID = "NettobetragBeleg";
      public const string FibuTanFieldID = "FibuTan";
      public const string BelegartBezeichnungFieldID = "BelegartBezeichnung";
      public const string BelPosIDFieldID = "BelPosID";
      public const string VorPosIDFieldID = "VorPosID";
      public const string BelPosStIDFieldID = "BelPosStID";
      public const string VorPosStIDFieldID = "VorPosStID";
      public const string BelegpositionFieldID = "Belegposition";
      public const string LieferterminFieldID = "Liefertermin";
      public const string ArtikelnummerFieldID = "Artikelnummer";
      public const string ArtikelMatchcodeFieldID = "ArtikelMatchcode";
      public const string MengeBasisFieldID = "MengeBasis";
      public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
      public const string MengeBasisNKSFieldID = "MengeBasisNKS";
      public const string EinzelgewichtFieldID = "Einzelgewicht";
      public const string GesamtgewichtFieldID = "Gesamtgewicht";
      public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
      public const string GesamteigenmasseFieldID = "Gesamteigenmasse";
      public const string RuecklieferungsbelegFieldID = "Ruecklieferungsbeleg";
      public const string TimestampFieldID = "Timestamp";

      /// <summary>
      /// Does no setup of its own. Create calls it and then assigns the adapter, so an item built
      /// directly with this constructor has had no adapter assigned by this class.
      /// </summary>
      public IntrastatMeldungPositionenItem()
      {
      }

      /// <summary>
      /// All copying is handed to the inherited Clone with the source item, so how deep the copy
      /// goes is decided there and not here.
      /// </summary>
      public IntrastatMeldungPositionenItem( IntrastatMeldungPositionenItem source )
      {
         Clone( source );
      }

      /// <summary>
      /// Mandant and ID are read with non-nullable getters and have no ...Value twin, unlike the
      /// optional fields further down.
      /// </summary>
      public Int16 Mandant
      {
         get { return GetInt16( MandantFieldID ); }
         set { this[ MandantFieldID ] = value; }
      }

      /// <summary>
      /// This is the field that Fetch( adapter, iD ) puts into its query clause and that Delete
      /// sets on the item it passes to the adapter.
      /// </summary>
      public Int32 ID
      {
         get { return GetInt32( IDFieldID ); }
         set { this[ IDFieldID ] = value; }
      }

      /// <summary>
      /// Stapel is a string read with GetString rather than GetNullableString, so it has no
      /// nullable/Value pair. Compare StapelID below, an Int32? with a twin; this class sets the
      /// two independently.
      /// </summary>
      public String Stapel
      {
         get { return GetString( StapelFieldID ); }
         set { this[ StapelFieldID ] = value; }
      }

      /// <summary>
      /// The optional-field pattern starts here. The getter uses GetNullableInt32, and the setter
      /// stores whatever it is given through the indexer. Because a null Int32? boxes to a null
      /// reference, assigning null writes null into the field.
      /// </summary>
      public Int32? Periode
      {
         get { return GetNullableInt32( PeriodeFieldID ); }
         set { this[ PeriodeFieldID ] = value; }
      }

      /// <summary>
      /// Reads Periode through GetInt32 for callers that want a plain Int32. It has no setter, and
      /// Browsable(false) keeps it out of property grids, so a designer shows only the nullable
      /// form of the field.
      /// </summary>
      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 PeriodeValue
      {
         get { return GetInt32( PeriodeFieldID ); }
      }

      public Int16? Mode
      {
         get { return GetNullableInt16( ModeFieldID ); }
         set { this[ ModeFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int16 ModeValue
      {
         get { return GetInt16( ModeFieldID ); }
      }

      /// <summary>
      /// The flag is stored as an Int16 code, not a bit. The getter passes that Int16 to
      /// Convert.ToBoolean, which yields true for any nonzero value: -1 and 1 both read as true,
      /// and only 0 reads as false.
      /// </summary>
      public Boolean IstLandAlpha
      {
         get { return Convert.ToBoolean( GetInt16( IstLandAlphaFieldID ) ); }
         // Writes only -1 for true and 0 for false. The explicit cast makes an Int16 get boxed
         // into the field, rather than the Int32 that the bare literals would box as. A round trip
         // of true stores -1 and reads back true.
         set {
            if ( value )
               this[ IstLandAlphaFieldID ] = ( Int16 )( -1 );
            else
               this[ IstLandAlphaFieldID ] = ( Int16 )( 0 );
         }
      }

      /// <summary>
      /// String fields follow the same pair pattern. Land uses GetNullableString and accepts null
      /// on set, while LandValue reads the same field through GetString and cannot be assigned.
      /// </summary>
      public String Land
      {
         get { return GetNullableString( LandFieldID ); }
         set { this[ LandFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String LandValue
      {
         get { return GetString( LandFieldID ); }
      }

      public String UrsprLand
      {
         get { return GetNullableString( UrsprLandFieldID ); }
         set { this[ UrsprLandFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String UrsprLandValue
      {
         get { return GetString( UrsprLandFieldID ); }
      }

      public String Region
      {
         get { return GetNullableString( RegionFieldID ); }
         set { this[ RegionFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String RegionValue
      {
         get { return GetString( RegionFieldID ); }
      }

      public String Geschaeftsart
      {
         get { return GetNullableString( GeschaeftsartFieldID ); }
         set { this[ GeschaeftsartFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String GeschaeftsartValue
      {
         get { return GetString( GeschaeftsartFieldID ); }
      }

      public String Verkehrszweig
      {
         get { return GetNullableString( VerkehrszweigFieldID ); }
         set { this[ VerkehrszweigFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String VerkehrszweigValue
      {
         get { return GetString( VerkehrszweigFieldID ); }
      }

      public String Warennummer
      {
         get { return GetNullableString( WarennummerFieldID ); }
         set { this[ WarennummerFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String WarennummerValue
      {
         get { return GetString( WarennummerFieldID ); }
      }

      public String StatVerfahren
      {
         get { return GetNullableString( StatVerfahrenFieldID ); }
         set { this[ StatVerfahrenFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String StatVerfahrenValue
      {
         get { return GetString( StatVerfahrenFieldID ); }
      }

      /// <summary>
      /// Amounts and masses are Decimal with the same nullable/Value pair. EigenmasseValue gives a
      /// plain Decimal for arithmetic without unwrapping the nullable first.
      /// </summary>
      public Decimal? Eigenmasse
      {
         get { return GetNullableDecimal( EigenmasseFieldID ); }
         set { this[ EigenmasseFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal EigenmasseValue
      {
         get { return GetDecimal( EigenmasseFieldID ); }
      }

      public Decimal? Masseinheit
      {
         get { return GetNullableDecimal( MasseinheitFieldID ); }
         set { this[ MasseinheitFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal MasseinheitValue
      {
         get { return GetDecimal( MasseinheitFieldID ); }
      }

      public Decimal? Rechnungsbetrag
      {
         get { return GetNullableDecimal( RechnungsbetragFieldID ); }
         set { this[ RechnungsbetragFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal RechnungsbetragValue
      {
         get { return GetDecimal( RechnungsbetragFieldID ); }
      }

      public Decimal? StatWert
      {
         get { return GetNullableDecimal( StatWertFieldID ); }
         set { this[ StatWertFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal StatWertValue
      {
         get { return GetDecimal( StatWertFieldID ); }
      }

      /// <summary>
      /// Uses the same -1/0 Int16 encoding as IstLandAlpha, so a stored 1 would also read as true.
      /// </summary>
      public Boolean GG
      {
         get { return Convert.ToBoolean( GetInt16( GGFieldID ) ); }
         set {
            if ( value )
               this[ GGFieldID ] = ( Int16 )( -1 );
            else
               this[ GGFieldID ] = ( Int16 )( 0 );
         }
      }

      /// <summary>
      /// Int32? with a hidden Int32 twin, like Periode. It is kept apart from the string Stapel
      /// field above.
      /// </summary>
      public Int32? StapelID
      {
         get { return GetNullableInt32( StapelIDFieldID ); }
         set { this[ StapelIDFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 StapelIDValue
      {
         get { return GetInt32( StapelIDFieldID ); }
      }

      /// <summary>
      /// The third flag with the -1/0 encoding. Like the other two, it has no ...Value twin,
      /// because the Boolean getter already turns the stored code into a plain value.
      /// </summary>
      public Boolean IstUpgedatet
      {
         get { return Convert.ToBoolean( GetInt16( IstUpgedatetFieldID ) ); }
         set {
            if ( value )
               this[ IstUpgedatetFieldID ] = ( Int16 )( -1 );
            else
               this[ IstUpgedatetFieldID ] = ( Int16 )( 0 );
         }
      }

      public String QuelleArt
      {
         get { return GetNullableString( QuelleArtFieldID ); }
         set { this[ QuelleArtFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String QuelleArtValue
      {
         get { return GetString( QuelleArtFieldID ); }
      }

      public Int32? BelID
      {
         get { return GetNullableInt32( BelIDFieldID ); }
         set { this[ BelIDFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 BelIDValue
      {
         get { return GetInt32( BelIDFieldID ); }
      }

      public Int32? VorID
      {
         get { return GetNullableInt32( VorIDFieldID ); }
         set { this[ VorIDFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 VorIDValue
      {
         get { return GetInt32( VorIDFieldID ); }
      }

      public String Belegkennzeichen
      {
         get { return GetNullableString( BelegkennzeichenFieldID ); }
         set { this[ BelegkennzeichenFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String BelegkennzeichenValue
      {
         get { return GetString( BelegkennzeichenFieldID ); }
      }

      public Int16? Belegjahr
      {
         get { return GetNullableInt16( BelegjahrFieldID ); }
         set { this[ BelegjahrFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int16 BelegjahrValue
      {
         get { return GetInt16( BelegjahrFieldID ); }
      }

      public Int32? Belegnummer
      {
         get { return GetNullableInt32( BelegnummerFieldID ); }
         set { this[ BelegnummerFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 BelegnummerValue
      {
         get { return GetInt32( BelegnummerFieldID ); }
      }

      /// <summary>
      /// Dates pair GetNullableDateTime on the public property with GetDateTime on the hidden twin,
      /// the same way the numeric fields do.
      /// </summary>
      public DateTime? Belegdatum
      {
         get { return GetNullableDateTime( BelegdatumFieldID ); }
         set { this[ BelegdatumFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public DateTime BelegdatumValue
      {
         get { return GetDateTime( BelegdatumFieldID ); }
      }

      public String A0Empfaenger
      {
         get { return GetNullableString( A0EmpfaengerFieldID ); }
         set { this[ A0EmpfaengerFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String A0EmpfaengerValue
      {
         get { return GetString( A0EmpfaengerFieldID ); }
      }

      public String A0Matchcode
      {
         get { return GetNullableString( A0MatchcodeFieldID ); }
         set { this[ A0MatchcodeFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String A0MatchcodeValue
      {
         get { return GetString( A0MatchcodeFieldID ); }
      }

      public String WKz
      {
         get { return GetNullableString( WKzFieldID ); }
         set { this[ WKzFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String WKzValue
      {
         get { return GetString( WKzFieldID ); }
      }

      /// <summary>
      /// WKzKursFw is the only Double field here; every other fractional value is Decimal.
      /// Combining it with those values needs an explicit cast, because C# has no implicit
      /// conversion from double to decimal.
      /// </summary>
      public Double? WKzKursFw
      {
         get { return GetNullableDouble( WKzKursFwFieldID ); }
         set { this[ WKzKursFwFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Double WKzKursFwValue
      {
         get { return GetDouble( WKzKursFwFieldID ); }
      }

      public Int16? Besteuerung
      {
         get { return GetNullableInt16( BesteuerungFieldID ); }
         set { this[ BesteuerungFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int16 BesteuerungValue
      {
         get { return GetInt16( BesteuerungFieldID ); }
      }

      public Decimal? NettobetragBeleg
      {
         get { return GetNullableDecimal( NettobetragBelegFieldID ); }
         set { this[ NettobetragBelegFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal NettobetragBelegValue
      {
         get { return GetDecimal( NettobetragBelegFieldID ); }
      }

      public Int32? FibuTan
      {
         get { return GetNullableInt32( FibuTanFieldID ); }
         set { this[ FibuTanFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 FibuTanValue
      {
         get { return GetInt32( FibuTanFieldID ); }
      }

      public String BelegartBezeichnung
      {
         get { return GetNullableString( BelegartBezeichnungFieldID ); }
         set { this[ BelegartBezeichnungFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String BelegartBezeichnungValue
      {
         get { return GetString( BelegartBezeichnungFieldID ); }
      }

      public Int32? BelPosID
      {
         get { return GetNullableInt32( BelPosIDFieldID ); }
         set { this[ BelPosIDFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 BelPosIDValue
      {
         get { return GetInt32( BelPosIDFieldID ); }
      }

      public Int32? VorPosID
      {
         get { return GetNullableInt32( VorPosIDFieldID ); }
         set { this[ VorPosIDFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 VorPosIDValue
      {
         get { return GetInt32( VorPosIDFieldID ); }
      }

      public Int32? BelPosStID
      {
         get { return GetNullableInt32( BelPosStIDFieldID ); }
         set { this[ BelPosStIDFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 BelPosStIDValue
      {
         get { return GetInt32( BelPosStIDFieldID ); }
      }

      public Int32? VorPosStID
      {
         get { return GetNullableInt32( VorPosStIDFieldID ); }
         set { this[ VorPosStIDFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int32 VorPosStIDValue
      {
         get { return GetInt32( VorPosStIDFieldID ); }
      }

      public String Belegposition
      {
         get { return GetNullableString( BelegpositionFieldID ); }
         set { this[ BelegpositionFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String BelegpositionValue
      {
         get { return GetString( BelegpositionFieldID ); }
      }

      public DateTime? Liefertermin
      {
         get { return GetNullableDateTime( LieferterminFieldID ); }
         set { this[ LieferterminFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public DateTime LieferterminValue
      {
         get { return GetDateTime( LieferterminFieldID ); }
      }

      public String Artikelnummer
      {
         get { return GetNullableString( ArtikelnummerFieldID ); }
         set { this[ ArtikelnummerFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String ArtikelnummerValue
      {
         get { return GetString( ArtikelnummerFieldID ); }
      }

      public String ArtikelMatchcode
      {
         get { return GetNullableString( ArtikelMatchcodeFieldID ); }
         set { this[ ArtikelMatchcodeFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String ArtikelMatchcodeValue
      {
         get { return GetString( ArtikelMatchcodeFieldID ); }
      }

      public Decimal? MengeBasis
      {
         get { return GetNullableDecimal( MengeBasisFieldID ); }
         set { this[ MengeBasisFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal MengeBasisValue
      {
         get { return GetDecimal( MengeBasisFieldID ); }
      }

      public String MengeBasiseinheit
      {
         get { return GetNullableString( MengeBasiseinheitFieldID ); }
         set { this[ MengeBasiseinheitFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public String MengeBasiseinheitValue
      {
         get { return GetString( MengeBasiseinheitFieldID ); }
      }

      public Int16? MengeBasisNKS
      {
         get { return GetNullableInt16( MengeBasisNKSFieldID ); }
         set { this[ MengeBasisNKSFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int16 MengeBasisNKSValue
      {
         get { return GetInt16( MengeBasisNKSFieldID ); }
      }

      public Decimal? Einzelgewicht
      {
         get { return GetNullableDecimal( EinzelgewichtFieldID ); }
         set { this[ EinzelgewichtFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal EinzelgewichtValue
      {
         get { return GetDecimal( EinzelgewichtFieldID ); }
      }

      public Decimal? Gesamtgewicht
      {
         get { return GetNullableDecimal( GesamtgewichtFieldID ); }
         set { this[ GesamtgewichtFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal GesamtgewichtValue
      {
         get { return GetDecimal( GesamtgewichtFieldID ); }
      }

      public Decimal? Einzeleigenmasse
      {
         get { return GetNullableDecimal( EinzeleigenmasseFieldID ); }
         set { this[ EinzeleigenmasseFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal EinzeleigenmasseValue
      {
         get { return GetDecimal( EinzeleigenmasseFieldID ); }
      }

      public Decimal? Gesamteigenmasse
      {
         get { return GetNullableDecimal( GesamteigenmasseFieldID ); }
         set { this[ GesamteigenmasseFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Decimal GesamteigenmasseValue
      {
         get { return GetDecimal( GesamteigenmasseFieldID ); }
      }

      /// <summary>
      /// Kept as an Int16? with a twin, not wrapped as a Boolean like the three -1/0 flags, so
      /// callers see the raw stored code.
      /// </summary>
      public Int16? Ruecklieferungsbeleg
      {
         get { return GetNullableInt16( RuecklieferungsbelegFieldID ); }
         set { this[ RuecklieferungsbelegFieldID ] = value; }
      }

      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Int16 RuecklieferungsbelegValue
      {
         get { return GetInt16( RuecklieferungsbelegFieldID ); }
      }

      /// <summary>
      /// A byte array with no nullable/Value pair, hidden from browsing. It is read through
      /// GetBytes and written through the indexer like every other field.
      /// </summary>
      [ HiddenForDataBinding, System.ComponentModel.Browsable( false ) ]
      public Byte[] Timestamp
      {
         get { return GetBytes( TimestampFieldID ); }
         set { this[ TimestampFieldID ] = value; }
      }

      /// <summary>
      /// Reports the concrete item type. Both set classes return this same type as their
      /// EntityType, which names the element type they hold.
      /// </summary>
      public override Type EntityType
      {
         get { return typeof( IntrastatMeldungPositionenItem ); }
      }

      /// <summary>
      /// Builds an empty item and assigns the adapter before returning it, so the item carries the
      /// adapter it was created for.
      /// </summary>
      public static IntrastatMeldungPositionenItem Create( IEntityAdapter adapter )
      {
         var result = new IntrastatMeldungPositionenItem();
         result.Adapter = adapter;
         return result;
      }

      /// <summary>
      /// Shortcut for the three-argument overload with uncommittedSnapshot set to false.
      /// </summary>
      public static IntrastatMeldungPositionenItem Fetch( IEntityAdapter adapter, Int32 iD )
      {
         return Fetch( adapter, iD, false );
      }

      /// <summary>
      /// Builds a parameter list with one clause on the ID field and passes it on. For example,
      /// Fetch( adapter, 42, true ) produces a list with UncommittedSnapshot true and a clause
      /// parameter pairing "ID" with 42.
      /// </summary>
      public static IntrastatMeldungPositionenItem Fetch( IEntityAdapter adapter, Int32 iD, bool uncommittedSnapshot )
      {
         var parameters = new QueryParameterList();
         // The snapshot flag must go on the same list that carries the clause, because that list
         // is the only thing handed to the adapter.
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         parameters.AddClauseParameter( IDFieldID, iD );
         return Fetch( adapter, parameters );
      }

      /// <summary>
      /// Every fetch overload ends here. The parameters reach the adapter unchanged, so what comes
      /// back when nothing matches is decided by the adapter, not by this class.
      /// </summary>
      public static IntrastatMeldungPositionenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
      {
         return adapter.Fetch<IntrastatMeldungPositionenItem>( parameters );
      }

      /// <summary>
      /// Deletes by key without loading the record first: a fresh item with only its ID set is
      /// handed to TryDelete.
      /// </summary>
      public static bool Delete( IEntityAdapter adapter, Int32 iD )
      {
         var item = new IntrastatMeldungPositionenItem();
         // Only ID is assigned; every other field stays as a newly constructed item has it.
         item.ID = iD;                               

         var result = adapter.TryDelete( item );
         // Only the success flag of the result is returned, so any further detail the result
         // carries is dropped here.
         return result.IsSucceeded;
      }
      /// <summary>
      /// Empty override: whatever child entity the base passes in, this item changes nothing in
      /// response.
      /// </summary>
      protected override void UpdateConstrainedData( IEntityItem childEntity )
      {
      }

   }
}
