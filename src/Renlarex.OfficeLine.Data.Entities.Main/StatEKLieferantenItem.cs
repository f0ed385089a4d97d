using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a single StatEKLieferantenItem Item.
	/// </summary>
	[Serializable]
	public class StatEKLieferantenItem : EntityItem
	{
		 /// <summary>
		 /// Lieferant, Periode and Mandant form the key of this per-supplier total.
		 /// </summary>
		 public const string LieferantFieldID = "Lieferant";
		 public const string PeriodeFieldID = "Periode";
		 public const string MandantFieldID = "Mandant";
		 public const string MengeFieldID = "Menge";
		 public const string UmsatzFieldID = "Umsatz";
		 public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKLieferantenItem"/> class.
		/// </summary>
		public StatEKLieferantenItem() : base()
		{
		}
		
		/// <summary>
			/// Initializes a new instance of the <see cref="StatEKLieferantenItem"/> class.
		/// </summary>
		public StatEKLieferantenItem( string lieferant, int periode, short mandant ) : base()
		{
			Lieferant = lieferant;
			Periode = periode;
			// The constructor sets every key field, so the object can be used directly for Fetch
			// or Delete.
			Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKLieferantenItem"/> class.
		/// </summary>
		public StatEKLieferantenItem( StatEKLieferantenItem source ) : base()
		{
			base.Clone( source );
		}
		
		/// <summary>
		/// Lieferant.
		/// </summary>
		public string Lieferant
		{
			// Lieferant is a key field, so it is read with GetString and has no nullable form.
			get { return GetString(LieferantFieldID); }
			set { this[LieferantFieldID] = value; }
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
		/// Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Die Type-Information des Items.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof( StatEKLieferantenItem ); }
		}
		
		/// <summary>
		/// Erstellt ein neues StatEKLieferantenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenItem Create( IEntityAdapter adapter, string lieferant, int periode, short mandant )
		{
					// Create only sets the key and adapter; it does not store the record.
					return new StatEKLieferantenItem( lieferant, periode, mandant ){ Adapter = adapter };
		}
		
			/// <summary>
		/// Liest ein einzelnes StatEKLieferantenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenItem Fetch( IEntityAdapter adapter, string lieferant, int periode, short mandant )
		{
			// The short overload passes false for uncommittedSnapshot.
			return Fetch( adapter, lieferant, periode, mandant, false );
		}
		
				/// <summary>
		/// Liest ein einzelnes StatEKLieferantenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenItem Fetch( IEntityAdapter adapter, string lieferant, int periode, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
		
					// The clauses follow the key order of the constructor: Lieferant, Periode,
					// Mandant.
					fetchParameters.AddClauseParameter( LieferantFieldID, lieferant );
					fetchParameters.AddClauseParameter( PeriodeFieldID, periode );
					fetchParameters.AddClauseParameter( MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		
		/// <summary>
		/// Liest ein einzelnes StatEKLieferantenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenItem Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatEKLieferantenItem>( parameters );
		}
				
		/// <summary>
		/// Löscht StatEKLieferantenItem-Objekt.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, string lieferant, int periode, short mandant )
		{
			// Delete builds a record from the key alone and returns the adapter's success flag.
			StatEKLieferantenItem item = new StatEKLieferantenItem( lieferant, periode, mandant );
				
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
