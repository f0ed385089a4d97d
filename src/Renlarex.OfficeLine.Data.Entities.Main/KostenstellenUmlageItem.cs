/*
 * Wraps one KostenstellenUmlage record keyed by KstStelle, Ziel and Mandant, with a nullable
 * decimal Anteil and a Timestamp, all kept in the EntityItem field store. KostenstellenItem
 * reaches these records through its two relation properties. Its UpdateConstrainedData writes its
 * own KstStelle and Mandant onto them. Static Create, Fetch and Delete follow the same adapter
 * pattern as the other items.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenstellenUmlageItem : EntityItem
	{
		#region Field name constants
		public const string KstStelleFieldID = "KstStelle";
		public const string ZielFieldID = "Ziel";
		public const string MandantFieldID = "Mandant";
		public const string AnteilFieldID = "Anteil";
		public const string TimestampFieldID = "Timestamp";
		#endregion Field name constants

		#region Constructors
		public KostenstellenUmlageItem()
		{
		}

		/// <summary>
		/// KstStelle, then Ziel, then Mandant is the argument order in every Create, Fetch and
		/// Delete overload here. Both leading arguments are strings, so swapping them addresses a
		/// different record.
		/// </summary>
		public KostenstellenUmlageItem(string kstStelle, string ziel, short mandant)
		{
			this.KstStelle = kstStelle;
			this.Ziel = ziel;
			this.Mandant = mandant;
		}

		public KostenstellenUmlageItem(KostenstellenUmlageItem source)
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

		public string Ziel
		{
			get { return (string)GetString( ZielFieldID); }
			set { this[ZielFieldID] = value; }
		}

		public short Mandant
		{
			get { return (short)GetInt16( MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public decimal? Anteil
		{
			// Read through GetNullableDecimal. AnteilValue reads the same field through GetDecimal
			// and has no setter, so writes go through this property.
			get { return (decimal?)GetNullableDecimal( AnteilFieldID); }
			set { this[AnteilFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal AnteilValue
		{
			get { return (decimal)GetDecimal( AnteilFieldID); }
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
			get { return typeof( KostenstellenUmlageItem); }
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenstellenUmlageItem Create( IEntityAdapter adapter, string kstStelle, string ziel, short mandant)
		{
			// The initializer assigns Adapter after the constructor has set the three key fields.
			return new KostenstellenUmlageItem( kstStelle, ziel, mandant) { Adapter = adapter};
		}

		public static KostenstellenUmlageItem Fetch( IEntityAdapter adapter, string kstStelle, string ziel, short mandant)
		{
			// Passes uncommittedSnapshot as false.
			return Fetch( adapter, kstStelle, ziel, mandant, false);
		}

		public static KostenstellenUmlageItem Fetch( IEntityAdapter adapter, string kstStelle, string ziel, short mandant, bool uncommittedSnapshot)
		{
			// Adds clause parameters for KstStelle, Ziel and Mandant under the field constants,
			// then delegates to the overload that calls adapter.Fetch.
			QueryParameterList pklist = new QueryParameterList();
			pklist.UncommittedSnapshot = uncommittedSnapshot;
			pklist.AddClauseParameter( KstStelleFieldID, kstStelle);
			pklist.AddClauseParameter( ZielFieldID, ziel);
			pklist.AddClauseParameter( MandantFieldID, mandant);
			return Fetch( adapter, pklist);
		}

		public static KostenstellenUmlageItem Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenstellenUmlageItem>( parameters);
		}

		public static bool Delete( IEntityAdapter adapter, string kstStelle, string ziel, short mandant)
		{
		    // Builds an item holding only the three key fields and reports only TryDelete's
		    // IsSucceeded.
		    KostenstellenUmlageItem item = new KostenstellenUmlageItem(kstStelle, ziel, mandant);
		    return adapter.TryDelete( item).IsSucceeded;
		}
		#endregion Static Factory methods

		#region clanimplementation Utility methods
		#region Utility methods
		/// <summary>
		/// Empty: this class declares no child relations of its own.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion Utility methods
		#endregion clanimplementation Utility methods
	}
}
