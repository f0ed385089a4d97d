/*
 * Holds one decimal Anteil for a Periode within a step, keyed by Periode, SchrittID and Mandant.
 * The key constructor, Create, Fetch and Delete take the key in that order. Fetch builds clause
 * parameters for the adapter, and Delete sends a key-only temporary item to TryDelete.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {
// Strongly typed item class for the DataSet 'UmlagePeriodenanteilItem'.

	[Serializable()]
	public class UmlagePeriodenanteilItem : EntityItem {
		public const string PeriodeFieldID = "Periode";
		public const string SchrittIDFieldID = "SchrittID";
		public const string MandantFieldID = "Mandant";
		public const string AnteilFieldID = "Anteil";
		public const string TimestampFieldID = "Timestamp";
		public UmlagePeriodenanteilItem() {
		}

		/// <summary>
		/// Periode is an int while SchrittID and Mandant are shorts, so argument order matters when
		/// literals are passed.
		/// </summary>
		public UmlagePeriodenanteilItem(int periode, short schrittID, short mandant) {
			this.Periode = periode;
			
			this.SchrittID = schrittID;
			
			this.Mandant = mandant;
		}
		/// <summary>
		/// The copy keeps Periode, SchrittID and Mandant from the source, so it carries the same
		/// key.
		/// </summary>
		public UmlagePeriodenanteilItem(UmlagePeriodenanteilItem source) {
			base.Clone(source);
		}
		public int Periode {
			get { return this.GetInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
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
		/// A required decimal with no nullable variant, read through GetDecimal.
		/// </summary>
		public decimal Anteil {
			get { return this.GetDecimal(AnteilFieldID); }
			set { this[AnteilFieldID] = value;}
		}
		[HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;}
		}
		public override Type EntityType {
			get { return typeof(UmlagePeriodenanteilItem);}
		}
		public static UmlagePeriodenanteilItem Create( IEntityAdapter adapter, int periode, short schrittID, short mandant) {
			UmlagePeriodenanteilItem newItem = new UmlagePeriodenanteilItem(periode, schrittID, mandant);
			newItem.Adapter = adapter;
			return newItem;
		}
		/// <summary>
		/// Passes uncommittedSnapshot as false.
		/// </summary>
		public static UmlagePeriodenanteilItem Fetch( IEntityAdapter adapter, int periode, short schrittID, short mandant) {
			return Fetch(adapter, periode, schrittID, mandant, false);
		}

		/// <summary>
		/// For periode 3, schrittID 2 and mandant 1, the clauses read Periode = 3, SchrittID = 2
		/// and Mandant = 1.
		/// </summary>
		public static UmlagePeriodenanteilItem Fetch( IEntityAdapter adapter, int periode, short schrittID, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PeriodeFieldID, (object) periode);
			parameters.AddClauseParameter(SchrittIDFieldID, (object) schrittID);
			parameters.AddClauseParameter(MandantFieldID, (object) mandant);
			return Fetch(adapter, parameters);
		}
		public static UmlagePeriodenanteilItem Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (UmlagePeriodenanteilItem) adapter.Fetch<UmlagePeriodenanteilItem>(parameters);
		}		
		/// <summary>
		/// Only the key is set on the temporary item; the result is the IsSucceeded flag from
		/// TryDelete.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, int periode, short schrittID, short mandant ) {
			UmlagePeriodenanteilItem tmpItem = new UmlagePeriodenanteilItem(periode, schrittID, mandant);
			var res = adapter.TryDelete(tmpItem);
			return res.IsSucceeded;
		}
		
		/// <summary>
		/// Empty: this item passes no values to children.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity ) {
		}
	}
}
