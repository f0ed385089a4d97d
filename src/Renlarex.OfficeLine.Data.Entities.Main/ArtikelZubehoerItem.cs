/*
 * Represents one accessory link keyed by ZubehoerID and Mandant. It records an origin
 * (UrsprungsArt, Ursprungsnummer, UrsprungsAuspraegungID), a target (ZubehoerArt, Zubehoernummer,
 * ZubehoerAuspraegungID) and quantity and price settings. Most fields can be null: each is exposed
 * as a nullable property plus a read-only ...Value twin that reads the same field through the
 * non-nullable getter. Child ArtikelZubehoerStaffel rows are loaded lazily and cached in the base
 * Container. UpdateConstrainedData copies this item's key into such children, so they stay tied to
 * their parent. Create, Fetch and Delete follow the same adapter pattern as the other item types.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class ArtikelZubehoerItem : EntityItem
	{
		/// <summary />
		public const string ZubehoerIDFieldID = "ZubehoerID";
		/// <summary />
		public const string MandantFieldID = "Mandant";
		/// <summary />
		public const string UrsprungsArtFieldID = "UrsprungsArt";
		/// <summary />
		public const string UrsprungsnummerFieldID = "Ursprungsnummer";
		/// <summary />
		public const string UrsprungsAuspraegungIDFieldID = "UrsprungsAuspraegungID";
		/// <summary />
		public const string ZubehoerArtFieldID = "ZubehoerArt";
		/// <summary />
		public const string ZubehoernummerFieldID = "Zubehoernummer";
		/// <summary />
		public const string ZubehoerAuspraegungIDFieldID = "ZubehoerAuspraegungID";
		/// <summary />
		public const string AutomatischFieldID = "Automatisch";
		/// <summary />
		public const string MengenberechnungFieldID = "Mengenberechnung";
		/// <summary />
		public const string MengenFaktorFieldID = "MengenFaktor";
		/// <summary />
		public const string BasismengeneinheitFieldID = "Basismengeneinheit";
		/// <summary />
		public const string PreisgrundlagenFieldID = "Preisgrundlagen";
		/// <summary />
		public const string ManuellerPreisFieldID = "ManuellerPreis";
		/// <summary />
		public const string PreislisteIDFieldID = "PreislisteID";
		/// <summary />
		public const string TimestampFieldID = "Timestamp";

		#region Construction
		/// <summary />
		public ArtikelZubehoerItem() : base() { }

		/// <summary />
		public ArtikelZubehoerItem(System.Int32 zubehoerID, System.Int16 mandant) : this()
		{
			// Only the key is set; every other field stays unset until it is assigned or fetched.
			this.ZubehoerID = zubehoerID;
			this.Mandant = mandant;
		}

		/// <summary />
		public ArtikelZubehoerItem(ArtikelZubehoerItem source) : this() { this.Clone(source); this.ZubehoerID = 0; }

		#endregion
		#region Custom Property Access
		/// <summary />
		public System.Int32 ZubehoerID
		{
			get { return this.GetInt32(ZubehoerIDFieldID); }
			set { this[ZubehoerIDFieldID] = value; }
		}

		/// <summary />
		public System.Int16 Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary />
		public System.Nullable<System.Int16> UrsprungsArt
		{
			// The nullable property both reads and writes the field. The UrsprungsArtValue twin
			// below reads the same field through GetInt16 and has no setter, so writes must go
			// through this property.
			get { return this.GetNullableInt16(UrsprungsArtFieldID); }
			set { this[UrsprungsArtFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Int16 UrsprungsArtValue
		{
			get { return this.GetInt16(UrsprungsArtFieldID); }
		}

		/// <summary />
		public string Ursprungsnummer
		{
			// String fields follow the same pair pattern: this property reads via
			// GetNullableString, and the ...Value twin reads via GetString.
			get { return this.GetNullableString(UrsprungsnummerFieldID); }
			set { this[UrsprungsnummerFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string UrsprungsnummerValue
		{
			get { return this.GetString(UrsprungsnummerFieldID); }
		}

		/// <summary />
		public System.Nullable<System.Int32> UrsprungsAuspraegungID
		{
			get { return this.GetNullableInt32(UrsprungsAuspraegungIDFieldID); }
			set { this[UrsprungsAuspraegungIDFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Int32 UrsprungsAuspraegungIDValue
		{
			get { return this.GetInt32(UrsprungsAuspraegungIDFieldID); }
		}

		/// <summary />
		public System.Nullable<System.Int16> ZubehoerArt
		{
			get { return this.GetNullableInt16(ZubehoerArtFieldID); }
			set { this[ZubehoerArtFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Int16 ZubehoerArtValue
		{
			get { return this.GetInt16(ZubehoerArtFieldID); }
		}

		/// <summary />
		public string Zubehoernummer
		{
			get { return this.GetNullableString(ZubehoernummerFieldID); }
			set { this[ZubehoernummerFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string ZubehoernummerValue
		{
			get { return this.GetString(ZubehoernummerFieldID); }
		}

		/// <summary />
		public System.Nullable<System.Int32> ZubehoerAuspraegungID
		{
			get { return this.GetNullableInt32(ZubehoerAuspraegungIDFieldID); }
			set { this[ZubehoerAuspraegungIDFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Int32 ZubehoerAuspraegungIDValue
		{
			get { return this.GetInt32(ZubehoerAuspraegungIDFieldID); }
		}

		/// <summary />
		public bool Automatisch
		{
			// The field is stored as an Int16. The setter writes -1 for true and 0 for false. The
			// getter uses Convert.ToBoolean, so any nonzero value reads as true. For example, a
			// stored -1 or 1 gives true, and 0 gives false.
			get { return Convert.ToBoolean(this.GetInt16(AutomatischFieldID)); }
			set { if (value) this[AutomatischFieldID] = (System.Int16)(-1); else this[AutomatischFieldID] = (System.Int16)0; }
		}

		/// <summary />
		public System.Nullable<System.Int16> Mengenberechnung
		{
			get { return this.GetNullableInt16(MengenberechnungFieldID); }
			set { this[MengenberechnungFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Int16 MengenberechnungValue
		{
			get { return this.GetInt16(MengenberechnungFieldID); }
		}

		/// <summary />
		public System.Nullable<System.Decimal> MengenFaktor
		{
			get { return this.GetNullableDecimal(MengenFaktorFieldID); }
			set { this[MengenFaktorFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Decimal MengenFaktorValue
		{
			get { return this.GetDecimal(MengenFaktorFieldID); }
		}

		/// <summary />
		public string Basismengeneinheit
		{
			get { return this.GetNullableString(BasismengeneinheitFieldID); }
			set { this[BasismengeneinheitFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string BasismengeneinheitValue
		{
			get { return this.GetString(BasismengeneinheitFieldID); }
		}

		/// <summary />
		public System.Nullable<System.Int16> Preisgrundlagen
		{
			get { return this.GetNullableInt16(PreisgrundlagenFieldID); }
			set { this[PreisgrundlagenFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Int16 PreisgrundlagenValue
		{
			get { return this.GetInt16(PreisgrundlagenFieldID); }
		}

		/// <summary />
		public System.Nullable<System.Decimal> ManuellerPreis
		{
			get { return this.GetNullableDecimal(ManuellerPreisFieldID); }
			set { this[ManuellerPreisFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Decimal ManuellerPreisValue
		{
			get { return this.GetDecimal(ManuellerPreisFieldID); }
		}

		/// <summary />
		public System.Nullable<System.Int32> PreislisteID
		{
			get { return this.GetNullableInt32(PreislisteIDFieldID); }
			set { this[PreislisteIDFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Int32 PreislisteIDValue
		{
			get { return this.GetInt32(PreislisteIDFieldID); }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(ArtikelZubehoerItem); } }

		/// <summary />
		[TypeContainedAttribute(typeof(ArtikelZubehoerStaffelItem))]
		public ArtikelZubehoerStaffelSet RelatedArtikelZubehoerStaffel { 
			get {
				// The child set is cached in Container under the name
				// "RelatedArtikelZubehoerStaffel". The same string is used for lookup and for
				// storage, so the two must stay identical.
				ArtikelZubehoerStaffelSet set = (ArtikelZubehoerStaffelSet)this.Container.GetChild("RelatedArtikelZubehoerStaffel");
				if (set == null) {
					// On first access the set is created or fetched. Its Parent is then set to
					// this item before it is stored, so the next read finds it in Container
					// instead of fetching again.
					set = this.GetRelatedArtikelZubehoerStaffel();
					set.Parent = this;
					this.Container.AddChild("RelatedArtikelZubehoerStaffel", set);
				}
				return set;
			}
		}
		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static ArtikelZubehoerItem Create(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant)
		{
			// No database call is made here; the keyed item is only built and the adapter
			// attached.
			ArtikelZubehoerItem e = new ArtikelZubehoerItem(zubehoerID, mandant);
			e.Adapter = adapter;
			return e;
		}

		/// <summary />
		public static ArtikelZubehoerItem Fetch(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant)
		{
			// Defaults uncommittedSnapshot to false, which means a committed read.
			return ArtikelZubehoerItem.Fetch(adapter, zubehoerID, mandant, false);
		}

		/// <summary />
		public static ArtikelZubehoerItem Fetch(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// The two key fields, ZubehoerID and Mandant, are the only clause parameters.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ZubehoerIDFieldID, zubehoerID);
			p.AddClauseParameter(MandantFieldID, mandant);
			return ArtikelZubehoerItem.Fetch(adapter, p);
		}

		/// <summary />
		public static ArtikelZubehoerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelZubehoerItem>(parameters);
		}

		/// <summary />
		public static bool Delete(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant)
		{
			// A key-only item is built and passed to TryDelete without being fetched first; only
			// the IsSucceeded flag of the result is returned.
			ArtikelZubehoerItem entity = new ArtikelZubehoerItem(zubehoerID, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary />
		public ArtikelZubehoerStaffelSet GetRelatedArtikelZubehoerStaffel()
		{
			// A New item has no stored children to load, so an empty set is returned without
			// touching the adapter.
			if (this.State == EntityDataState.New)
				return new ArtikelZubehoerStaffelSet();
			// Loads the children matching this item's ZubehoerID and Mandant as a committed read,
			// through the extra Fetch overload on ArtikelZubehoerStaffelSet.
			return ArtikelZubehoerStaffelSet.Fetch(this.Adapter, ZubehoerID, Mandant, false);
		}

		#endregion
		/// <summary>Is called to update child entiteis which relate only to a subset of fields</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only ArtikelZubehoerStaffelItem children are updated: they receive this item's
			// ZubehoerID and Mandant, which form part of their own key. Children of any other type
			// are left unchanged.
			if (childEntity is ArtikelZubehoerStaffelItem) {
				((ArtikelZubehoerStaffelItem)childEntity).ZubehoerID = this.ZubehoerID;
				((ArtikelZubehoerStaffelItem)childEntity).Mandant = this.Mandant;
				return;
			}
		}
	}
}
