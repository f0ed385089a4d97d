/*
 * Maps one row keyed by Tabelle and Mandant, with a nullable Tan value, onto an EntityItem whose
 * values sit in the base field store. Properties read through typed getters and write through the
 * indexer keyed by the FieldID constants. Create, the Fetch overloads and Delete are static entry
 * points that work from the key pair and hand all storage work to the IEntityAdapter.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Transactions zählen, Key wird angegeben
	/// </summary>
	[Serializable()]
	public class TanItem : EntityItem
	{
		#region FieldID constants
		/// <summary>
		/// Field keys shared by the properties and by the Fetch clause parameters below.
		/// </summary>
		public const string TabelleFieldID = "Tabelle";
		public const string MandantFieldID = "Mandant";
		public const string TanFieldID = "Tan";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		public TanItem()
		{
		}

		/// <summary>
		/// Assigns only the key pair; Create and Delete build their items through this constructor.
		/// </summary>
		public TanItem(string tabelle, short mandant)
		{
			this.Tabelle = tabelle;
			this.Mandant = mandant;
		}

		public TanItem(TanItem source)
		{
			this.Clone(source);
		}
		#endregion

		#region Public properties

		public string Tabelle
		{
			get => GetString(TabelleFieldID);
			set => this[TabelleFieldID] = value;
		}

		public short Mandant
		{
			get => GetInt16(MandantFieldID);
			set => this[MandantFieldID] = value;
		}

		/// <summary>
		/// Tan and TanValue read the same stored field, this one as int? and TanValue through
		/// GetInt32 as a plain int.
		/// </summary>
		public int? Tan
		{
			get => GetNullableInt32(TanFieldID);
			set => this[TanFieldID] = value;
		}

		/// <summary>
		/// Read-only; all writes to the field go through Tan.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int TanValue => GetInt32(TanFieldID);

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get => GetBytes(TimestampFieldID);
			set => this[TimestampFieldID] = value;
		}
		#endregion

		#region Public methods

		public override Type EntityType => typeof(TanItem);
		#endregion

		#region Protected methods

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

		#region Static methods

		/// <summary>
		/// Returns an item not loaded from storage, holding only the key, with Adapter set for
		/// later persistence calls.
		/// </summary>
		public static TanItem Create(IEntityAdapter adapter,
			string tabelle, short mandant)
		{
			var newItem = new TanItem(tabelle, mandant);
			newItem.Adapter = adapter;
			return newItem;
		}

		/// <summary>
		/// Shorthand for the keyed Fetch with uncommittedSnapshot false.
		/// </summary>
		public static TanItem Fetch(IEntityAdapter adapter,
			string tabelle, short mandant)
		{
			return TanItem.Fetch(adapter,
				tabelle, mandant, false);
		}

		/// <summary>
		/// Both key values become clause parameters before the parameter-list overload runs; e.g.
		/// ("T1", 2, false) adds Tabelle T1 and Mandant 2 with UncommittedSnapshot false.
		/// </summary>
		public static TanItem Fetch(IEntityAdapter adapter,
			string tabelle, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TabelleFieldID, tabelle);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return TanItem.Fetch(adapter, parameters);
		}

		public static TanItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TanItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading the row first; only IsSucceeded of the TryDelete result
		/// is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string tabelle, short mandant)
		{
			var item = new TanItem(tabelle, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
	}
}
