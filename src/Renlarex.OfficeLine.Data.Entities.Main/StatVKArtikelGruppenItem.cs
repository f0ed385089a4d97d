/*
 * Holds one statistics row identified by five values: Artikelgruppe, Periode, Mandant,
 * Hauptartikelgruppe and Vaterartikelgruppe. Every column is written through the base class's
 * string-keyed indexer and read back through typed getters. The static Create, Fetch and Delete
 * helpers take those five key values. Create attaches the adapter to a new item. The key-based
 * Fetch overloads funnel into a single QueryParameterList that the adapter resolves. Delete hands
 * the adapter an item that carries only the key values.
 */
using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a single StatVKArtikelGruppenItem Item.
	/// </summary>
	[Serializable]
	public class StatVKArtikelGruppenItem : EntityItem
	{
		 /// <summary>
		 /// These strings key the base indexer, the typed getters, the query clauses and the set's
		 /// predicates alike, so changing one moves every accessor and lookup to a different stored
		 /// value.
		 /// </summary>
		 public const string ArtikelgruppeFieldID = "Artikelgruppe";
		 public const string PeriodeFieldID = "Periode";
		 public const string MandantFieldID = "Mandant";
		 public const string MengeFieldID = "Menge";
		 public const string UmsatzFieldID = "Umsatz";
		 public const string RoherloesFieldID = "Roherloes";
		 public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		 public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		 public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatVKArtikelGruppenItem"/> class.
		/// </summary>
		public StatVKArtikelGruppenItem() : base()
		{
		}
		
		/// <summary>
			/// Initializes a new instance of the <see cref="StatVKArtikelGruppenItem"/> class.
		/// </summary>
		public StatVKArtikelGruppenItem( string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe ) : base()
		{
			// These five assignments fill exactly the fields that Fetch, Delete and the set's
			// FindItem match on together.
			Artikelgruppe = artikelgruppe;
			Periode = periode;
			Mandant = mandant;
			Hauptartikelgruppe = hauptartikelgruppe;
			Vaterartikelgruppe = vaterartikelgruppe;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatVKArtikelGruppenItem"/> class.
		/// </summary>
		public StatVKArtikelGruppenItem( StatVKArtikelGruppenItem source ) : base()
		{
			// Fills this instance from source through the base Clone instead of assigning the
			// properties one by one.
			base.Clone( source );
		}
		
		/// <summary>
		/// Artikelgruppe.
		/// </summary>
		public string Artikelgruppe
		{
			// This key field is read with GetString rather than GetNullableString and has no
			// separate Value getter, unlike the nullable columns below.
			get { return GetString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Periode.
		/// </summary>
		public int Periode
		{
			get { return GetInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		
		/// <summary>
		/// Mandant.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Menge.
		/// </summary>
		public Decimal? Menge
		{
			// Returns null when the field is unset; MengeValue reads the same field through
			// GetDecimal as a plain decimal.
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}
		
		/// <summary>
		/// Menge.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue
		{
			// Hidden from data binding and property browsing, so bound views see only the nullable
			// Menge.
			get { return GetDecimal(MengeFieldID); }
		}

		/// <summary>
		/// Umsatz.
		/// </summary>
		public Decimal? Umsatz
		{
			get { return GetNullableDecimal(UmsatzFieldID); }
			set { this[UmsatzFieldID] = value; }
		}
		
		/// <summary>
		/// Umsatz.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal UmsatzValue
		{
			get { return GetDecimal(UmsatzFieldID); }
		}

		/// <summary>
		/// Roherloes.
		/// </summary>
		public Decimal? Roherloes
		{
			// Follows the same nullable property plus hidden Value getter pairing as Menge and
			// Umsatz.
			get { return GetNullableDecimal(RoherloesFieldID); }
			set { this[RoherloesFieldID] = value; }
		}
		
		/// <summary>
		/// Roherloes.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RoherloesValue
		{
			get { return GetDecimal(RoherloesFieldID); }
		}

		/// <summary>
		/// Hauptartikelgruppe.
		/// </summary>
		public string Hauptartikelgruppe
		{
			// Like Artikelgruppe, this is part of the five-value key and uses the non-nullable
			// string getter.
			get { return GetString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Vaterartikelgruppe.
		/// </summary>
		public string Vaterartikelgruppe
		{
			get { return GetString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Raw bytes stored under the Timestamp field, hidden from binding and browsing.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Die Type-Information des Items.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof( StatVKArtikelGruppenItem ); }
		}
		
		/// <summary>
		/// Erstellt ein neues StatVKArtikelGruppenItem-Objekt.
		/// </summary>
		public static StatVKArtikelGruppenItem Create( IEntityAdapter adapter, string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe )
		{
					// The object initializer sets Adapter after the constructor has stored the key
					// values; Create does not save the item.
					return new StatVKArtikelGruppenItem( artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe ){ Adapter = adapter };
		}
		
			/// <summary>
		/// Liest ein einzelnes StatVKArtikelGruppenItem-Objekt.
		/// </summary>
		public static StatVKArtikelGruppenItem Fetch( IEntityAdapter adapter, string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe )
		{
			// Passes false, so the short overload never requests an uncommitted snapshot.
			return Fetch( adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe, false );
		}
		
				/// <summary>
		/// Liest ein einzelnes StatVKArtikelGruppenItem-Objekt.
		/// </summary>
		public static StatVKArtikelGruppenItem Fetch( IEntityAdapter adapter, string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe, bool uncommittedSnapshot )
		{
		// The snapshot flag travels inside the parameter list, so it must be set on this list
		// before it is handed to the adapter.
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
		
					// Adds one clause per key field, the same five the constructor sets, so the
					// lookup names every part of the key.
					fetchParameters.AddClauseParameter( ArtikelgruppeFieldID, artikelgruppe );
					fetchParameters.AddClauseParameter( PeriodeFieldID, periode );
					fetchParameters.AddClauseParameter( MandantFieldID, mandant );
					fetchParameters.AddClauseParameter( HauptartikelgruppeFieldID, hauptartikelgruppe );
					fetchParameters.AddClauseParameter( VaterartikelgruppeFieldID, vaterartikelgruppe );
		return Fetch( adapter, fetchParameters );
		}
		
		/// <summary>
		/// Liest ein einzelnes StatVKArtikelGruppenItem-Objekt.
		/// </summary>
		public static StatVKArtikelGruppenItem Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			// Both key-based overloads end here; what comes back when no row matches is decided by
			// the adapter's Fetch.
			return adapter.Fetch<StatVKArtikelGruppenItem>( parameters );
		}
				
		/// <summary>
		/// Löscht StatVKArtikelGruppenItem-Objekt.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe )
		{
			// The throwaway item carries only key values; no stored row is loaded before the
			// delete.
			StatVKArtikelGruppenItem item = new StatVKArtikelGruppenItem( artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe );
				
			// The adapter's result is reduced to its IsSucceeded flag, so a failure reaches the
			// caller as false without further detail.
			return adapter.TryDelete( item ).IsSucceeded;
		}
		
		/// <summary>
		/// Aktualisiert die abhängigen Daten wie Relationen und Collection-Properties.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
				}
	}
}
