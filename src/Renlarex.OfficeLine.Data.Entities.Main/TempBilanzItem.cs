/*
 * Wraps one TempBilanz record as a typed object on top of the EntityItem field store. Each
 * property reads its value through a typed base getter and writes it through the base indexer,
 * using the string constants declared first as keys. Four integer fields, ConnID, ID, colID and
 * Bericht, form the key. The key constructor, Create, Fetch and Delete all take them in that
 * order. Fetch turns the key into a QueryParameterList and hands it to an IEntityAdapter, and
 * Delete passes a key-only instance to the adapter's TryDelete. Most nullable columns also get a
 * hidden Value property that reads the same key through a non-nullable getter, and flag columns
 * are stored as shorts of -1 or 0.
 */
using System;

using System.Text;

using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a TempBilanz business object.
	/// </summary>
	[Serializable()]
	public class TempBilanzItem : EntityItem
	{

		/// <summary>
		/// Field keys: every property below passes one of these strings to the EntityItem getters
		/// and indexer, so the string value is the real field name. Changing a constant's value
		/// points its property at a different field, while renaming only the identifier changes
		/// nothing at runtime. ConnID is the first of the four key parts used by the key
		/// constructor, Fetch and Delete.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// Second key part; Fetch adds it as a clause parameter right after ConnID.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// Third key part. The identifier and the string both start with a lowercase c, but the
		/// property that uses it is ColID, so search for colIDFieldID when tracing its uses.
		/// </summary>
		public const string colIDFieldID = "colID";

		/// <summary>
		/// Fourth and last key part; together with the three above it is what Fetch filters on and
		/// what Delete puts into its key-only instance.
		/// </summary>
		public const string BerichtFieldID = "Bericht";

		/// <summary>
		/// Text field read through GetNullableString, with a hidden BezeichnungValue twin that
		/// reads the same key through GetString.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// Seite, Bereich, Titel and Gruppe are exposed as short?, each with a hidden short Value
		/// property; Numerierung, declared after them, is text.
		/// </summary>
		public const string SeiteFieldID = "Seite";

		public const string BereichFieldID = "Bereich";

		public const string TitelFieldID = "Titel";

		public const string GruppeFieldID = "Gruppe";

		public const string NumerierungFieldID = "Numerierung";

		/// <summary>
		/// Formatierung returns to the short? shape used by Seite.
		/// </summary>
		public const string FormatierungFieldID = "Formatierung";

		/// <summary>
		/// Gruppensumme and Druckkennzeichen are flags: the stored field is a short holding -1 or
		/// 0, while the property exposes bool and has no Value twin.
		/// </summary>
		public const string GruppensummeFieldID = "Gruppensumme";

		public const string DruckkennzeichenFieldID = "Druckkennzeichen";

		/// <summary>
		/// Art and Ebene are short? fields with Value twins, like Seite.
		/// </summary>
		public const string ArtFieldID = "Art";

		public const string EbeneFieldID = "Ebene";

		/// <summary>
		/// First of eight numbered blocks of ten keys each: Pos, Gruppe and Davon for
		/// Berichtsperiode and for Vorperiode, then Vergleich, the two ErrorMsg texts and the Davon
		/// flag. The blocks differ only in their trailing digit, and the properties below follow
		/// the same order.
		/// </summary>
		public const string BerichtsperiodePos1FieldID = "BerichtsperiodePos1";

		public const string BerichtsperiodeGruppe1FieldID = "BerichtsperiodeGruppe1";

		public const string BerichtsperiodeDavon1FieldID = "BerichtsperiodeDavon1";

		public const string VorperiodePos1FieldID = "VorperiodePos1";

		public const string VorperiodeGruppe1FieldID = "VorperiodeGruppe1";

		public const string VorperiodeDavon1FieldID = "VorperiodeDavon1";

		/// <summary>
		/// The Vergleich keys are the only ones read as float, through GetNullableSingle and
		/// GetSingle; the six amounts before them in each block are decimal.
		/// </summary>
		public const string Vergleich1FieldID = "Vergleich1";

		public const string BerichtsperiodeErrorMsg1FieldID = "BerichtsperiodeErrorMsg1";

		public const string VorperiodeErrorMsg1FieldID = "VorperiodeErrorMsg1";

		/// <summary>
		/// Davon1 without a period prefix is a flag stored as a short, whereas
		/// BerichtsperiodeDavon1 and VorperiodeDavon1 are decimal amounts, so the full key decides
		/// the type.
		/// </summary>
		public const string Davon1FieldID = "Davon1";

		/// <summary>
		/// Block 2, same ten-key layout as block 1 with the digit 2.
		/// </summary>
		public const string BerichtsperiodePos2FieldID = "BerichtsperiodePos2";

		public const string BerichtsperiodeGruppe2FieldID = "BerichtsperiodeGruppe2";

		public const string BerichtsperiodeDavon2FieldID = "BerichtsperiodeDavon2";

		public const string VorperiodePos2FieldID = "VorperiodePos2";

		public const string VorperiodeGruppe2FieldID = "VorperiodeGruppe2";

		public const string VorperiodeDavon2FieldID = "VorperiodeDavon2";

		public const string Vergleich2FieldID = "Vergleich2";

		public const string BerichtsperiodeErrorMsg2FieldID = "BerichtsperiodeErrorMsg2";

		public const string VorperiodeErrorMsg2FieldID = "VorperiodeErrorMsg2";

		public const string Davon2FieldID = "Davon2";

		/// <summary>
		/// Block 3, same layout with the digit 3.
		/// </summary>
		public const string BerichtsperiodePos3FieldID = "BerichtsperiodePos3";

		public const string BerichtsperiodeGruppe3FieldID = "BerichtsperiodeGruppe3";

		public const string BerichtsperiodeDavon3FieldID = "BerichtsperiodeDavon3";

		public const string VorperiodePos3FieldID = "VorperiodePos3";

		public const string VorperiodeGruppe3FieldID = "VorperiodeGruppe3";

		public const string VorperiodeDavon3FieldID = "VorperiodeDavon3";

		public const string Vergleich3FieldID = "Vergleich3";

		public const string BerichtsperiodeErrorMsg3FieldID = "BerichtsperiodeErrorMsg3";

		public const string VorperiodeErrorMsg3FieldID = "VorperiodeErrorMsg3";

		public const string Davon3FieldID = "Davon3";

		/// <summary>
		/// Block 4, same layout with the digit 4.
		/// </summary>
		public const string BerichtsperiodePos4FieldID = "BerichtsperiodePos4";

		public const string BerichtsperiodeGruppe4FieldID = "BerichtsperiodeGruppe4";

		public const string BerichtsperiodeDavon4FieldID = "BerichtsperiodeDavon4";

		public const string VorperiodePos4FieldID = "VorperiodePos4";

		public const string VorperiodeGruppe4FieldID = "VorperiodeGruppe4";

		public const string VorperiodeDavon4FieldID = "VorperiodeDavon4";

		public const string Vergleich4FieldID = "Vergleich4";

		public const string BerichtsperiodeErrorMsg4FieldID = "BerichtsperiodeErrorMsg4";

		public const string VorperiodeErrorMsg4FieldID = "VorperiodeErrorMsg4";

		public const string Davon4FieldID = "Davon4";

		/// <summary>
		/// Block 5, same layout with the digit 5.
		/// </summary>
		public const string BerichtsperiodePos5FieldID = "BerichtsperiodePos5";

		public const string BerichtsperiodeGruppe5FieldID = "BerichtsperiodeGruppe5";

		public const string BerichtsperiodeDavon5FieldID = "BerichtsperiodeDavon5";

		public const string VorperiodePos5FieldID = "VorperiodePos5";

		public const string VorperiodeGruppe5FieldID = "VorperiodeGruppe5";

		public const string VorperiodeDavon5FieldID = "VorperiodeDavon5";

		public const string Vergleich5FieldID = "Vergleich5";

		public const string BerichtsperiodeErrorMsg5FieldID = "BerichtsperiodeErrorMsg5";

		public const string VorperiodeErrorMsg5FieldID = "VorperiodeErrorMsg5";

		public const string Davon5FieldID = "Davon5";

		/// <summary>
		/// Block 6, same layout with the digit 6.
		/// </summary>
		public const string BerichtsperiodePos6FieldID = "BerichtsperiodePos6";

		public const string BerichtsperiodeGruppe6FieldID = "BerichtsperiodeGruppe6";

		public const string BerichtsperiodeDavon6FieldID = "BerichtsperiodeDavon6";

		public const string VorperiodePos6FieldID = "VorperiodePos6";

		public const string VorperiodeGruppe6FieldID = "VorperiodeGruppe6";

		public const string VorperiodeDavon6FieldID = "VorperiodeDavon6";

		public const string Vergleich6FieldID = "Vergleich6";

		public const string BerichtsperiodeErrorMsg6FieldID = "BerichtsperiodeErrorMsg6";

		public const string VorperiodeErrorMsg6FieldID = "VorperiodeErrorMsg6";

		public const string Davon6FieldID = "Davon6";

		/// <summary>
		/// Block 7, same layout with the digit 7.
		/// </summary>
		public const string BerichtsperiodePos7FieldID = "BerichtsperiodePos7";

		public const string BerichtsperiodeGruppe7FieldID = "BerichtsperiodeGruppe7";

		public const string BerichtsperiodeDavon7FieldID = "BerichtsperiodeDavon7";

		public const string VorperiodePos7FieldID = "VorperiodePos7";

		public const string VorperiodeGruppe7FieldID = "VorperiodeGruppe7";

		public const string VorperiodeDavon7FieldID = "VorperiodeDavon7";

		public const string Vergleich7FieldID = "Vergleich7";

		public const string BerichtsperiodeErrorMsg7FieldID = "BerichtsperiodeErrorMsg7";

		public const string VorperiodeErrorMsg7FieldID = "VorperiodeErrorMsg7";

		public const string Davon7FieldID = "Davon7";

		/// <summary>
		/// Block 8, the last of the numbered blocks.
		/// </summary>
		public const string BerichtsperiodePos8FieldID = "BerichtsperiodePos8";

		public const string BerichtsperiodeGruppe8FieldID = "BerichtsperiodeGruppe8";

		public const string BerichtsperiodeDavon8FieldID = "BerichtsperiodeDavon8";

		public const string VorperiodePos8FieldID = "VorperiodePos8";

		public const string VorperiodeGruppe8FieldID = "VorperiodeGruppe8";

		public const string VorperiodeDavon8FieldID = "VorperiodeDavon8";

		public const string Vergleich8FieldID = "Vergleich8";

		public const string BerichtsperiodeErrorMsg8FieldID = "BerichtsperiodeErrorMsg8";

		public const string VorperiodeErrorMsg8FieldID = "VorperiodeErrorMsg8";

		public const string Davon8FieldID = "Davon8";

		/// <summary>
		/// DavonWert1 to DavonWert8 are text fields numbered 1 to 8 like the blocks, but declared
		/// after them. They are strings, not decimals, despite sharing the Davon prefix with the
		/// amount fields.
		/// </summary>
		public const string DavonWert1FieldID = "DavonWert1";

		public const string DavonWert2FieldID = "DavonWert2";

		public const string DavonWert3FieldID = "DavonWert3";

		public const string DavonWert4FieldID = "DavonWert4";

		public const string DavonWert5FieldID = "DavonWert5";

		public const string DavonWert6FieldID = "DavonWert6";

		public const string DavonWert7FieldID = "DavonWert7";

		public const string DavonWert8FieldID = "DavonWert8";

		/// <summary>
		/// Four numbered text keys; together with KostenstelleUeberschrift below, all five are read
		/// as strings with hidden Value twins.
		/// </summary>
		public const string KostenstellenText1FieldID = "KostenstellenText1";

		public const string KostenstellenText2FieldID = "KostenstellenText2";

		public const string KostenstellenText3FieldID = "KostenstellenText3";

		public const string KostenstellenText4FieldID = "KostenstellenText4";

		public const string KostenstelleUeberschriftFieldID = "KostenstelleUeberschrift";

		/// <summary>
		/// The only byte-array field; it is read through GetBytes and hidden from binding and
		/// designers.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";


		/// <summary>
		/// Leaves all fields unset. The copy constructor chains to this before Clone runs.
		/// </summary>
		public TempBilanzItem()
		{
		}

		/// <summary>
		/// Sets only the four key parts, in the order ConnID, ID, colID, Bericht. Create and Delete
		/// build their instances with this constructor, and all other fields stay unset until a
		/// setter runs.
		/// </summary>
		public TempBilanzItem(int connID, int iD, int colID, int bericht)
		{
			// Each assignment goes through the property setter, so the value lands in the base
			// field store under its key constant rather than in a field of this class.
			this.ConnID = connID;

			this.ID = iD;

			// The ColID setter writes to the key colID.
			this.ColID = colID;

			this.Bericht = bericht;
		}

/// <summary>
/// クローン作成
/// </summary>
/// <param name="source">元のエンティティ</param>
		public TempBilanzItem(TempBilanzItem source) : this()
		{
			// Runs after the parameterless constructor and copies the source's field values
			// through EntityItem.Clone. Whether values are shared or duplicated is decided in
			// Clone.
			this.Clone(source);
		}

/// <summary>
/// ConnID
/// </summary>
		public int ConnID
		{
			// Read with the non-nullable GetInt32, so this key part has no null state. Every
			// signature in this class that takes the key uses plain int.
			get
			{
				return base.GetInt32(ConnIDFieldID);
			}

			set
			{
				// Boxes the int into the base indexer under ConnIDFieldID; Fetch filters on the
				// same key name.
				base[ConnIDFieldID] = value;
			}
		}

/// <summary>
/// ID
/// </summary>
		public int ID
		{
			// Key part read as int, like ConnID.
			get
			{
				return base.GetInt32(IDFieldID);
			}

			set
			{
				// Written under IDFieldID; the key constructor calls this setter second.
				base[IDFieldID] = value;
			}
		}

/// <summary>
/// colID
/// </summary>
		public int ColID
		{
			// Reads the key string colID even though the property is spelled ColID.
			get
			{
				return base.GetInt32(colIDFieldID);
			}

			set
			{
				base[colIDFieldID] = value;
			}
		}

/// <summary>
/// Bericht
/// </summary>
		public int Bericht
		{
			// Last key part. An instance made by Create or the key constructor has it set; one
			// made by the parameterless constructor does not until this setter runs.
			get
			{
				return base.GetInt32(BerichtFieldID);
			}

			set
			{
				base[BerichtFieldID] = value;
			}
		}

/// <summary>
/// Bezeichnung
/// </summary>
		public string Bezeichnung
		{
			// Nullable view: the cast fixes the static type of what GetNullableString returns.
			// Data binding sees this property, while the hidden BezeichnungValue reads the same
			// key through GetString.
			get
			{
				return (string)base.GetNullableString(BezeichnungFieldID);
			}

			// Stores the reference as given, so null is passed on to the base indexer unchanged.
			set
			{
				base[BezeichnungFieldID] = value;
			}
		}

/// <summary>
/// Bezeichnung (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezeichnungValue
		{
			// Same field as Bezeichnung, read through GetString. HiddenForDataBinding and
			// Browsable(false) keep this twin out of bindings and property grids, so only the
			// nullable property appears there.
			get
			{
				return base.GetString(BezeichnungFieldID);
			 }
		}

/// <summary>
/// Seite
/// </summary>
		public short? Seite
		{
			// Returns short?, so the property can report that Seite has no value instead of
			// forcing a number.
			get
			{
				return base.GetNullableInt16(SeiteFieldID);
			}

			// A short? is boxed into the indexer; by C# boxing rules a null short? becomes a null
			// reference.
			set
			{
				base[SeiteFieldID] = value;
			}
		}

/// <summary>
/// Seite (Int16)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public short SeiteValue
		{
			// Reads Seite as a plain short for code that needs a non-nullable number. The value it
			// yields for an empty field is whatever GetInt16 in EntityItem produces.
			get
			{
				return base.GetInt16(SeiteFieldID);
			 }
		}

/// <summary>
/// Bereich
/// </summary>
		public short? Bereich
		{
			// Same short? pattern as Seite, keyed by BereichFieldID.
			get
			{
				return base.GetNullableInt16(BereichFieldID);
			}

			set
			{
				base[BereichFieldID] = value;
			}
		}

/// <summary>
/// Bereich (Int16)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public short BereichValue
		{
			// Non-nullable read of Bereich through GetInt16.
			get
			{
				return base.GetInt16(BereichFieldID);
			 }
		}

/// <summary>
/// Titel
/// </summary>
		public short? Titel
		{
			// Titel is read as short? through GetNullableInt16.
			get
			{
				return base.GetNullableInt16(TitelFieldID);
			}

			set
			{
				base[TitelFieldID] = value;
			}
		}

/// <summary>
/// Titel (Int16)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public short TitelValue
		{
			// Plain short view of Titel, hidden from binding.
			get
			{
				return base.GetInt16(TitelFieldID);
			 }
		}

/// <summary>
/// Gruppe
/// </summary>
		public short? Gruppe
		{
			// Gruppe is a short? field; it is unrelated to the decimal BerichtsperiodeGruppe and
			// VorperiodeGruppe amounts despite the shared word.
			get
			{
				return base.GetNullableInt16(GruppeFieldID);
			}

			set
			{
				base[GruppeFieldID] = value;
			}
		}

/// <summary>
/// Gruppe (Int16)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public short GruppeValue
		{
			// Non-nullable short view of Gruppe.
			get
			{
				return base.GetInt16(GruppeFieldID);
			 }
		}

/// <summary>
/// Numerierung
/// </summary>
		public string Numerierung
		{
			// Numerierung is text read through GetNullableString and cast to string, like
			// Bezeichnung.
			get
			{
				return (string)base.GetNullableString(NumerierungFieldID);
			}

			set
			{
				base[NumerierungFieldID] = value;
			}
		}

/// <summary>
/// Numerierung (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string NumerierungValue
		{
			// Hidden twin that reads Numerierung through GetString.
			get
			{
				return base.GetString(NumerierungFieldID);
			 }
		}

/// <summary>
/// Formatierung
/// </summary>
		public short? Formatierung
		{
			// Formatierung is stored and read as short?, like Seite.
			get
			{
				return base.GetNullableInt16(FormatierungFieldID);
			}

			set
			{
				base[FormatierungFieldID] = value;
			}
		}

/// <summary>
/// Formatierung (Int16)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public short FormatierungValue
		{
			// Non-nullable short view of Formatierung.
			get
			{
				return base.GetInt16(FormatierungFieldID);
			 }
		}

/// <summary>
/// Gruppensumme
/// </summary>
		public bool Gruppensumme
		{
			// Convert.ToBoolean on a short is true for any nonzero value, so a stored -1 or 1 both
			// read as true and only 0 reads false. The read uses the non-nullable GetInt16, so the
			// flag has no null state.
			get
			{
				return Convert.ToBoolean(base.GetInt16(GruppensummeFieldID));
			}

			set
			{
				// Writes -1 for true rather than 1. A field stored as 1 therefore reads as true
				// and, once assigned back, is stored as -1.
				if (value)
				{
					// The explicit (short) cast keeps the boxed value an Int16, matching what
					// GetInt16 reads back; without it the indexer would receive a boxed int.
					base[GruppensummeFieldID] = (short)(-1);
				}
				else
				{
					// False is stored as 0, the only value the getter maps to false.
					base[GruppensummeFieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// Druckkennzeichen
/// </summary>
		public bool Druckkennzeichen
		{
			// Same flag encoding as Gruppensumme: a stored 5 reads as true, and writing that true
			// back stores -1.
			get
			{
				return Convert.ToBoolean(base.GetInt16(DruckkennzeichenFieldID));
			}

			set
			{
				// Only this setter decides the stored number, so code that writes the field
				// through the indexer directly must also use -1 and 0 to stay consistent.
				if (value)
				{
					base[DruckkennzeichenFieldID] = (short)(-1);
				}
				else
				{
					base[DruckkennzeichenFieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// Art
/// </summary>
		public short? Art
		{
			// Art is read as short? through GetNullableInt16.
			get
			{
				return base.GetNullableInt16(ArtFieldID);
			}

			set
			{
				base[ArtFieldID] = value;
			}
		}

/// <summary>
/// Art (Int16)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public short ArtValue
		{
			// Plain short view of Art, hidden from binding.
			get
			{
				return base.GetInt16(ArtFieldID);
			 }
		}

/// <summary>
/// Ebene
/// </summary>
		public short? Ebene
		{
			// Ebene is a short? field with the same nullable and Value pairing as Seite.
			get
			{
				return base.GetNullableInt16(EbeneFieldID);
			}

			set
			{
				base[EbeneFieldID] = value;
			}
		}

/// <summary>
/// Ebene (Int16)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public short EbeneValue
		{
			// Non-nullable short view of Ebene.
			get
			{
				return base.GetInt16(EbeneFieldID);
			 }
		}

/// <summary>
/// BerichtsperiodePos1
/// </summary>
		public decimal? BerichtsperiodePos1
		{
			// Decimal amount read as decimal?. The nullable property paired with a hidden Value
			// twin repeats for every Pos, Gruppe and Davon amount in blocks 1 to 8.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos1FieldID);
			}

			// A decimal? is boxed; null passes through as a null reference for the field.
			set
			{
				base[BerichtsperiodePos1FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos1 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos1Value
		{
			// Non-nullable read through GetDecimal, usable in arithmetic without null checks. For
			// example, BerichtsperiodePos1Value 150.00 minus VorperiodePos1Value 120.00 gives
			// 30.00, with decimal keeping the two places exactly.
			get
			{
				return base.GetDecimal(BerichtsperiodePos1FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe1
/// </summary>
		public decimal? BerichtsperiodeGruppe1
		{
			// Group amount of block 1 for the Berichtsperiode, decimal? like the Pos amount.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe1FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe1FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe1 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe1Value
		{
			// Hidden decimal view of BerichtsperiodeGruppe1.
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe1FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon1
/// </summary>
		public decimal? BerichtsperiodeDavon1
		{
			// Decimal amount; the similarly named Davon1 flag is a separate short field.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeDavon1FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon1FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon1 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon1Value
		{
			// Non-nullable decimal view of BerichtsperiodeDavon1.
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon1FieldID);
			 }
		}

/// <summary>
/// VorperiodePos1
/// </summary>
		public decimal? VorperiodePos1
		{
			// Vorperiode counterpart of BerichtsperiodePos1, read the same way.
			get
			{
				return base.GetNullableDecimal(VorperiodePos1FieldID);
			}

			set
			{
				base[VorperiodePos1FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos1 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos1Value
		{
			// Hidden decimal view of VorperiodePos1.
			get
			{
				return base.GetDecimal(VorperiodePos1FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe1
/// </summary>
		public decimal? VorperiodeGruppe1
		{
			// Vorperiode group amount of block 1.
			get
			{
				return base.GetNullableDecimal(VorperiodeGruppe1FieldID);
			}

			set
			{
				base[VorperiodeGruppe1FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe1 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe1Value
		{
			// Non-nullable decimal view of VorperiodeGruppe1.
			get
			{
				return base.GetDecimal(VorperiodeGruppe1FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon1
/// </summary>
		public decimal? VorperiodeDavon1
		{
			// Vorperiode counterpart of BerichtsperiodeDavon1.
			get
			{
				return base.GetNullableDecimal(VorperiodeDavon1FieldID);
			}

			set
			{
				base[VorperiodeDavon1FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon1 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon1Value
		{
			// Hidden decimal view of VorperiodeDavon1.
			get
			{
				return base.GetDecimal(VorperiodeDavon1FieldID);
			 }
		}

/// <summary>
/// Vergleich1
/// </summary>
		public float? Vergleich1
		{
			// Read as float? through GetNullableSingle. Unlike the decimal amounts, a float keeps
			// about seven significant digits, so 12345.678 comes back as roughly 12345.68.
			get
			{
				return base.GetNullableSingle(Vergleich1FieldID);
			}

			// The property type is float?, so a double value needs an explicit cast before it can
			// be assigned here.
			set
			{
				base[Vergleich1FieldID] = value;
			}
		}

/// <summary>
/// Vergleich1 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich1Value
		{
			// Non-nullable float through GetSingle; its result for an empty field depends on
			// EntityItem.
			get
			{
				return base.GetSingle(Vergleich1FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg1
/// </summary>
		public string BerichtsperiodeErrorMsg1
		{
			// Text field for the Berichtsperiode side of block 1, read as a nullable string.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg1FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg1FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg1 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg1Value
		{
			// Hidden twin that reads the same message through GetString.
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg1FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg1
/// </summary>
		public string VorperiodeErrorMsg1
		{
			// Vorperiode-side text of block 1, read like the Berichtsperiode one.
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg1FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg1FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg1 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg1Value
		{
			// Hidden GetString view of VorperiodeErrorMsg1.
			get
			{
				return base.GetString(VorperiodeErrorMsg1FieldID);
			 }
		}

/// <summary>
/// Davon1
/// </summary>
		public bool Davon1
		{
			// Block 1 flag, decoded like Gruppensumme: any nonzero short reads as true.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon1FieldID));
			}

			set
			{
				if (value)
				{
					// True is stored as the short -1.
					base[Davon1FieldID] = (short)(-1);
				}
				else
				{
					// False is stored as 0.
					base[Davon1FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// BerichtsperiodePos2
/// </summary>
		public decimal? BerichtsperiodePos2
		{
			// Block 2 begins; each property repeats its block 1 counterpart with the digit 2 in
			// the key.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos2FieldID);
			}

			set
			{
				base[BerichtsperiodePos2FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos2 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos2Value
		{
			// Hidden decimal view of BerichtsperiodePos2.
			get
			{
				return base.GetDecimal(BerichtsperiodePos2FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe2
/// </summary>
		public decimal? BerichtsperiodeGruppe2
		{
			// Group amount of block 2, decimal?.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe2FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe2FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe2 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe2Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe2FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon2
/// </summary>
		public decimal? BerichtsperiodeDavon2
		{
			get
			{
				// Decimal amount of block 2, distinct from the Davon2 flag.
				return base.GetNullableDecimal(BerichtsperiodeDavon2FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon2FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon2 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon2Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon2FieldID);
			 }
		}

/// <summary>
/// VorperiodePos2
/// </summary>
		public decimal? VorperiodePos2
		{
			get
			{
				// Vorperiode amount of block 2.
				return base.GetNullableDecimal(VorperiodePos2FieldID);
			}

			set
			{
				base[VorperiodePos2FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos2 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos2Value
		{
			get
			{
				return base.GetDecimal(VorperiodePos2FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe2
/// </summary>
		public decimal? VorperiodeGruppe2
		{
			get
			{
				// Vorperiode group amount of block 2.
				return base.GetNullableDecimal(VorperiodeGruppe2FieldID);
			}

			set
			{
				base[VorperiodeGruppe2FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe2 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe2Value
		{
			get
			{
				return base.GetDecimal(VorperiodeGruppe2FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon2
/// </summary>
		public decimal? VorperiodeDavon2
		{
			get
			{
				// Vorperiode Davon amount of block 2.
				return base.GetNullableDecimal(VorperiodeDavon2FieldID);
			}

			set
			{
				base[VorperiodeDavon2FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon2 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon2Value
		{
			get
			{
				return base.GetDecimal(VorperiodeDavon2FieldID);
			 }
		}

/// <summary>
/// Vergleich2
/// </summary>
		public float? Vergleich2
		{
			// Float comparison field of block 2, with the same precision limit as Vergleich1.
			get
			{
				return base.GetNullableSingle(Vergleich2FieldID);
			}

			set
			{
				base[Vergleich2FieldID] = value;
			}
		}

/// <summary>
/// Vergleich2 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich2Value
		{
			// Hidden float view through GetSingle.
			get
			{
				return base.GetSingle(Vergleich2FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg2
/// </summary>
		public string BerichtsperiodeErrorMsg2
		{
			// Berichtsperiode message text of block 2.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg2FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg2FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg2 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg2Value
		{
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg2FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg2
/// </summary>
		public string VorperiodeErrorMsg2
		{
			// Vorperiode message text of block 2.
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg2FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg2FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg2 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg2Value
		{
			get
			{
				return base.GetString(VorperiodeErrorMsg2FieldID);
			 }
		}

/// <summary>
/// Davon2
/// </summary>
		public bool Davon2
		{
			// Block 2 flag; a stored 0 is the only value that reads false.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon2FieldID));
			}

			set
			{
				// Maps bool to -1 or 0 as in the other flag setters.
				if (value)
				{
					base[Davon2FieldID] = (short)(-1);
				}
				else
				{
					base[Davon2FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// BerichtsperiodePos3
/// </summary>
		public decimal? BerichtsperiodePos3
		{
			// Block 3 begins with the same ten-field layout.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos3FieldID);
			}

			set
			{
				base[BerichtsperiodePos3FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos3 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos3Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodePos3FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe3
/// </summary>
		public decimal? BerichtsperiodeGruppe3
		{
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe3FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe3FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe3 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe3Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe3FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon3
/// </summary>
		public decimal? BerichtsperiodeDavon3
		{
			// Decimal amount of block 3, distinct from the Davon3 flag.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeDavon3FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon3FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon3 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon3Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon3FieldID);
			 }
		}

/// <summary>
/// VorperiodePos3
/// </summary>
		public decimal? VorperiodePos3
		{
			get
			{
				return base.GetNullableDecimal(VorperiodePos3FieldID);
			}

			set
			{
				base[VorperiodePos3FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos3 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos3Value
		{
			get
			{
				return base.GetDecimal(VorperiodePos3FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe3
/// </summary>
		public decimal? VorperiodeGruppe3
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeGruppe3FieldID);
			}

			set
			{
				base[VorperiodeGruppe3FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe3 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe3Value
		{
			get
			{
				return base.GetDecimal(VorperiodeGruppe3FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon3
/// </summary>
		public decimal? VorperiodeDavon3
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeDavon3FieldID);
			}

			set
			{
				base[VorperiodeDavon3FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon3 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon3Value
		{
			get
			{
				return base.GetDecimal(VorperiodeDavon3FieldID);
			 }
		}

/// <summary>
/// Vergleich3
/// </summary>
		public float? Vergleich3
		{
			// Float field of block 3; compare with a tolerance, since float rounding can make
			// exact equality fail.
			get
			{
				return base.GetNullableSingle(Vergleich3FieldID);
			}

			set
			{
				base[Vergleich3FieldID] = value;
			}
		}

/// <summary>
/// Vergleich3 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich3Value
		{
			get
			{
				return base.GetSingle(Vergleich3FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg3
/// </summary>
		public string BerichtsperiodeErrorMsg3
		{
			// Berichtsperiode message text of block 3.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg3FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg3FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg3 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg3Value
		{
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg3FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg3
/// </summary>
		public string VorperiodeErrorMsg3
		{
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg3FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg3FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg3 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg3Value
		{
			get
			{
				return base.GetString(VorperiodeErrorMsg3FieldID);
			 }
		}

/// <summary>
/// Davon3
/// </summary>
		public bool Davon3
		{
			// Block 3 flag, stored as a short of -1 or 0.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon3FieldID));
			}

			set
			{
				if (value)
				{
					base[Davon3FieldID] = (short)(-1);
				}
				else
				{
					base[Davon3FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// BerichtsperiodePos4
/// </summary>
		public decimal? BerichtsperiodePos4
		{
			// Block 4 begins with the same ten-field layout.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos4FieldID);
			}

			set
			{
				base[BerichtsperiodePos4FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos4 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos4Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodePos4FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe4
/// </summary>
		public decimal? BerichtsperiodeGruppe4
		{
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe4FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe4FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe4 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe4Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe4FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon4
/// </summary>
		public decimal? BerichtsperiodeDavon4
		{
			// Decimal amount of block 4, distinct from the Davon4 flag.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeDavon4FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon4FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon4 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon4Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon4FieldID);
			 }
		}

/// <summary>
/// VorperiodePos4
/// </summary>
		public decimal? VorperiodePos4
		{
			get
			{
				return base.GetNullableDecimal(VorperiodePos4FieldID);
			}

			set
			{
				base[VorperiodePos4FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos4 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos4Value
		{
			get
			{
				return base.GetDecimal(VorperiodePos4FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe4
/// </summary>
		public decimal? VorperiodeGruppe4
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeGruppe4FieldID);
			}

			set
			{
				base[VorperiodeGruppe4FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe4 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe4Value
		{
			get
			{
				return base.GetDecimal(VorperiodeGruppe4FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon4
/// </summary>
		public decimal? VorperiodeDavon4
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeDavon4FieldID);
			}

			set
			{
				base[VorperiodeDavon4FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon4 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon4Value
		{
			get
			{
				return base.GetDecimal(VorperiodeDavon4FieldID);
			 }
		}

/// <summary>
/// Vergleich4
/// </summary>
		public float? Vergleich4
		{
			// Float field of block 4, read through GetNullableSingle.
			get
			{
				return base.GetNullableSingle(Vergleich4FieldID);
			}

			set
			{
				base[Vergleich4FieldID] = value;
			}
		}

/// <summary>
/// Vergleich4 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich4Value
		{
			get
			{
				return base.GetSingle(Vergleich4FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg4
/// </summary>
		public string BerichtsperiodeErrorMsg4
		{
			// Berichtsperiode message text of block 4.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg4FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg4FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg4 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg4Value
		{
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg4FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg4
/// </summary>
		public string VorperiodeErrorMsg4
		{
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg4FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg4FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg4 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg4Value
		{
			get
			{
				return base.GetString(VorperiodeErrorMsg4FieldID);
			 }
		}

/// <summary>
/// Davon4
/// </summary>
		public bool Davon4
		{
			// Block 4 flag, decoded with Convert.ToBoolean.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon4FieldID));
			}

			set
			{
				if (value)
				{
					base[Davon4FieldID] = (short)(-1);
				}
				else
				{
					base[Davon4FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// BerichtsperiodePos5
/// </summary>
		public decimal? BerichtsperiodePos5
		{
			// Block 5 begins with the same ten-field layout.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos5FieldID);
			}

			set
			{
				base[BerichtsperiodePos5FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos5 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos5Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodePos5FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe5
/// </summary>
		public decimal? BerichtsperiodeGruppe5
		{
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe5FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe5FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe5 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe5Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe5FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon5
/// </summary>
		public decimal? BerichtsperiodeDavon5
		{
			// Decimal amount of block 5, distinct from the Davon5 flag.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeDavon5FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon5FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon5 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon5Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon5FieldID);
			 }
		}

/// <summary>
/// VorperiodePos5
/// </summary>
		public decimal? VorperiodePos5
		{
			get
			{
				return base.GetNullableDecimal(VorperiodePos5FieldID);
			}

			set
			{
				base[VorperiodePos5FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos5 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos5Value
		{
			get
			{
				return base.GetDecimal(VorperiodePos5FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe5
/// </summary>
		public decimal? VorperiodeGruppe5
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeGruppe5FieldID);
			}

			set
			{
				base[VorperiodeGruppe5FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe5 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe5Value
		{
			get
			{
				return base.GetDecimal(VorperiodeGruppe5FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon5
/// </summary>
		public decimal? VorperiodeDavon5
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeDavon5FieldID);
			}

			set
			{
				base[VorperiodeDavon5FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon5 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon5Value
		{
			get
			{
				return base.GetDecimal(VorperiodeDavon5FieldID);
			 }
		}

/// <summary>
/// Vergleich5
/// </summary>
		public float? Vergleich5
		{
			// Float field of block 5.
			get
			{
				return base.GetNullableSingle(Vergleich5FieldID);
			}

			set
			{
				base[Vergleich5FieldID] = value;
			}
		}

/// <summary>
/// Vergleich5 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich5Value
		{
			get
			{
				return base.GetSingle(Vergleich5FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg5
/// </summary>
		public string BerichtsperiodeErrorMsg5
		{
			// Berichtsperiode message text of block 5.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg5FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg5FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg5 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg5Value
		{
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg5FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg5
/// </summary>
		public string VorperiodeErrorMsg5
		{
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg5FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg5FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg5 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg5Value
		{
			get
			{
				return base.GetString(VorperiodeErrorMsg5FieldID);
			 }
		}

/// <summary>
/// Davon5
/// </summary>
		public bool Davon5
		{
			// Block 5 flag; writing true stores -1.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon5FieldID));
			}

			set
			{
				if (value)
				{
					base[Davon5FieldID] = (short)(-1);
				}
				else
				{
					base[Davon5FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// BerichtsperiodePos6
/// </summary>
		public decimal? BerichtsperiodePos6
		{
			// Block 6 begins with the same ten-field layout.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos6FieldID);
			}

			set
			{
				base[BerichtsperiodePos6FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos6 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos6Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodePos6FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe6
/// </summary>
		public decimal? BerichtsperiodeGruppe6
		{
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe6FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe6FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe6 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe6Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe6FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon6
/// </summary>
		public decimal? BerichtsperiodeDavon6
		{
			// Decimal amount of block 6, distinct from the Davon6 flag.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeDavon6FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon6FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon6 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon6Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon6FieldID);
			 }
		}

/// <summary>
/// VorperiodePos6
/// </summary>
		public decimal? VorperiodePos6
		{
			get
			{
				return base.GetNullableDecimal(VorperiodePos6FieldID);
			}

			set
			{
				base[VorperiodePos6FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos6 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos6Value
		{
			get
			{
				return base.GetDecimal(VorperiodePos6FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe6
/// </summary>
		public decimal? VorperiodeGruppe6
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeGruppe6FieldID);
			}

			set
			{
				base[VorperiodeGruppe6FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe6 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe6Value
		{
			get
			{
				return base.GetDecimal(VorperiodeGruppe6FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon6
/// </summary>
		public decimal? VorperiodeDavon6
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeDavon6FieldID);
			}

			set
			{
				base[VorperiodeDavon6FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon6 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon6Value
		{
			get
			{
				return base.GetDecimal(VorperiodeDavon6FieldID);
			 }
		}

/// <summary>
/// Vergleich6
/// </summary>
		public float? Vergleich6
		{
			// Float field of block 6.
			get
			{
				return base.GetNullableSingle(Vergleich6FieldID);
			}

			set
			{
				base[Vergleich6FieldID] = value;
			}
		}

/// <summary>
/// Vergleich6 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich6Value
		{
			get
			{
				return base.GetSingle(Vergleich6FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg6
/// </summary>
		public string BerichtsperiodeErrorMsg6
		{
			// Berichtsperiode message text of block 6.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg6FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg6FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg6 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg6Value
		{
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg6FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg6
/// </summary>
		public string VorperiodeErrorMsg6
		{
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg6FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg6FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg6 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg6Value
		{
			get
			{
				return base.GetString(VorperiodeErrorMsg6FieldID);
			 }
		}

/// <summary>
/// Davon6
/// </summary>
		public bool Davon6
		{
			// Block 6 flag, short-backed like the others.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon6FieldID));
			}

			set
			{
				if (value)
				{
					base[Davon6FieldID] = (short)(-1);
				}
				else
				{
					base[Davon6FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// BerichtsperiodePos7
/// </summary>
		public decimal? BerichtsperiodePos7
		{
			// Block 7 begins with the same ten-field layout.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos7FieldID);
			}

			set
			{
				base[BerichtsperiodePos7FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos7 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos7Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodePos7FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe7
/// </summary>
		public decimal? BerichtsperiodeGruppe7
		{
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe7FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe7FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe7 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe7Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe7FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon7
/// </summary>
		public decimal? BerichtsperiodeDavon7
		{
			// Decimal amount of block 7, distinct from the Davon7 flag.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeDavon7FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon7FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon7 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon7Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon7FieldID);
			 }
		}

/// <summary>
/// VorperiodePos7
/// </summary>
		public decimal? VorperiodePos7
		{
			get
			{
				return base.GetNullableDecimal(VorperiodePos7FieldID);
			}

			set
			{
				base[VorperiodePos7FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos7 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos7Value
		{
			get
			{
				return base.GetDecimal(VorperiodePos7FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe7
/// </summary>
		public decimal? VorperiodeGruppe7
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeGruppe7FieldID);
			}

			set
			{
				base[VorperiodeGruppe7FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe7 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe7Value
		{
			get
			{
				return base.GetDecimal(VorperiodeGruppe7FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon7
/// </summary>
		public decimal? VorperiodeDavon7
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeDavon7FieldID);
			}

			set
			{
				base[VorperiodeDavon7FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon7 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon7Value
		{
			get
			{
				return base.GetDecimal(VorperiodeDavon7FieldID);
			 }
		}

/// <summary>
/// Vergleich7
/// </summary>
		public float? Vergleich7
		{
			// Float field of block 7.
			get
			{
				return base.GetNullableSingle(Vergleich7FieldID);
			}

			set
			{
				base[Vergleich7FieldID] = value;
			}
		}

/// <summary>
/// Vergleich7 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich7Value
		{
			get
			{
				return base.GetSingle(Vergleich7FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg7
/// </summary>
		public string BerichtsperiodeErrorMsg7
		{
			// Berichtsperiode message text of block 7.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg7FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg7FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg7 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg7Value
		{
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg7FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg7
/// </summary>
		public string VorperiodeErrorMsg7
		{
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg7FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg7FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg7 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg7Value
		{
			get
			{
				return base.GetString(VorperiodeErrorMsg7FieldID);
			 }
		}

/// <summary>
/// Davon7
/// </summary>
		public bool Davon7
		{
			// Block 7 flag; a stored 1 reads as true just like -1.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon7FieldID));
			}

			set
			{
				if (value)
				{
					base[Davon7FieldID] = (short)(-1);
				}
				else
				{
					base[Davon7FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// BerichtsperiodePos8
/// </summary>
		public decimal? BerichtsperiodePos8
		{
			// Block 8 begins, the last block of the layout.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodePos8FieldID);
			}

			set
			{
				base[BerichtsperiodePos8FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodePos8 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodePos8Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodePos8FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeGruppe8
/// </summary>
		public decimal? BerichtsperiodeGruppe8
		{
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeGruppe8FieldID);
			}

			set
			{
				base[BerichtsperiodeGruppe8FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeGruppe8 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeGruppe8Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeGruppe8FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeDavon8
/// </summary>
		public decimal? BerichtsperiodeDavon8
		{
			// Decimal amount of block 8, distinct from the Davon8 flag.
			get
			{
				return base.GetNullableDecimal(BerichtsperiodeDavon8FieldID);
			}

			set
			{
				base[BerichtsperiodeDavon8FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeDavon8 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BerichtsperiodeDavon8Value
		{
			get
			{
				return base.GetDecimal(BerichtsperiodeDavon8FieldID);
			 }
		}

/// <summary>
/// VorperiodePos8
/// </summary>
		public decimal? VorperiodePos8
		{
			get
			{
				return base.GetNullableDecimal(VorperiodePos8FieldID);
			}

			set
			{
				base[VorperiodePos8FieldID] = value;
			}
		}

/// <summary>
/// VorperiodePos8 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodePos8Value
		{
			get
			{
				return base.GetDecimal(VorperiodePos8FieldID);
			 }
		}

/// <summary>
/// VorperiodeGruppe8
/// </summary>
		public decimal? VorperiodeGruppe8
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeGruppe8FieldID);
			}

			set
			{
				base[VorperiodeGruppe8FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeGruppe8 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeGruppe8Value
		{
			get
			{
				return base.GetDecimal(VorperiodeGruppe8FieldID);
			 }
		}

/// <summary>
/// VorperiodeDavon8
/// </summary>
		public decimal? VorperiodeDavon8
		{
			get
			{
				return base.GetNullableDecimal(VorperiodeDavon8FieldID);
			}

			set
			{
				base[VorperiodeDavon8FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeDavon8 (Decimal)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal VorperiodeDavon8Value
		{
			get
			{
				return base.GetDecimal(VorperiodeDavon8FieldID);
			 }
		}

/// <summary>
/// Vergleich8
/// </summary>
		public float? Vergleich8
		{
			// Float field of block 8.
			get
			{
				return base.GetNullableSingle(Vergleich8FieldID);
			}

			set
			{
				base[Vergleich8FieldID] = value;
			}
		}

/// <summary>
/// Vergleich8 (Float)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public float Vergleich8Value
		{
			get
			{
				return base.GetSingle(Vergleich8FieldID);
			 }
		}

/// <summary>
/// BerichtsperiodeErrorMsg8
/// </summary>
		public string BerichtsperiodeErrorMsg8
		{
			// Berichtsperiode message text of block 8.
			get
			{
				return (string)base.GetNullableString(BerichtsperiodeErrorMsg8FieldID);
			}

			set
			{
				base[BerichtsperiodeErrorMsg8FieldID] = value;
			}
		}

/// <summary>
/// BerichtsperiodeErrorMsg8 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string BerichtsperiodeErrorMsg8Value
		{
			get
			{
				return base.GetString(BerichtsperiodeErrorMsg8FieldID);
			 }
		}

/// <summary>
/// VorperiodeErrorMsg8
/// </summary>
		public string VorperiodeErrorMsg8
		{
			// Vorperiode message text of block 8.
			get
			{
				return (string)base.GetNullableString(VorperiodeErrorMsg8FieldID);
			}

			set
			{
				base[VorperiodeErrorMsg8FieldID] = value;
			}
		}

/// <summary>
/// VorperiodeErrorMsg8 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string VorperiodeErrorMsg8Value
		{
			get
			{
				return base.GetString(VorperiodeErrorMsg8FieldID);
			 }
		}

/// <summary>
/// Davon8
/// </summary>
		public bool Davon8
		{
			// Block 8 flag, the last of the ten flag properties in this class.
			get
			{
				return Convert.ToBoolean(base.GetInt16(Davon8FieldID));
			}

			set
			{
				// True becomes -1 and false becomes 0, as in every flag setter here.
				if (value)
				{
					base[Davon8FieldID] = (short)(-1);
				}
				else
				{
					base[Davon8FieldID] = (short)(0);
				}
			}
		}

/// <summary>
/// DavonWert1
/// </summary>
		public string DavonWert1
		{
			// Text field numbered like block 1, stored as a string rather than the decimal used by
			// the Davon amounts.
			get
			{
				return (string)base.GetNullableString(DavonWert1FieldID);
			}

			set
			{
				base[DavonWert1FieldID] = value;
			}
		}

/// <summary>
/// DavonWert1 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert1Value
		{
			// Hidden GetString view of DavonWert1.
			get
			{
				return base.GetString(DavonWert1FieldID);
			 }
		}

/// <summary>
/// DavonWert2
/// </summary>
		public string DavonWert2
		{
			// Text field numbered like block 2.
			get
			{
				return (string)base.GetNullableString(DavonWert2FieldID);
			}

			set
			{
				base[DavonWert2FieldID] = value;
			}
		}

/// <summary>
/// DavonWert2 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert2Value
		{
			get
			{
				return base.GetString(DavonWert2FieldID);
			 }
		}

/// <summary>
/// DavonWert3
/// </summary>
		public string DavonWert3
		{
			// Text field numbered like block 3.
			get
			{
				return (string)base.GetNullableString(DavonWert3FieldID);
			}

			set
			{
				base[DavonWert3FieldID] = value;
			}
		}

/// <summary>
/// DavonWert3 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert3Value
		{
			get
			{
				return base.GetString(DavonWert3FieldID);
			 }
		}

/// <summary>
/// DavonWert4
/// </summary>
		public string DavonWert4
		{
			// Text field numbered like block 4.
			get
			{
				return (string)base.GetNullableString(DavonWert4FieldID);
			}

			set
			{
				base[DavonWert4FieldID] = value;
			}
		}

/// <summary>
/// DavonWert4 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert4Value
		{
			get
			{
				return base.GetString(DavonWert4FieldID);
			 }
		}

/// <summary>
/// DavonWert5
/// </summary>
		public string DavonWert5
		{
			// Text field numbered like block 5.
			get
			{
				return (string)base.GetNullableString(DavonWert5FieldID);
			}

			set
			{
				base[DavonWert5FieldID] = value;
			}
		}

/// <summary>
/// DavonWert5 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert5Value
		{
			get
			{
				return base.GetString(DavonWert5FieldID);
			 }
		}

/// <summary>
/// DavonWert6
/// </summary>
		public string DavonWert6
		{
			// Text field numbered like block 6.
			get
			{
				return (string)base.GetNullableString(DavonWert6FieldID);
			}

			set
			{
				base[DavonWert6FieldID] = value;
			}
		}

/// <summary>
/// DavonWert6 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert6Value
		{
			get
			{
				return base.GetString(DavonWert6FieldID);
			 }
		}

/// <summary>
/// DavonWert7
/// </summary>
		public string DavonWert7
		{
			// Text field numbered like block 7.
			get
			{
				return (string)base.GetNullableString(DavonWert7FieldID);
			}

			set
			{
				base[DavonWert7FieldID] = value;
			}
		}

/// <summary>
/// DavonWert7 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert7Value
		{
			get
			{
				return base.GetString(DavonWert7FieldID);
			 }
		}

/// <summary>
/// DavonWert8
/// </summary>
		public string DavonWert8
		{
			// Text field numbered like block 8, the last DavonWert key.
			get
			{
				return (string)base.GetNullableString(DavonWert8FieldID);
			}

			set
			{
				base[DavonWert8FieldID] = value;
			}
		}

/// <summary>
/// DavonWert8 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string DavonWert8Value
		{
			get
			{
				return base.GetString(DavonWert8FieldID);
			 }
		}

/// <summary>
/// KostenstellenText1
/// </summary>
		public string KostenstellenText1
		{
			// First of the four KostenstellenText fields, read as a nullable string.
			get
			{
				return (string)base.GetNullableString(KostenstellenText1FieldID);
			}

			set
			{
				base[KostenstellenText1FieldID] = value;
			}
		}

/// <summary>
/// KostenstellenText1 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostenstellenText1Value
		{
			// Hidden twin that reads KostenstellenText1 through GetString.
			get
			{
				return base.GetString(KostenstellenText1FieldID);
			 }
		}

/// <summary>
/// KostenstellenText2
/// </summary>
		public string KostenstellenText2
		{
			// Second text field of the series.
			get
			{
				return (string)base.GetNullableString(KostenstellenText2FieldID);
			}

			set
			{
				base[KostenstellenText2FieldID] = value;
			}
		}

/// <summary>
/// KostenstellenText2 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostenstellenText2Value
		{
			get
			{
				return base.GetString(KostenstellenText2FieldID);
			 }
		}

/// <summary>
/// KostenstellenText3
/// </summary>
		public string KostenstellenText3
		{
			// Third text field of the series.
			get
			{
				return (string)base.GetNullableString(KostenstellenText3FieldID);
			}

			set
			{
				base[KostenstellenText3FieldID] = value;
			}
		}

/// <summary>
/// KostenstellenText3 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostenstellenText3Value
		{
			get
			{
				return base.GetString(KostenstellenText3FieldID);
			 }
		}

/// <summary>
/// KostenstellenText4
/// </summary>
		public string KostenstellenText4
		{
			// Fourth and last numbered text field of the series.
			get
			{
				return (string)base.GetNullableString(KostenstellenText4FieldID);
			}

			set
			{
				base[KostenstellenText4FieldID] = value;
			}
		}

/// <summary>
/// KostenstellenText4 (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostenstellenText4Value
		{
			get
			{
				return base.GetString(KostenstellenText4FieldID);
			 }
		}

/// <summary>
/// KostenstelleUeberschrift
/// </summary>
		public string KostenstelleUeberschrift
		{
			// Unnumbered text field read like the four texts above it.
			get
			{
				return (string)base.GetNullableString(KostenstelleUeberschriftFieldID);
			}

			set
			{
				base[KostenstelleUeberschriftFieldID] = value;
			}
		}

/// <summary>
/// KostenstelleUeberschrift (String)
/// </summary>
[HiddenForDataBinding()]
		[Browsable(false)]
		public string KostenstelleUeberschriftValue
		{
			// Hidden GetString view of KostenstelleUeberschrift.
			get
			{
				return base.GetString(KostenstelleUeberschriftFieldID);
			 }
		}

/// <summary>
/// Timestamp
/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Read through GetBytes with no nullable wrapper, so whatever GetBytes returns for an
			// empty field reaches the caller unchanged.
			get
			{
				return base.GetBytes(TimestampFieldID);
			}

			// Stores the array reference given. This property has no Value twin; the attributes on
			// it hide it from binding instead.
			set
			{
				base[TimestampFieldID] = value;
			}
		}

		public override Type EntityType
		{
			// Overrides the base member with the concrete type. Because it returns
			// typeof(TempBilanzItem) rather than GetType(), an instance of a subclass would report
			// this type unless the subclass overrides again.
			get
			{
				return typeof(TempBilanzItem);
			}
		}

		public static TempBilanzItem Create(IEntityAdapter adapter, int connID, int iD, int colID, int bericht)
		{
			// Builds a new instance with only the key set and attaches the adapter through the
			// object initializer, which runs after the constructor. Nothing is read from or
			// written to the store here.
			return new TempBilanzItem(connID, iD, colID, bericht) {Adapter = adapter};
		}

		public static TempBilanzItem Fetch(IEntityAdapter adapter, int connID, int iD, int colID, int bericht)
		{
			// Defaults uncommittedSnapshot to false, so a caller passing only the key gets the
			// adapter's normal read mode.
			return TempBilanzItem.Fetch(adapter, connID, iD, colID, bericht, false);
		}

		public static TempBilanzItem Fetch(IEntityAdapter adapter, int connID, int iD, int colID, int bericht, bool uncommittedSnapshot)
		{
			// Builds the filter with one clause parameter per key part, keyed by the same
			// constants the properties use.
			QueryParameterList parameters = new QueryParameterList();
			// The flag travels inside the parameter list; the adapter decides what an uncommitted
			// snapshot read means.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Parameters are added in key order. For example, Fetch(adapter, 3, 10, 2, 7) adds
			// ConnID=3, ID=10, colID=2 and Bericht=7.
			parameters.AddClauseParameter(TempBilanzItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempBilanzItem.IDFieldID, iD);
			parameters.AddClauseParameter(TempBilanzItem.colIDFieldID, colID);
			parameters.AddClauseParameter(TempBilanzItem.BerichtFieldID, bericht);
			// Delegates to the general overload, so key-based and custom-filter fetches share one
			// path to the adapter.
			return TempBilanzItem.Fetch(adapter, parameters);
		}

		public static TempBilanzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter runs the query and the result is cast to TempBilanzItem. What comes back
			// when no row matches is decided by the adapter.
			return (TempBilanzItem)adapter.Fetch<TempBilanzItem>(parameters);
		}

        public static bool Delete(IEntityAdapter adapter, int connID, int iD, int colID, int bericht)
        {
			// A key-only instance addresses the row. Its other fields stay unset, and Adapter is
			// not assigned because the adapter is passed to TryDelete directly.
			var item = new TempBilanzItem(connID, iD, colID, bericht);
            // The outcome is read from the result object rather than from an exception handled
            // here.
            var result = adapter.TryDelete(item);
            // Only the success flag reaches the caller; any other detail in the result is dropped.
            return result.IsSucceeded;
        }

        /// <summary>
        /// Does nothing for this type; a child entity passed in by the base class is ignored.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
