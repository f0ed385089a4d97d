/*
 * Wraps one KostenstellenItem record, keyed by KstStelle plus Mandant, as typed properties that
 * read and write named fields of the EntityItem base through its Get* helpers and indexer. Static
 * Create, Fetch and Delete go through an IEntityAdapter, and the Fetch overloads narrow down to
 * one QueryParameterList handed to adapter.Fetch. Two relation properties load
 * KostenstellenUmlageSet children on first read, one matching KstStelle and one matching Ziel, and
 * cache them in the Container under fixed keys. UpdateConstrainedData copies this item's KstStelle
 * and Mandant into each KostenstellenUmlageItem child it is given.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenstellenItem : EntityItem
	{
		#region Field name constants
		/// <summary>
		/// These constants are the keys for both the base indexer and the clause parameters in
		/// Fetch, so changing one value changes the field read and written and the column filtered
		/// on together. KostenstellenSet and KostenstellenUmlageSet spell "KstStelle" and "Mandant"
		/// as literals, which must stay equal to these.
		/// </summary>
		public const string KstStelleFieldID = "KstStelle";
		public const string MandantFieldID = "Mandant";
		public const string KstPresetFieldID = "KstPreset";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string MemoFieldID = "Memo";
		public const string BebuchbarkeitFieldID = "Bebuchbarkeit";
		public const string GruppeFieldID = "Gruppe";
		public const string LeiterFieldID = "Leiter";
		public const string TelefonFieldID = "Telefon";
		public const string TelefaxFieldID = "Telefax";
		public const string EMailFieldID = "EMail";
		public const string VerdichtungFieldID = "Verdichtung";
		public const string VerdichtungAufFieldID = "VerdichtungAuf";
		public const string AktivFieldID = "Aktiv";
		public const string VaterKstTraegerFieldID = "VaterKstTraeger";
		public const string HauptKstTraegerFieldID = "HauptKstTraeger";
		public const string TimestampFieldID = "Timestamp";
		#endregion Field name constants

		#region Constructors
		public KostenstellenItem()
		{
		}

		/// <summary>
		/// Sets only the two key fields and leaves every other field unassigned; Delete uses this
		/// constructor to build an item that carries only the key.
		/// </summary>
		public KostenstellenItem(string kstStelle, short mandant)
		{
			this.KstStelle = kstStelle;
			this.Mandant = mandant;
		}

		public KostenstellenItem(KostenstellenItem source)
		{
			// Copying is left entirely to the base Clone; no field of this class is set here.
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

		/// <summary>
		/// KstPreset and KstPresetValue read the same field, one through GetNullableString and one
		/// through GetString. The Value form has no setter, so writes go through this property. The
		/// same pairing holds for Memo, Gruppe, Leiter, Telefon, Telefax, EMail, VerdichtungAuf,
		/// VaterKstTraeger and HauptKstTraeger.
		/// </summary>
		public string KstPreset
		{
			get { return (string)GetNullableString( KstPresetFieldID); }
			set { this[KstPresetFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string KstPresetValue
		{
			get { return (string)GetString( KstPresetFieldID); }
		}

		/// <summary>
		/// Bezeichnung has no nullable accessor and no Value companion; it is read only through
		/// GetString.
		/// </summary>
		public string Bezeichnung
		{
			get { return (string)GetString( BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		public string Memo
		{
			get { return (string)GetNullableString( MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string MemoValue
		{
			get { return (string)GetString( MemoFieldID); }
		}

		/// <summary>
		/// Stored as int? through GetNullableInt32, while BebuchbarkeitValue reads the same field
		/// as a plain int through GetInt32.
		/// </summary>
		public int? Bebuchbarkeit
		{
			get { return (int?)GetNullableInt32( BebuchbarkeitFieldID); }
			set { this[BebuchbarkeitFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public int BebuchbarkeitValue
		{
			get { return (int)GetInt32( BebuchbarkeitFieldID); }
		}

		public string Gruppe
		{
			get { return (string)GetNullableString( GruppeFieldID); }
			set { this[GruppeFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string GruppeValue
		{
			get { return (string)GetString( GruppeFieldID); }
		}

		public string Leiter
		{
			get { return (string)GetNullableString( LeiterFieldID); }
			set { this[LeiterFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string LeiterValue
		{
			get { return (string)GetString( LeiterFieldID); }
		}

		public string Telefon
		{
			get { return (string)GetNullableString( TelefonFieldID); }
			set { this[TelefonFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string TelefonValue
		{
			get { return (string)GetString( TelefonFieldID); }
		}

		public string Telefax
		{
			get { return (string)GetNullableString( TelefaxFieldID); }
			set { this[TelefaxFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string TelefaxValue
		{
			get { return (string)GetString( TelefaxFieldID); }
		}

		public string EMail
		{
			get { return (string)GetNullableString( EMailFieldID); }
			set { this[EMailFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string EMailValue
		{
			get { return (string)GetString( EMailFieldID); }
		}

		/// <summary>
		/// Unlike VerdichtungAuf, this is a plain short read with GetInt16, with no nullable form
		/// and no Value companion.
		/// </summary>
		public short Verdichtung
		{
			get { return (short)GetInt16( VerdichtungFieldID); }
			set { this[VerdichtungFieldID] = value; }
		}

		public string VerdichtungAuf
		{
			get { return (string)GetNullableString( VerdichtungAufFieldID); }
			set { this[VerdichtungAufFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string VerdichtungAufValue
		{
			get { return (string)GetString( VerdichtungAufFieldID); }
		}

		/// <summary>
		/// Kept as a short, not a bool. The setter writes -1 for true and 0 for false, and the
		/// getter passes the stored short to Convert.ToBoolean, so any non-zero value reads as
		/// true. A stored -1 or 1 both give true; only 0 gives false.
		/// </summary>
		public bool Aktiv
		{
			get { return Convert.ToBoolean( GetInt16( AktivFieldID)); }
			set
			{
				if( value)
					this[AktivFieldID] = (short)-1;
				else
					this[AktivFieldID] = (short)0;
			}
		}

		public string VaterKstTraeger
		{
			get { return (string)GetNullableString( VaterKstTraegerFieldID); }
			set { this[VaterKstTraegerFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string VaterKstTraegerValue
		{
			get { return (string)GetString( VaterKstTraegerFieldID); }
		}

		public string HauptKstTraeger
		{
			get { return (string)GetNullableString( HauptKstTraegerFieldID); }
			set { this[HauptKstTraegerFieldID] = value; }
		}

		/// <summary>The property should be normaly used by UI components only</summary>
		[HiddenForDataBinding, Browsable(false)]
		public string HauptKstTraegerValue
		{
			get { return (string)GetString( HauptKstTraegerFieldID); }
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
			// Returns the fixed type KostenstellenItem rather than GetType(), so a subclass that
			// does not override this still reports KostenstellenItem.
			get { return typeof( KostenstellenItem); }
		}

		/// <summary>
		/// On the first read this fetches the rows whose KstStelle matches this item, through
		/// GetRelatedKostenstellenUmlageToKstStelle. It sets the set's Parent to this item and
		/// stores the set in the Container under the property's own name. Later reads return the
		/// stored set without fetching again, so key changes made after the first read do not
		/// reload it.
		/// </summary>
		[TypeContained( typeof(KostenstellenUmlageItem))]
		public KostenstellenUmlageSet RelatedKostenstellenUmlageToKstStelle
		{
			get
			{
				// The key string here must equal the one passed to AddChild below; otherwise each
				// read would miss the cache and fetch again.
				KostenstellenUmlageSet related = (KostenstellenUmlageSet)Container.GetChild( "RelatedKostenstellenUmlageToKstStelle");
				if( related == null)
				{
					related = GetRelatedKostenstellenUmlageToKstStelle();
					related.Parent = this;
					Container.AddChild( "RelatedKostenstellenUmlageToKstStelle", related);
				}
				return related;
			}
		}

		/// <summary>
		/// Uses the same load-once caching as the KstStelle relation, under its own Container key,
		/// but holds the rows whose Ziel equals this item's KstStelle.
		/// </summary>
		[TypeContained( typeof(KostenstellenUmlageItem))]
		public KostenstellenUmlageSet RelatedKostenstellenUmlageToZiel
		{
			get
			{
				KostenstellenUmlageSet related = (KostenstellenUmlageSet)Container.GetChild( "RelatedKostenstellenUmlageToZiel");
				if( related == null)
				{
					related = GetRelatedKostenstellenUmlageToZiel();
					related.Parent = this;
					Container.AddChild( "RelatedKostenstellenUmlageToZiel", related);
				}
				return related;
			}
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenstellenItem Create( IEntityAdapter adapter, string kstStelle, short mandant)
		{
			// The object initializer assigns Adapter only after the constructor has already set
			// KstStelle and Mandant.
			return new KostenstellenItem( kstStelle, mandant) { Adapter = adapter};
		}

		public static KostenstellenItem Fetch( IEntityAdapter adapter, string kstStelle, short mandant)
		{
			// Passes uncommittedSnapshot as false.
			return Fetch( adapter, kstStelle, mandant, false);
		}

		public static KostenstellenItem Fetch( IEntityAdapter adapter, string kstStelle, short mandant, bool uncommittedSnapshot)
		{
			// Builds one clause parameter per key field, named by the field constants, plus the
			// snapshot flag, then hands the list to the general overload.
			QueryParameterList pklist = new QueryParameterList();
			pklist.UncommittedSnapshot = uncommittedSnapshot;
			pklist.AddClauseParameter( KstStelleFieldID, kstStelle);
			pklist.AddClauseParameter( MandantFieldID, mandant);
			return Fetch( adapter, pklist);
		}

		public static KostenstellenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every Fetch overload ends here, so a filter beyond the key must be expressed in the
			// QueryParameterList passed in.
			return adapter.Fetch<KostenstellenItem>( parameters);
		}

		public static bool Delete( IEntityAdapter adapter, string kstStelle, short mandant)
		{
		    // Deletes by key without loading the row first. A new item carrying only KstStelle and
		    // Mandant goes to TryDelete, and only the result's IsSucceeded is returned.
		    KostenstellenItem item = new KostenstellenItem(kstStelle, mandant);
		    return adapter.TryDelete( item).IsSucceeded;
		}
		#endregion Static Factory methods

		#region Related item methods
		/// <summary>
		/// Gets the related KostenstellenUmlageItem items using ToKstStelle.
		/// </summary>
		public KostenstellenUmlageSet GetRelatedKostenstellenUmlageToKstStelle()
		{
			// An item in the New state gets an empty set with no adapter call. Otherwise the set
			// is fetched by this item's KstStelle and Mandant, with uncommittedSnapshot false.
			if (State == EntityDataState.New)
				return new KostenstellenUmlageSet();
			return KostenstellenUmlageSet.FetchByKostenstellenUsingKstStelle( Adapter, this.KstStelle, this.Mandant, false);
		}

		/// <summary>
		/// Gets the related KostenstellenUmlageItem items using ToZiel.
		/// </summary>
		public KostenstellenUmlageSet GetRelatedKostenstellenUmlageToZiel()
		{
			// Same as the KstStelle variant, but this item's KstStelle is passed as the Ziel
			// filter.
			if (State == EntityDataState.New)
				return new KostenstellenUmlageSet();
			return KostenstellenUmlageSet.FetchByKostenstellenUsingZiel( Adapter, this.KstStelle, this.Mandant, false);
		}
		#endregion Related item methods

		#region clanimplementation Utility methods
		#region Utility methods
		/// <summary>
		/// Copies this item's KstStelle and Mandant onto a KostenstellenUmlageItem child and leaves
		/// any other child type untouched. For example, with this item at KstStelle "100" and
		/// Mandant 1, the child gets KstStelle "100" and Mandant 1 and keeps its own Ziel.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if( childEntity is KostenstellenUmlageItem)
			{
				((KostenstellenUmlageItem)childEntity).KstStelle = this.KstStelle;
				((KostenstellenUmlageItem)childEntity).Mandant = this.Mandant;
				return;
			}
		}
		#endregion Utility methods
		#endregion clanimplementation Utility methods
	}
}
