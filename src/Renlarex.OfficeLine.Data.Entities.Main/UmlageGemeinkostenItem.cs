/*
 * Holds one row with Von and Bis strings, keyed by Von, SchrittID and Mandant. The key
 * constructor, Create, Fetch and Delete all take those three key values in the same order. Fetch
 * routes them into a QueryParameterList for the adapter, and Delete hands a key-only item to
 * TryDelete.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {
// Strongly typed item class for the DataSet 'UmlageGemeinkostenItem'.

	[Serializable()]
	public class UmlageGemeinkostenItem : EntityItem {
		public const string VonFieldID = "Von";
		public const string SchrittIDFieldID = "SchrittID";
		public const string MandantFieldID = "Mandant";
		public const string BisFieldID = "Bis";
		public const string TimestampFieldID = "Timestamp";
		public UmlageGemeinkostenItem() {
		}

		/// <summary>
		/// Arguments ("100", 2, 1) set Von to "100", SchrittID to 2 and Mandant to 1.
		/// </summary>
		public UmlageGemeinkostenItem(string von, short schrittID, short mandant) {
			this.Von = von;
			
			this.SchrittID = schrittID;
			
			this.Mandant = mandant;
		}
		/// <summary>
		/// Unlike the stream and plan items, this copy keeps all three key values of the source.
		/// </summary>
		public UmlageGemeinkostenItem(UmlageGemeinkostenItem source) {
			base.Clone(source);
		}
		public string Von {
			get { return this.GetString(VonFieldID); }
			set { this[VonFieldID] = value; }
		}
		
		public short SchrittID {
			get { return this.GetInt16(SchrittIDFieldID); }
			set { this[SchrittIDFieldID] = value; }
		}
		
		public short Mandant {
			get { return this.GetInt16(MandantFieldID);}
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Bis has only a non-nullable accessor and so has no ...Value twin.
		/// </summary>
		public string Bis {
			get { return this.GetString(BisFieldID); }
			set { this[BisFieldID] = value; }
		}
		[HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;}
		}
		public override Type EntityType {
			get { return typeof(UmlageGemeinkostenItem);}
		}
		public static UmlageGemeinkostenItem Create( IEntityAdapter adapter, string von, short schrittID, short mandant) {
			UmlageGemeinkostenItem newItem = new UmlageGemeinkostenItem(von, schrittID, mandant);
			newItem.Adapter = adapter;
			return newItem;
		}
		/// <summary>
		/// Passes uncommittedSnapshot as false.
		/// </summary>
		public static UmlageGemeinkostenItem Fetch( IEntityAdapter adapter, string von, short schrittID, short mandant) {
			return Fetch(adapter, von, schrittID, mandant, false);
		}

		/// <summary>
		/// All three key parts become clause parameters, in the order Von, SchrittID, Mandant.
		/// </summary>
		public static UmlageGemeinkostenItem Fetch( IEntityAdapter adapter, string von, short schrittID, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(VonFieldID, (object) von);
			parameters.AddClauseParameter(SchrittIDFieldID, (object) schrittID);
			parameters.AddClauseParameter(MandantFieldID, (object) mandant);
			return Fetch(adapter, parameters);
		}
		public static UmlageGemeinkostenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (UmlageGemeinkostenItem) adapter.Fetch<UmlageGemeinkostenItem>(parameters);
		}		
		/// <summary>
		/// Only the key fields are set on the temporary item; the returned flag is IsSucceeded from
		/// the TryDelete result.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, string von, short schrittID, short mandant ) {
			UmlageGemeinkostenItem tmpItem = new UmlageGemeinkostenItem(von, schrittID, mandant);
			var res = adapter.TryDelete(tmpItem);
			return res.IsSucceeded;
		}
		
		/// <summary>
		/// Empty: no child entity receives values from this item.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity ) {
		}
	}
}
