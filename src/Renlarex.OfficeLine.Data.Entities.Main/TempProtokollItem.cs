/*
 * Maps one record's columns onto the base EntityItem's field store. Every property reads through a
 * typed base getter and writes through the base indexer, both keyed by the FieldID constants, so
 * each constant and its property must stay in step. Most columns come in pairs: a nullable,
 * settable property and a read-only ...Value twin that uses the non-nullable getter. The static
 * Create, Fetch and Delete methods hand the work to an IEntityAdapter, and the Fetch overloads
 * funnel into one adapter call.
 */
using System;
using System.ComponentModel;
using System.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TempProtokollItem : EntityItem
	{
		/// <summary>
		/// Keys for every base getter and indexer write in this class, and ID also serves as the
		/// clause name in Fetch; changing a string changes which stored field a property reads and
		/// writes.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string ConnIDFieldID = "ConnID";
		public const string ProtokollTypFieldID = "ProtokollTyp";
		public const string BelegIDFieldID = "BelegID";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string BelegjahrFieldID = "Belegjahr";
		public const string BelegartFieldID = "Belegart";
		public const string KtoFieldID = "Kto";
		public const string MatchcodeFieldID = "Matchcode";
		public const string WkzFieldID = "Wkz";
		public const string FehlerIDFieldID = "FehlerID";
		public const string FehlerTextFieldID = "FehlerText";
		public const string StatusKzFieldID = "StatusKz";
		public const string Anzahl1FieldID = "Anzahl1";
		public const string Anzahl2FieldID = "Anzahl2";
		public const string BetragFieldID = "Betrag";
		public const string Betrag2FieldID = "Betrag2";
		public const string Betrag3FieldID = "Betrag3";
		public const string Betrag4FieldID = "Betrag4";
		public const string Betrag5FieldID = "Betrag5";
		public const string Betrag6FieldID = "Betrag6";
		public const string Betrag7FieldID = "Betrag7";
		public const string Text1FieldID = "Text1";
		public const string Text2FieldID = "Text2";
		public const string Text3FieldID = "Text3";
		public const string Text4FieldID = "Text4";
		public const string Text5FieldID = "Text5";
		public const string Text6FieldID = "Text6";
		public const string Text7FieldID = "Text7";
		public const string Text8FieldID = "Text8";
		public const string Datum1FieldID = "Datum1";
		public const string Datum2FieldID = "Datum2";
		public const string Datum3FieldID = "Datum3";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Leaves every field unset and Adapter unassigned; Create is the path that also binds an
		/// adapter.
		/// </summary>
		public TempProtokollItem()
		{
		}

		/// <summary>
		/// Copies source's field state through base.Clone instead of property by property, so
		/// adding a column needs no change here.
		/// </summary>
		public TempProtokollItem(TempProtokollItem source)
		{
			base.Clone(source);
		}

		/// <summary>
		/// Key used by Fetch and Delete; the setter writes through the same indexer as every other
		/// column.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int ID
		{
			get
			{
				return base.GetInt32(IDFieldID);
			}
			set
			{
				base[IDFieldID] = value;
			}
		}
		/// <summary>
		/// Non-nullable like ID: read with GetInt32 and has no ...Value twin.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int ConnID
		{
			get
			{
				return base.GetInt32(ConnIDFieldID);
			}
			set
			{
				base[ConnIDFieldID] = value;
			}
		}
		/// <summary>
		/// Nullable view of the column: reads with GetNullableInt32, and assigning null hands a
		/// null to the indexer.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int? ProtokollTyp
		{
			get
			{
				return base.GetNullableInt32(ProtokollTypFieldID);
			}
			set
			{
				base[ProtokollTypFieldID] = value;
			}
		}
		/// <summary>
		/// Read-only twin of ProtokollTyp that uses GetInt32 instead of the nullable getter;
		/// Browsable(false) keeps it out of property grids, so designers show only the nullable
		/// property.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int ProtokollTypValue
		{
			get
			{
				return base.GetInt32(ProtokollTypFieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int? BelegID
		{
			get
			{
				return base.GetNullableInt32(BelegIDFieldID);
			}
			set
			{
				base[BelegIDFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int BelegIDValue
		{
			get
			{
				return base.GetInt32(BelegIDFieldID);
			}
		}
		/// <summary>
		/// String columns follow the same split: GetNullableString backs the settable property and
		/// GetString backs the read-only twin.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Belegnummer
		{
			get
			{
				return base.GetNullableString(BelegnummerFieldID);
			}
			set
			{
				base[BelegnummerFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BelegnummerValue
		{
			get
			{
				return base.GetString(BelegnummerFieldID);
			}
		}
		/// <summary>
		/// Dates use the same pair with GetNullableDateTime and GetDateTime; the setter passes the
		/// value to the indexer unchanged, time part included.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public DateTime? Belegdatum
		{
			get
			{
				return base.GetNullableDateTime(BelegdatumFieldID);
			}
			set
			{
				base[BelegdatumFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get
			{
				return base.GetDateTime(BelegdatumFieldID);
			}
		}
		/// <summary>
		/// Held as short, so the setter accepts values only up to 32767, and both reads go through
		/// the Int16 getters, not the Int32 ones.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public short? Belegjahr
		{
			get
			{
				return base.GetNullableInt16(BelegjahrFieldID);
			}
			set
			{
				base[BelegjahrFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short BelegjahrValue
		{
			get
			{
				return base.GetInt16(BelegjahrFieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Belegart
		{
			get
			{
				return base.GetNullableString(BelegartFieldID);
			}
			set
			{
				base[BelegartFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BelegartValue
		{
			get
			{
				return base.GetString(BelegartFieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Kto
		{
			get
			{
				return base.GetNullableString(KtoFieldID);
			}
			set
			{
				base[KtoFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KtoValue
		{
			get
			{
				return base.GetString(KtoFieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Matchcode
		{
			get
			{
				return base.GetNullableString(MatchcodeFieldID);
			}
			set
			{
				base[MatchcodeFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get
			{
				return base.GetString(MatchcodeFieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Wkz
		{
			get
			{
				return base.GetNullableString(WkzFieldID);
			}
			set
			{
				base[WkzFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string WkzValue
		{
			get
			{
				return base.GetString(WkzFieldID);
			}
		}
		/// <summary>
		/// FehlerID and FehlerText are independent columns: setting one neither sets nor clears the
		/// other.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int? FehlerID
		{
			get
			{
				return base.GetNullableInt32(FehlerIDFieldID);
			}
			set
			{
				base[FehlerIDFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int FehlerIDValue
		{
			get
			{
				return base.GetInt32(FehlerIDFieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string FehlerText
		{
			get
			{
				return base.GetNullableString(FehlerTextFieldID);
			}
			set
			{
				base[FehlerTextFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string FehlerTextValue
		{
			get
			{
				return base.GetString(FehlerTextFieldID);
			}
		}
		/// <summary>
		/// Stored as a short, not a bool, and read through Convert.ToBoolean, so any nonzero value
		/// reads true. Example: a stored 1 reads true, and writing that true back stores -1. There
		/// is no nullable form, so this property cannot write a null.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public bool StatusKz
		{
			get
			{
				return Convert.ToBoolean(base.GetInt16(StatusKzFieldID));
			}
			set
			{
				// True is written as -1 and false as 0; the (short) casts make the indexer receive
				// an Int16 rather than an int, matching the GetInt16 read.
				if (value == true)
					base[StatusKzFieldID] = (short)-1;
				else
					base[StatusKzFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Anzahl1 and Anzahl2 are separate Int32 columns with the usual nullable and Value pair;
		/// no relation between them is enforced here.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int? Anzahl1
		{
			get
			{
				return base.GetNullableInt32(Anzahl1FieldID);
			}
			set
			{
				base[Anzahl1FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int Anzahl1Value
		{
			get
			{
				return base.GetInt32(Anzahl1FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public int? Anzahl2
		{
			get
			{
				return base.GetNullableInt32(Anzahl2FieldID);
			}
			set
			{
				base[Anzahl2FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int Anzahl2Value
		{
			get
			{
				return base.GetInt32(Anzahl2FieldID);
			}
		}
		/// <summary>
		/// Amounts use decimal, so values keep exact base-10 digits in memory; Betrag through
		/// Betrag7 share this pattern, and nothing here ties them together, such as a sum.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public decimal? Betrag
		{
			get
			{
				return base.GetNullableDecimal(BetragFieldID);
			}
			set
			{
				base[BetragFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal BetragValue
		{
			get
			{
				return base.GetDecimal(BetragFieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public decimal? Betrag2
		{
			get
			{
				return base.GetNullableDecimal(Betrag2FieldID);
			}
			set
			{
				base[Betrag2FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal Betrag2Value
		{
			get
			{
				return base.GetDecimal(Betrag2FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public decimal? Betrag3
		{
			get
			{
				return base.GetNullableDecimal(Betrag3FieldID);
			}
			set
			{
				base[Betrag3FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal Betrag3Value
		{
			get
			{
				return base.GetDecimal(Betrag3FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public decimal? Betrag4
		{
			get
			{
				return base.GetNullableDecimal(Betrag4FieldID);
			}
			set
			{
				base[Betrag4FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal Betrag4Value
		{
			get
			{
				return base.GetDecimal(Betrag4FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public decimal? Betrag5
		{
			get
			{
				return base.GetNullableDecimal(Betrag5FieldID);
			}
			set
			{
				base[Betrag5FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal Betrag5Value
		{
			get
			{
				return base.GetDecimal(Betrag5FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public decimal? Betrag6
		{
			get
			{
				return base.GetNullableDecimal(Betrag6FieldID);
			}
			set
			{
				base[Betrag6FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal Betrag6Value
		{
			get
			{
				return base.GetDecimal(Betrag6FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public decimal? Betrag7
		{
			get
			{
				return base.GetNullableDecimal(Betrag7FieldID);
			}
			set
			{
				base[Betrag7FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal Betrag7Value
		{
			get
			{
				return base.GetDecimal(Betrag7FieldID);
			}
		}
		/// <summary>
		/// Text1 to Text8 are free string slots; this class applies no length or content check
		/// before writing to the indexer.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text1
		{
			get
			{
				return base.GetNullableString(Text1FieldID);
			}
			set
			{
				base[Text1FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text1Value
		{
			get
			{
				return base.GetString(Text1FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text2
		{
			get
			{
				return base.GetNullableString(Text2FieldID);
			}
			set
			{
				base[Text2FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text2Value
		{
			get
			{
				return base.GetString(Text2FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text3
		{
			get
			{
				return base.GetNullableString(Text3FieldID);
			}
			set
			{
				base[Text3FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text3Value
		{
			get
			{
				return base.GetString(Text3FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text4
		{
			get
			{
				return base.GetNullableString(Text4FieldID);
			}
			set
			{
				base[Text4FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text4Value
		{
			get
			{
				return base.GetString(Text4FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text5
		{
			get
			{
				return base.GetNullableString(Text5FieldID);
			}
			set
			{
				base[Text5FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text5Value
		{
			get
			{
				return base.GetString(Text5FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text6
		{
			get
			{
				return base.GetNullableString(Text6FieldID);
			}
			set
			{
				base[Text6FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text6Value
		{
			get
			{
				return base.GetString(Text6FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text7
		{
			get
			{
				return base.GetNullableString(Text7FieldID);
			}
			set
			{
				base[Text7FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text7Value
		{
			get
			{
				return base.GetString(Text7FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public string Text8
		{
			get
			{
				return base.GetNullableString(Text8FieldID);
			}
			set
			{
				base[Text8FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string Text8Value
		{
			get
			{
				return base.GetString(Text8FieldID);
			}
		}
		/// <summary>
		/// Datum1 to Datum3 repeat the Belegdatum pattern; each Value twin has no setter, so
		/// updates go through the nullable property.
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public DateTime? Datum1
		{
			get
			{
				return base.GetNullableDateTime(Datum1FieldID);
			}
			set
			{
				base[Datum1FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime Datum1Value
		{
			get
			{
				return base.GetDateTime(Datum1FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public DateTime? Datum2
		{
			get
			{
				return base.GetNullableDateTime(Datum2FieldID);
			}
			set
			{
				base[Datum2FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime Datum2Value
		{
			get
			{
				return base.GetDateTime(Datum2FieldID);
			}
		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")]
		public DateTime? Datum3
		{
			get
			{
				return base.GetNullableDateTime(Datum3FieldID);
			}
			set
			{
				base[Datum3FieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime Datum3Value
		{
			get
			{
				return base.GetDateTime(Datum3FieldID);
			}
		}
		/// <summary>
		/// Raw bytes read with GetBytes and hidden from property grids; it has no nullable twin and
		/// plays no part in Fetch or Delete here.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Reports this concrete type to the base class; TempProtokollSet returns the same type,
		/// which ties the set to this item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempProtokollItem);
			}
		}

		#region Create
		/// <summary>
		/// Binds the new, empty item to adapter through the object initializer; the default
		/// constructor alone leaves Adapter unset, so use this rather than new when the item must
		/// carry an adapter.
		/// </summary>
		public static TempProtokollItem Create(IEntityAdapter adapter)
		{
			return new TempProtokollItem { Adapter = adapter };
		}
		#endregion

		#region Fetch
		/// <summary>
		/// Shortcut for a committed read: forwards false for uncommittedSnapshot.
		/// </summary>
		public static TempProtokollItem Fetch(IEntityAdapter adapter, int iD)
		{
			return TempProtokollItem.Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Builds a one-clause query on ID, with uncommittedSnapshot copied onto the parameter list
		/// first. Example: Fetch(adapter, 42) becomes a query with UncommittedSnapshot false and a
		/// single clause ID = 42.
		/// </summary>
		public static TempProtokollItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, iD);
			return TempProtokollItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Single point where the adapter is called for this type; callers with their own
		/// QueryParameterList can add other clauses, and the generic argument fixes the result
		/// type.
		/// </summary>
		public static TempProtokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempProtokollItem>(parameters);
		}
		#endregion

		#region Delete
		/// <summary>
		/// Deletes by key without loading the row: a throwaway item carries only ID, and the
		/// adapter's result is reduced to its IsSucceeded flag, so callers see true or false but
		/// not the reason.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			TempProtokollItem item = new TempProtokollItem();
			item.ID = iD;
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		/// <summary>
		/// Left empty, so passing a child entity to this hook changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
