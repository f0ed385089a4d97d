/*
 * Wraps one KostenstellenKostenSonstige record keyed by KstStelle, Mandant and SaKto, exposing
 * those fields and a Timestamp as typed properties over the EntityItem field store. Create, Fetch
 * and Delete follow the adapter pattern of the other item classes. The Fetch overloads add one
 * clause parameter per key field and end in adapter.Fetch, and Delete sends a key-only item to
 * TryDelete.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenstellenKostenSonstigeItem : EntityItem
	{
		#region Field name constants
		public const string KstStelleFieldID = "KstStelle";
		public const string MandantFieldID = "Mandant";
		public const string SaKtoFieldID = "SaKto";
		public const string TimestampFieldID = "Timestamp";
		#endregion Field name constants

		#region Constructors
		public KostenstellenKostenSonstigeItem()
		{
		}

		/// <summary>
		/// Sets only the three key fields; Delete uses this constructor to build its key-only item.
		/// </summary>
		public KostenstellenKostenSonstigeItem(string kstStelle, short mandant, string saKto)
		{
			this.KstStelle = kstStelle;
			this.Mandant = mandant;
			this.SaKto = saKto;
		}

		public KostenstellenKostenSonstigeItem(KostenstellenKostenSonstigeItem source)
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

		public short Mandant
		{
			get { return (short)GetInt16( MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public string SaKto
		{
			// SaKto is a key part read only through GetString, with no nullable accessor.
			get { return (string)GetString( SaKtoFieldID); }
			set { this[SaKtoFieldID] = value; }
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
			// KostenstellenKostenSonstigeItem unless they override it.
			get { return typeof( KostenstellenKostenSonstigeItem); }
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenstellenKostenSonstigeItem Create( IEntityAdapter adapter, string kstStelle, short mandant, string saKto)
		{
			// The initializer assigns Adapter after the constructor has set all three key fields.
			return new KostenstellenKostenSonstigeItem( kstStelle, mandant, saKto) { Adapter = adapter};
		}

		public static KostenstellenKostenSonstigeItem Fetch( IEntityAdapter adapter, string kstStelle, short mandant, string saKto)
		{
			// Passes uncommittedSnapshot as false.
			return Fetch( adapter, kstStelle, mandant, saKto, false);
		}

		public static KostenstellenKostenSonstigeItem Fetch( IEntityAdapter adapter, string kstStelle, short mandant, string saKto, bool uncommittedSnapshot)
		{
			// Adds clause parameters for KstStelle, Mandant and SaKto under the field name
			// constants, then delegates to the overload that calls the adapter.
			QueryParameterList pklist = new QueryParameterList();
			pklist.UncommittedSnapshot = uncommittedSnapshot;
			pklist.AddClauseParameter( KstStelleFieldID, kstStelle);
			pklist.AddClauseParameter( MandantFieldID, mandant);
			pklist.AddClauseParameter( SaKtoFieldID, saKto);
			return Fetch( adapter, pklist);
		}

		public static KostenstellenKostenSonstigeItem Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenstellenKostenSonstigeItem>( parameters);
		}

		public static bool Delete( IEntityAdapter adapter, string kstStelle, short mandant, string saKto)
		{
		    // Builds an item holding only the key and returns just IsSucceeded from TryDelete.
		    KostenstellenKostenSonstigeItem item = new KostenstellenKostenSonstigeItem(kstStelle, mandant, saKto);
		    return adapter.TryDelete( item).IsSucceeded;
		}
		#endregion Static Factory methods

		#region clanimplementation Utility methods
		#region Utility methods
		/// <summary>
		/// Left empty: this class declares no child relations, so there are no key fields to pass
		/// down.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion Utility methods
		#endregion clanimplementation Utility methods
	}
}
