using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a single StatLagerwertItem Item.
	/// </summary>
	[Serializable]
	public class StatLagerwertItem : EntityItem
	{
		 /// <summary>
		 /// Periode and Mandant form the key, so there is one stock value per period per company.
		 /// </summary>
		 public const string PeriodeFieldID = "Periode";
		 public const string MandantFieldID = "Mandant";
		 public const string LagerwertFieldID = "Lagerwert";
		 public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatLagerwertItem"/> class.
		/// </summary>
		public StatLagerwertItem() : base()
		{
		}
		
		/// <summary>
			/// Initializes a new instance of the <see cref="StatLagerwertItem"/> class.
		/// </summary>
		public StatLagerwertItem( int periode, short mandant ) : base()
		{
			// The constructor sets only the key; Lagerwert stays unset until the caller assigns
			// it.
			Periode = periode;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatLagerwertItem"/> class.
		/// </summary>
		public StatLagerwertItem( StatLagerwertItem source ) : base()
		{
			base.Clone( source );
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
		/// Lagerwert.
		/// </summary>
		public Decimal? Lagerwert
		{
			// Lagerwert may be null; LagerwertValue reads the same field as a plain decimal.
			get { return GetNullableDecimal(LagerwertFieldID); }
			set { this[LagerwertFieldID] = value; }
		}
		
		/// <summary>
		/// Lagerwert.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal LagerwertValue
		{
			get { return GetDecimal(LagerwertFieldID); }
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
			get { return typeof( StatLagerwertItem ); }
		}
		
		/// <summary>
		/// Erstellt ein neues StatLagerwertItem-Objekt.
		/// </summary>
		public static StatLagerwertItem Create( IEntityAdapter adapter, int periode, short mandant )
		{
					// Create sets the key and adapter only; the record is not stored here.
					return new StatLagerwertItem( periode, mandant ){ Adapter = adapter };
		}
		
			/// <summary>
		/// Liest ein einzelnes StatLagerwertItem-Objekt.
		/// </summary>
		public static StatLagerwertItem Fetch( IEntityAdapter adapter, int periode, short mandant )
		{
			// The short overload passes false for uncommittedSnapshot.
			return Fetch( adapter, periode, mandant, false );
		}
		
				/// <summary>
		/// Liest ein einzelnes StatLagerwertItem-Objekt.
		/// </summary>
		public static StatLagerwertItem Fetch( IEntityAdapter adapter, int periode, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
		
					// Periode and Mandant are both added as clauses, so the fetch targets a single
					// period of one company.
					fetchParameters.AddClauseParameter( PeriodeFieldID, periode );
					fetchParameters.AddClauseParameter( MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		
		/// <summary>
		/// Liest ein einzelnes StatLagerwertItem-Objekt.
		/// </summary>
		public static StatLagerwertItem Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatLagerwertItem>( parameters );
		}
				
		/// <summary>
		/// Löscht StatLagerwertItem-Objekt.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, int periode, short mandant )
		{
			// Delete uses a record that holds only the key; its result is the adapter's success
			// flag.
			StatLagerwertItem item = new StatLagerwertItem( periode, mandant );
				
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
