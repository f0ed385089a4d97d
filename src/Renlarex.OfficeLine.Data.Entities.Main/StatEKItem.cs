using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a single StatEKItem Item.
	/// </summary>
	[Serializable]
	public class StatEKItem : EntityItem
	{
		 /// <summary>
		 /// The field ID strings name the stored columns and are also the keys used in fetch
		 /// clauses and set filters; renaming one changes what the adapter looks up.
		 /// </summary>
		 public const string BelPosIdFieldID = "BelPosId";
		 public const string MandantFieldID = "Mandant";
		 public const string PeriodeFieldID = "Periode";
		 public const string ArtikelFieldID = "Artikel";
		 public const string AuspraegungIDFieldID = "AuspraegungID";
		 public const string LieferantFieldID = "Lieferant";
		 public const string ArtikelgruppeFieldID = "Artikelgruppe";
		 public const string LieferantengruppeFieldID = "Lieferantengruppe";
		 public const string MengeFieldID = "Menge";
		 public const string UmsatzFieldID = "Umsatz";
		 public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		 public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		 public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKItem"/> class.
		/// </summary>
		public StatEKItem() : base()
		{
		}
		
		/// <summary>
			/// Initializes a new instance of the <see cref="StatEKItem"/> class.
		/// </summary>
		public StatEKItem( int belPosId, short mandant ) : base()
		{
			// BelPosId and Mandant together form the key that Fetch, Delete and StatEKSet.FindItem
			// match on.
			BelPosId = belPosId;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKItem"/> class.
		/// </summary>
		public StatEKItem( StatEKItem source ) : base()
		{
			// The copy constructor takes its field values from the source through the base Clone
			// rather than from the key arguments.
			base.Clone( source );
		}
		
		/// <summary>
		/// BelPosId.
		/// </summary>
		public int BelPosId
		{
			get { return GetInt32(BelPosIdFieldID); }
			set { this[BelPosIdFieldID] = value; }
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
		/// Periode.
		/// </summary>
		public Int32? Periode
		{
			// Periode is nullable here, unlike in the total records where it is part of the key.
			get { return GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		
		/// <summary>
		/// Periode.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int32 PeriodeValue
		{
			// The Value getter reads the same field as Periode but returns a plain int, so it is
			// meant for callers that do not want to handle a null themselves.
			get { return GetInt32(PeriodeFieldID); }
		}

		/// <summary>
		/// Artikel.
		/// </summary>
		public string Artikel
		{
			// Artikel, Lieferant and the group fields are nullable strings here, and each has a
			// matching Value getter over the same field.
			get { return GetNullableString(ArtikelFieldID); }
			set { this[ArtikelFieldID] = value; }
		}
		
		/// <summary>
		/// Artikel.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelValue
		{
			get { return GetString(ArtikelFieldID); }
		}

		/// <summary>
		/// AuspraegungID.
		/// </summary>
		public Int32? AuspraegungID
		{
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}
		
		/// <summary>
		/// AuspraegungID.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Lieferant.
		/// </summary>
		public string Lieferant
		{
			get { return GetNullableString(LieferantFieldID); }
			set { this[LieferantFieldID] = value; }
		}
		
		/// <summary>
		/// Lieferant.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LieferantValue
		{
			get { return GetString(LieferantFieldID); }
		}

		/// <summary>
		/// Artikelgruppe.
		/// </summary>
		public string Artikelgruppe
		{
			get { return GetNullableString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Artikelgruppe.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelgruppeValue
		{
			get { return GetString(ArtikelgruppeFieldID); }
		}

		/// <summary>
		/// Lieferantengruppe.
		/// </summary>
		public string Lieferantengruppe
		{
			get { return GetNullableString(LieferantengruppeFieldID); }
			set { this[LieferantengruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Lieferantengruppe.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string LieferantengruppeValue
		{
			get { return GetString(LieferantengruppeFieldID); }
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
		/// Hauptartikelgruppe.
		/// </summary>
		public string Hauptartikelgruppe
		{
			get { return GetNullableString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Hauptartikelgruppe.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get { return GetString(HauptartikelgruppeFieldID); }
		}

		/// <summary>
		/// Vaterartikelgruppe.
		/// </summary>
		public string Vaterartikelgruppe
		{
			get { return GetNullableString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
		}
		
		/// <summary>
		/// Vaterartikelgruppe.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get { return GetString(VaterartikelgruppeFieldID); }
		}

		/// <summary>
		/// Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is hidden from data binding and browsing; it is carried along with the
			// record but not shown.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Die Type-Information des Items.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof( StatEKItem ); }
		}
		
		/// <summary>
		/// Erstellt ein neues StatEKItem-Objekt.
		/// </summary>
		public static StatEKItem Create( IEntityAdapter adapter, int belPosId, short mandant )
		{
					// Create only builds the object with its key and adapter; it does not fetch or
					// store anything.
					return new StatEKItem( belPosId, mandant ){ Adapter = adapter };
		}
		
			/// <summary>
		/// Liest ein einzelnes StatEKItem-Objekt.
		/// </summary>
		public static StatEKItem Fetch( IEntityAdapter adapter, int belPosId, short mandant )
		{
			// The short overload passes false for uncommittedSnapshot.
			return Fetch( adapter, belPosId, mandant, false );
		}
		
				/// <summary>
		/// Liest ein einzelnes StatEKItem-Objekt.
		/// </summary>
		public static StatEKItem Fetch( IEntityAdapter adapter, int belPosId, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		// UncommittedSnapshot is set before the key clauses are added; the flag is passed to the
		// adapter along with the query.
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
		
					// Both key fields are added as clauses, so the fetch matches one line of one
					// company.
					fetchParameters.AddClauseParameter( BelPosIdFieldID, belPosId );
					fetchParameters.AddClauseParameter( MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		
		/// <summary>
		/// Liest ein einzelnes StatEKItem-Objekt.
		/// </summary>
		public static StatEKItem Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatEKItem>( parameters );
		}
				
		/// <summary>
		/// Löscht StatEKItem-Objekt.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, int belPosId, short mandant )
		{
			// Delete builds a record that holds only the key fields and passes it to the adapter,
			// without fetching the stored record first.
			StatEKItem item = new StatEKItem( belPosId, mandant );
				
			// Only the success flag is returned, so a failed delete yields false rather than an
			// exception from this method.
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
