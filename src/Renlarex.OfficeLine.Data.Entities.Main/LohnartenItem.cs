/*
 * Holds one wage type, keyed by `Lohnartennummer` and `Mandant`, with its match code, external
 * number, surcharge, deduction and active flags, memo and row version, kept as named fields in the
 * `EntityItem` base. Static members give key-based access: `Create` builds a new keyed item bound
 * to an adapter, the `Fetch` chain turns the two key values into query clauses for the adapter,
 * and `Delete` sends a key-only item to the adapter's `TryDelete`. The two flag fields are `bool`
 * in code but stored as `short` -1/0.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class LohnartenItem : EntityItem
	{    
		public const string LohnartennummerFieldID = "Lohnartennummer";
		public const string MandantFieldID = "Mandant";
		public const string MatchcodeFieldID = "Matchcode";
		public const string ExterneNummerFieldID = "ExterneNummer";
		public const string ZuschlagFieldID = "Zuschlag";
		public const string AbzugFieldID = "Abzug";
		public const string MemoFieldID = "Memo";
		public const string AktivFieldID = "Aktiv";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		public LohnartenItem()
			: base()
		{   
		}

		/// <summary>
		/// Sets only the two key fields; this is how `Create` and `Delete` identify a row.
		/// </summary>
		public LohnartenItem(string lohnartennummer, short mandant)
		{
			Lohnartennummer = lohnartennummer;
			Mandant = mandant;
		}

		public LohnartenItem(LohnartenItem source)
		{
			base.Clone(source);
		}

		#endregion

		#region EntityItem Members

		/// <summary>
		/// Key fields use the non-nullable getters and have no `Value` twins.
		/// </summary>
		public string Lohnartennummer
		{
			get { return GetString(LohnartennummerFieldID); }
			set { this[LohnartennummerFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public string Matchcode
		{
			get { return GetString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		public short? ExterneNummer
		{
			get { return GetNullableInt16(ExterneNummerFieldID); }
			set { this[ExterneNummerFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short ExterneNummerValue
		{
			get { return GetInt16(ExterneNummerFieldID); }
		}

		public decimal? Zuschlag
		{
			get { return GetNullableDecimal(ZuschlagFieldID); }
			set { this[ZuschlagFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public decimal ZuschlagValue
		{
			get { return GetDecimal(ZuschlagFieldID); }
		}

		/// <summary>
		/// The flag is stored as a `short`: any nonzero value reads as true, and writes store -1
		/// for true and 0 for false. For example, a stored 1 reads true, but saving true writes -1.
		/// `Aktiv` below follows the same rule.
		/// </summary>
		public bool Abzug
		{
			get { return Convert.ToBoolean(GetInt16(AbzugFieldID)); }
			set { if (value) this[AbzugFieldID] = (short)-1; else this[AbzugFieldID] = (short)0; }
		}

		public string Memo
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}

		public bool Aktiv
		{
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			set { if (value) this[AktivFieldID] = (short)-1; else this[AktivFieldID] = (short)0; }
		}

		/// <summary>
		/// Datenabgleich.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		public override Type EntityType
		{
			get { return typeof(LohnartenItem); }
		}

		/// <summary>
		/// Überladene CreateItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static LohnartenItem Create(IEntityAdapter adapter, string lohnartennummer, short mandant)
		{
			// Builds the item with its key set and then attaches the adapter in the initializer.
			return new LohnartenItem(lohnartennummer, mandant) {Adapter = adapter};
		}

		/// <summary>
		/// Überladene FetchItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static LohnartenItem Fetch(IEntityAdapter adapter, string lohnartennummer, short mandant)
		{
			// Reads committed data by passing `false` for `uncommittedSnapshot`.
			return Fetch(adapter, lohnartennummer, mandant, false);
		}

		/// <summary>
		/// Überladene FetchItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static LohnartenItem Fetch(IEntityAdapter adapter, string lohnartennummer, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// Both key parts go in as clauses, so the query is meant to match at most the one row
			// with that number and client.
			parameters.AddClauseParameter(LohnartennummerFieldID, lohnartennummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>LohnartenItem.</returns>
		public static LohnartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter runs the query and builds the single item from the parameters.
			return adapter.Fetch<LohnartenItem>(parameters);
		}

		/// <summary>
		/// Überladene Delete Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static bool Delete(IEntityAdapter adapter, string lohnartennummer, short mandant)
		{
			// Builds a throwaway item that carries only the key, with no row version, and reports
			// success as a `bool` from `TryDelete` rather than passing on the result object.
			var item = new LohnartenItem(lohnartennummer, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
    
		#region EntityItem Members

		/// <summary>
		/// Empty override: nothing is passed to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
        
		#endregion
	}
}
