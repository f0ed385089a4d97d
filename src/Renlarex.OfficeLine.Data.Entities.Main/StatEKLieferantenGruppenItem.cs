using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a single StatEKLieferantenGruppenItem Item.
	/// </summary>
	[Serializable]
	public class StatEKLieferantenGruppenItem : EntityItem
	{
		 /// <summary>
		 /// Lieferantengruppe, Periode and Mandant form the key of this total record.
		 /// </summary>
		 public const string LieferantengruppeFieldID = "Lieferantengruppe";
		 public const string PeriodeFieldID = "Periode";
		 public const string MandantFieldID = "Mandant";
		 public const string MengeFieldID = "Menge";
		 public const string UmsatzFieldID = "Umsatz";
		 public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKLieferantenGruppenItem"/> class.
		/// </summary>
		public StatEKLieferantenGruppenItem() : base()
		{
		}
		
		/// <summary>
			/// Initializes a new instance of the <see cref="StatEKLieferantenGruppenItem"/> class.
		/// </summary>
		public StatEKLieferantenGruppenItem( string lieferantengruppe, int periode, short mandant ) : base()
		{
			Lieferantengruppe = lieferantengruppe;
			// Periode is a non-nullable int here, since it is part of the key.
			Periode = periode;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKLieferantenGruppenItem"/> class.
		/// </summary>
		public StatEKLieferantenGruppenItem( StatEKLieferantenGruppenItem source ) : base()
		{
			base.Clone( source );
		}
		
		/// <summary>
		/// Lieferantengruppe.
		/// </summary>
		public string Lieferantengruppe
		{
			// Lieferantengruppe is read with GetString and has no Value getter, because it is a
			// key field.
			get { return GetString(LieferantengruppeFieldID); }
			set { this[LieferantengruppeFieldID] = value; }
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
			get { return typeof( StatEKLieferantenGruppenItem ); }
		}
		
		/// <summary>
		/// Erstellt ein neues StatEKLieferantenGruppenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenGruppenItem Create( IEntityAdapter adapter, string lieferantengruppe, int periode, short mandant )
		{
					// Create only sets the key and adapter; Menge and Umsatz stay unset until the
					// caller assigns them.
					return new StatEKLieferantenGruppenItem( lieferantengruppe, periode, mandant ){ Adapter = adapter };
		}
		
			/// <summary>
		/// Liest ein einzelnes StatEKLieferantenGruppenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenGruppenItem Fetch( IEntityAdapter adapter, string lieferantengruppe, int periode, short mandant )
		{
			// The short overload passes false for uncommittedSnapshot.
			return Fetch( adapter, lieferantengruppe, periode, mandant, false );
		}
		
				/// <summary>
		/// Liest ein einzelnes StatEKLieferantenGruppenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenGruppenItem Fetch( IEntityAdapter adapter, string lieferantengruppe, int periode, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
		
					// All three key fields are added as clauses, so the fetch targets one supplier
					// group in one period of one company.
					fetchParameters.AddClauseParameter( LieferantengruppeFieldID, lieferantengruppe );
					fetchParameters.AddClauseParameter( PeriodeFieldID, periode );
					fetchParameters.AddClauseParameter( MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		
		/// <summary>
		/// Liest ein einzelnes StatEKLieferantenGruppenItem-Objekt.
		/// </summary>
		public static StatEKLieferantenGruppenItem Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatEKLieferantenGruppenItem>( parameters );
		}
				
		/// <summary>
		/// Löscht StatEKLieferantenGruppenItem-Objekt.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, string lieferantengruppe, int periode, short mandant )
		{
			// Delete uses a record that holds only the key; its result is the adapter's success
			// flag.
			StatEKLieferantenGruppenItem item = new StatEKLieferantenGruppenItem( lieferantengruppe, periode, mandant );
				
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
