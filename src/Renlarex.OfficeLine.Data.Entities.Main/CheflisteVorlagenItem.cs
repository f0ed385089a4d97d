/*
 * Maps one CheflisteVorlagen row, keyed by Vorlagenname, Mandant, Reihenfolge and Typ, to a typed
 * object whose properties read and write a field store through the FieldID constants. The key
 * constructor, Create, Fetch, Delete and the set's FindItem all take those four values in that
 * order. Fetch builds clause parameters and hands them to the adapter, while Delete passes a
 * key-only instance to TryDelete and reports success as a bool. Besides the keys and Timestamp,
 * every column is nullable and paired with a hidden ...Value property that reads through the
 * non-nullable getter, for code that wants a plain decimal, int, DateTime or string.
 */
using System;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ItemBaseClasse Definition
	[Serializable]
	public class CheflisteVorlagenItem : EntityItem
	{
		#region Static field referance
 		/// <summary>
 		/// Every constant names one field both for the property accessors and for query clauses;
 		/// the four key constants are also what FindItem and Fetch match on.
 		/// </summary>
 		public const string VorlagennameFieldID = "Vorlagenname";
 		public const string MandantFieldID = "Mandant";
 		public const string ReihenfolgeFieldID = "Reihenfolge";
 		public const string TypFieldID = "Typ";
 		public const string WertFieldID = "Wert";
 		public const string SpeicherDatumFieldID = "SpeicherDatum";
 		public const string PeriodeFieldID = "Periode";
 		public const string KontoFieldID = "Konto";
 		public const string MatchcodeFieldID = "Matchcode";
 		public const string AuspraegungTextFieldID = "AuspraegungText";
 		public const string UmsatzFieldID = "Umsatz";
 		public const string RoherloesFieldID = "Roherloes";
 		public const string FaelligerOpFieldID = "FaelligerOp";
 		public const string OpSaldoFieldID = "OpSaldo";
 		public const string AnteilUmsatzFieldID = "AnteilUmsatz";
 		public const string AnteilRoherloesFieldID = "AnteilRoherloes";
 		public const string TimestampFieldID = "Timestamp";
 		#endregion Static field referance

		/// <summary>
		/// This constructor is for Xml serializaation only; you should not use it for other purpose
		/// </summary>
		public CheflisteVorlagenItem()
		{
		}

		#region FormerNamedConstructor
		/// <summary>
		/// Parameter order is Vorlagenname, Mandant, Reihenfolge, Typ, and Create, Fetch and Delete
		/// pass their arguments on in the same order.
		/// </summary>
		public CheflisteVorlagenItem(string vorlagenname, short mandant, int reihenfolge, short typ)
		{
			Vorlagenname = vorlagenname;
 			Mandant = mandant;
 			Reihenfolge = reihenfolge;
 			Typ = typ;
		}
		#endregion FormerNamedConstructor


		/// <summary>
		/// Constructs a new (non-new) entity object by copying the data in
		/// another entity object (thus don't use this for new items!!!)
		/// </summary>
		/// <param name="source">an entity object containing the values to copy</param>
		public CheflisteVorlagenItem(CheflisteVorlagenItem source)
		{
			// No key field is reset after Clone, so the copy keeps all four key values of the
			// source.
			Clone(source);

		}
 		#region Properties
 		/// <summary>
 		/// Vorlagenname is a key field and reads through the non-nullable string getter.
 		/// </summary>
 		public string Vorlagenname
 		{
 			get{ return GetString(VorlagennameFieldID); }
 			set{ this[VorlagennameFieldID] = value; }
 		}
 		public short Mandant
 		{
 			get{ return GetInt16(MandantFieldID); }
 			set{ this[MandantFieldID] = value; }
 		}
 		public int Reihenfolge
 		{
 			get{ return GetInt32(ReihenfolgeFieldID); }
 			set{ this[ReihenfolgeFieldID] = value; }
 		}
 		public short Typ
 		{
 			get{ return GetInt16(TypFieldID); }
 			set{ this[TypFieldID] = value; }
 		}
 		/// <summary>
 		/// This is the nullable getter for binding; WertValue below reads the same field as a plain
 		/// decimal.
 		/// </summary>
 		public decimal? Wert
 		{
 			get{ return GetNullableDecimal(WertFieldID); }
 			set{ this[WertFieldID] = value; }
 		}

 		/// <summary>
 		/// Hidden from data binding and the property grid, so bound views show only the nullable
 		/// Wert.
 		/// </summary>
 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal WertValue => GetDecimal(WertFieldID);

		/// <summary>
		/// SpeicherDatum and Periode keep the same pattern with DateTime? and int?, and their
		/// ...Value twins read through GetDateTime and GetInt32.
		/// </summary>
		public DateTime? SpeicherDatum
 		{
 			get{ return GetNullableDateTime(SpeicherDatumFieldID); }
 			set{ this[SpeicherDatumFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime SpeicherDatumValue => GetDateTime(SpeicherDatumFieldID);

		public int? Periode
 		{
 			get{ return GetNullableInt32(PeriodeFieldID); }
 			set{ this[PeriodeFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PeriodeValue => GetInt32(PeriodeFieldID);

		/// <summary>
		/// Konto, Matchcode and AuspraegungText are nullable strings, and their ...Value twins use
		/// GetString instead of GetNullableString.
		/// </summary>
		public string Konto
 		{
 			get{ return GetNullableString(KontoFieldID); }
 			set{ this[KontoFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KontoValue => GetString(KontoFieldID);

		public string Matchcode
 		{
 			get{ return GetNullableString(MatchcodeFieldID); }
 			set{ this[MatchcodeFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue => GetString(MatchcodeFieldID);

		public string AuspraegungText
 		{
 			get{ return GetNullableString(AuspraegungTextFieldID); }
 			set{ this[AuspraegungTextFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AuspraegungTextValue => GetString(AuspraegungTextFieldID);

		/// <summary>
		/// Umsatz, Roherloes, FaelligerOp, OpSaldo and the two Anteil fields follow the same
		/// decimal? plus hidden decimal pattern as Wert.
		/// </summary>
		public decimal? Umsatz
 		{
 			get{ return GetNullableDecimal(UmsatzFieldID); }
 			set{ this[UmsatzFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal UmsatzValue => GetDecimal(UmsatzFieldID);

		public decimal? Roherloes
 		{
 			get{ return GetNullableDecimal(RoherloesFieldID); }
 			set{ this[RoherloesFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RoherloesValue => GetDecimal(RoherloesFieldID);

		public decimal? FaelligerOp
 		{
 			get{ return GetNullableDecimal(FaelligerOpFieldID); }
 			set{ this[FaelligerOpFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal FaelligerOpValue => GetDecimal(FaelligerOpFieldID);

		public decimal? OpSaldo
 		{
 			get{ return GetNullableDecimal(OpSaldoFieldID); }
 			set{ this[OpSaldoFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal OpSaldoValue => GetDecimal(OpSaldoFieldID);

		public decimal? AnteilUmsatz
 		{
 			get{ return GetNullableDecimal(AnteilUmsatzFieldID); }
 			set{ this[AnteilUmsatzFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal AnteilUmsatzValue => GetDecimal(AnteilUmsatzFieldID);

		public decimal? AnteilRoherloes
 		{
 			get{ return GetNullableDecimal(AnteilRoherloesFieldID); }
 			set{ this[AnteilRoherloesFieldID] = value; }
 		}

 		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal AnteilRoherloesValue => GetDecimal(AnteilRoherloesFieldID);

		/// <summary>
		/// The timestamp bytes are hidden from binding and browsing and have no ...Value twin.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
 		{
 			get{ return GetBytes(TimestampFieldID); }
 			set{ this[TimestampFieldID] = value; }
 		}
 		#endregion Properties
		#region GetType Handling
		public override Type EntityType => typeof(CheflisteVorlagenItem);
		#endregion

	 	#region FetchMethods
		#region Create
		/// <summary>
		/// Create a new instance of the item
		/// </summary>
		public static CheflisteVorlagenItem Create(IEntityAdapter adapter, string vorlagenname, short mandant, int reihenfolge, short typ)
		{
 			// Builds the keyed object and attaches the adapter; the adapter is not called here.
 			CheflisteVorlagenItem result = new CheflisteVorlagenItem(vorlagenname, mandant, reihenfolge, typ);
			result.Adapter = adapter;
			return result;
		}
		#endregion Create

		#region Fetch
		public static CheflisteVorlagenItem Fetch(IEntityAdapter adapter, string vorlagenname, short mandant, int reihenfolge, short typ)
		{
			return Fetch(adapter, vorlagenname, mandant, reihenfolge, typ, false);
		}

		public static CheflisteVorlagenItem Fetch(IEntityAdapter adapter, string vorlagenname, short mandant, int reihenfolge, short typ, bool uncommittedSnapshot)
		{
			// All four keys become clause parameters, so a partial key cannot be passed through
			// this overload; use the parameter-list overload for other filters.
			QueryParameterList qpl = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

 			qpl.AddClauseParameter(VorlagennameFieldID, vorlagenname);
 			qpl.AddClauseParameter(MandantFieldID, mandant);
 			qpl.AddClauseParameter(ReihenfolgeFieldID, reihenfolge);
 			qpl.AddClauseParameter(TypFieldID, typ);


			return Fetch(adapter, qpl);
		}

		public static CheflisteVorlagenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<CheflisteVorlagenItem>(parameters);
		}

		/// <summary>
		/// new hides an inherited Delete. The key-only item goes to TryDelete, and only IsSucceeded
		/// is returned, so callers get a bool and not the result object.
		/// </summary>
		public static new bool Delete(IEntityAdapter adapter, string vorlagenname, short mandant, int reihenfolge, short typ)
		{
			CheflisteVorlagenItem delItem = new CheflisteVorlagenItem(vorlagenname, mandant, reihenfolge, typ);
			return adapter.TryDelete(delItem).IsSucceeded;
		}
		#endregion Fetch
		#endregion FetchMethods

		/// <summary>
		/// Left empty, so no child entity data is updated from this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	#endregion ItemBaseClasse Definition
}
