/*
 * Holds a plan keyed by PlanID and Mandant, with source and target cost group numbers, and owns a
 * set of UmlageSchrittItem children. RelatedUmlageSchritt loads that set on first access, makes
 * this item its Parent and caches it in the item's Container. UpdateConstrainedData copies PlanID
 * and Mandant into each step child it is given. Static Create, Fetch and Delete follow the same
 * adapter pattern as the other items.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {
// Strongly typed item class for the DataSet 'UmlagePlanItem'.

	[Serializable()]
	public class UmlagePlanItem : EntityItem {
		public const string PlanIDFieldID = "PlanID";
		public const string MandantFieldID = "Mandant";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string QuellkostenGruppeFieldID = "QuellkostenGruppe";
		public const string ZielkostenGruppeFieldID = "ZielkostenGruppe";
		public const string MemoFieldID = "Memo";
		public const string TimestampFieldID = "Timestamp";
		public UmlagePlanItem() {
		}

		public UmlagePlanItem(short planID, short mandant) {
			this.PlanID = planID;
			
			this.Mandant = mandant;
		}
		/// <summary>
		/// Clones the source and resets PlanID to 0, so the copy keeps Mandant and every other
		/// field but not the plan key.
		/// </summary>
		public UmlagePlanItem(UmlagePlanItem source) {
			base.Clone(source);
			
			this.PlanID = 0;
		}
		public short PlanID {
			get { return this.GetInt16(PlanIDFieldID); }
			set { this[PlanIDFieldID] = value; }
		}
		
		public short Mandant {
			get { return this.GetInt16(MandantFieldID);}
			set { this[MandantFieldID] = value; }
		}
		public string Bezeichnung {
			get { return this.GetString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
		/// <summary>
		/// Both cost group fields are required shorts with no nullable or ...Value form.
		/// </summary>
		public short QuellkostenGruppe {
			get { return this.GetInt16(QuellkostenGruppeFieldID); }
			set { this[QuellkostenGruppeFieldID] = value; }
		}
		public short ZielkostenGruppe {
			get { return this.GetInt16(ZielkostenGruppeFieldID); }
			set { this[ZielkostenGruppeFieldID] = value; }
		}
		public string Memo {
			get { return (string) this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MemoValue {
			get { return this.GetString(MemoFieldID); }
		}
		[HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;}
		}
		public override Type EntityType {
			get { return typeof(UmlagePlanItem);}
		}
		/// <summary>
		/// The child set is cached under the key "RelatedUmlageSchritt". Once cached it is returned
		/// unchanged, so a later change to PlanID or Mandant does not reload it.
		/// </summary>
		[TypeContained(typeof(UmlageSchrittItem))]
		public UmlageSchrittSet RelatedUmlageSchritt {
			get {
				 UmlageSchrittSet s = (UmlageSchrittSet)
					base.Container.GetChild("RelatedUmlageSchritt");
				// On the first read GetChild yields null, so the set is obtained, which means
				// fetched or created empty for a New item, then linked to this item and stored.
				if (s == null) {
					s = GetRelatedUmlageSchritt();
					s.Parent = this;
					base.Container.AddChild("RelatedUmlageSchritt", s);
				}
				return s;
			}
		}
		public static UmlagePlanItem Create( IEntityAdapter adapter, short planID, short mandant) {
			UmlagePlanItem newItem = new UmlagePlanItem(planID, mandant);
			newItem.Adapter = adapter;
			return newItem;
		}
		public static UmlagePlanItem Fetch( IEntityAdapter adapter, short planID, short mandant) {
			return Fetch(adapter, planID, mandant, false);
		}

		public static UmlagePlanItem Fetch( IEntityAdapter adapter, short planID, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PlanIDFieldID, (object) planID);
			parameters.AddClauseParameter(MandantFieldID, (object) mandant);
			return Fetch(adapter, parameters);
		}
		public static UmlagePlanItem Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (UmlagePlanItem) adapter.Fetch<UmlagePlanItem>(parameters);
		}		
		/// <summary>
		/// Only the plan row is addressed: a key-only item goes to TryDelete, and this method does
		/// nothing with the step children.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, short planID, short mandant ) {
			UmlagePlanItem tmpItem = new UmlagePlanItem(planID, mandant);
			var res = adapter.TryDelete(tmpItem);
			return res.IsSucceeded;
		}
		
		/// <summary>
		/// An item in the New state has no stored steps, so an empty set is returned instead of a
		/// query.
		/// </summary>
		public UmlageSchrittSet GetRelatedUmlageSchritt() {
			if (this.State == EntityDataState.New) {
				return new UmlageSchrittSet();
			}
			
			// Fetches steps by this item's PlanID and Mandant, always with uncommittedSnapshot
			// false.
			return UmlageSchrittSet.Fetch(this.Adapter, this.PlanID, this.Mandant, false);
		}
		
		protected override void UpdateConstrainedData( IEntityItem childEntity ) {
			// Only UmlageSchrittItem children receive values; each gets this plan's PlanID and
			// Mandant, and any other child type is left unchanged.
			if (childEntity is UmlageSchrittItem) {
				((UmlageSchrittItem) childEntity).PlanID = this.PlanID;
				((UmlageSchrittItem) childEntity).Mandant = this.Mandant;
				return;
			}
		}
	}
}
