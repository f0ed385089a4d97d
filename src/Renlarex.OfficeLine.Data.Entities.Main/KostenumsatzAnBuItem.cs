/*
 * Wraps one KostenumsatzAnBu record whose key has seven parts: KstStelle, SaKto, Anlage, Periode,
 * Anlagenbuchung, KstTyp and Mandant. The other fields are a nullable Jahr, nullable Soll and
 * Haben amounts, and a Timestamp; Jahr, Soll and Haben each have a read-only Value accessor.
 * Create, Fetch and Delete all take the seven key parts in the same order. Fetch passes them to
 * the adapter as clause parameters, and Delete passes them as a key-only item.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenumsatzAnBuItem : EntityItem
	{
		#region Field name constants
		/// <summary>
		/// The first seven constants name the key parts and are exactly the clause parameters the
		/// key Fetch adds. Jahr, Soll, Haben and Timestamp are non-key fields.
		/// </summary>
		public const string KstStelleFieldID = "KstStelle";
		public const string SaKtoFieldID = "SaKto";
		public const string AnlageFieldID = "Anlage";
		public const string PeriodeFieldID = "Periode";
		public const string AnlagenbuchungFieldID = "Anlagenbuchung";
		public const string KstTypFieldID = "KstTyp";
		public const string MandantFieldID = "Mandant";
		public const string JahrFieldID = "Jahr";
		public const string SollFieldID = "Soll";
		public const string HabenFieldID = "Haben";
		public const string TimestampFieldID = "Timestamp";
		#endregion Field name constants

		#region Constructors
		public KostenumsatzAnBuItem()
		{
		}

		/// <summary>
		/// The order is three strings, one int and three shorts. Arguments of the same type can be
		/// swapped without a compile error, so callers must keep this order exactly.
		/// </summary>
		public KostenumsatzAnBuItem(string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant)
		{
			this.KstStelle = kstStelle;
			this.SaKto = saKto;
			this.Anlage = anlage;
			this.Periode = periode;
			this.Anlagenbuchung = anlagenbuchung;
			this.KstTyp = kstTyp;
			this.Mandant = mandant;
		}

		public KostenumsatzAnBuItem(KostenumsatzAnBuItem source)
		{
			Clone( source);
		}
		#endregion Constructors

		#region Public properties
		public string KstStelle
		{
			get { return (string)GetString( KstStelleFieldID); }
			set { this[KstStelleFieldID] = value; }
		}

		public string SaKto
		{
			get { return (string)GetString( SaKtoFieldID); }
			set { this[SaKtoFieldID] = value; }
		}

		public string Anlage
		{
			get { return (string)GetString( AnlageFieldID); }
			set { this[AnlageFieldID] = value; }
		}

		public int Periode
		{
			// Periode is the only int key part. Anlagenbuchung, KstTyp and Mandant are shorts read
			// with GetInt16.
			get { return (int)GetInt32( PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}

		public short Anlagenbuchung
		{
			get { return (short)GetInt16( AnlagenbuchungFieldID); }
			set { this[AnlagenbuchungFieldID] = value; }
		}

		public short KstTyp
		{
			get { return (short)GetInt16( KstTypFieldID); }
			set { this[KstTypFieldID] = value; }
		}

		public short Mandant
		{
			get { return (short)GetInt16( MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public short? Jahr
		{
			// Read as a nullable short. JahrValue reads the same field with GetInt16 and has no
			// setter.
			get { return (short?)GetNullableInt16( JahrFieldID); }
			set { this[JahrFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public short JahrValue
		{
			get { return (short)GetInt16( JahrFieldID); }
		}

		public decimal? Soll
		{
			// Soll and Haben are separate nullable decimals. Each is paired with a read-only Value
			// accessor that reads the same field through GetDecimal.
			get { return (decimal?)GetNullableDecimal( SollFieldID); }
			set { this[SollFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal SollValue
		{
			get { return (decimal)GetDecimal( SollFieldID); }
		}

		public decimal? Haben
		{
			get { return (decimal?)GetNullableDecimal( HabenFieldID); }
			set { this[HabenFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal HabenValue
		{
			get { return (decimal)GetDecimal( HabenFieldID); }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public byte[] Timestamp
		{
			get { return (byte[])GetBytes( TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion Public properties

		#region Container properties
		public override Type EntityType
		{
			// Returns this fixed type rather than GetType(), so subclasses report
			// KostenumsatzAnBuItem unless they override it.
			get { return typeof( KostenumsatzAnBuItem); }
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenumsatzAnBuItem Create( IEntityAdapter adapter, string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant)
		{
			// The initializer assigns Adapter after the constructor has set all seven key parts.
			return new KostenumsatzAnBuItem( kstStelle, saKto, anlage, periode, anlagenbuchung, kstTyp, mandant) { Adapter = adapter};
		}

		public static KostenumsatzAnBuItem Fetch( IEntityAdapter adapter, string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant)
		{
			// Passes uncommittedSnapshot as false.
			return Fetch( adapter, kstStelle, saKto, anlage, periode, anlagenbuchung, kstTyp, mandant, false);
		}

		public static KostenumsatzAnBuItem Fetch( IEntityAdapter adapter, string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant, bool uncommittedSnapshot)
		{
			// Adds one clause parameter per key part, in constant order and named by the field
			// constants, then delegates to the overload that calls adapter.Fetch.
			QueryParameterList pklist = new QueryParameterList();
			pklist.UncommittedSnapshot = uncommittedSnapshot;
			pklist.AddClauseParameter( KstStelleFieldID, kstStelle);
			pklist.AddClauseParameter( SaKtoFieldID, saKto);
			pklist.AddClauseParameter( AnlageFieldID, anlage);
			pklist.AddClauseParameter( PeriodeFieldID, periode);
			pklist.AddClauseParameter( AnlagenbuchungFieldID, anlagenbuchung);
			pklist.AddClauseParameter( KstTypFieldID, kstTyp);
			pklist.AddClauseParameter( MandantFieldID, mandant);
			return Fetch( adapter, pklist);
		}

		public static KostenumsatzAnBuItem Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenumsatzAnBuItem>( parameters);
		}

		public static bool Delete( IEntityAdapter adapter, string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant)
		{
		    // All seven key parts go into the key-only item handed to TryDelete; only IsSucceeded
		    // comes back.
		    KostenumsatzAnBuItem item = new KostenumsatzAnBuItem(kstStelle, saKto, anlage, periode, anlagenbuchung, kstTyp, mandant);
		    return adapter.TryDelete( item).IsSucceeded;
		}
		#endregion Static Factory methods

		#region clanimplementation Utility methods
		#region Utility methods
		/// <summary>
		/// Empty: this class declares no child relations.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion Utility methods
		#endregion clanimplementation Utility methods
	}
}
