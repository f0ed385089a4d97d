/*
 * Maps one EdiRahmenvertragVDASatz517Item entry keyed by RavId, PamNummerKunde and Mandant, and
 * every property reads and writes a named field of the EntityItem base through its typed getters
 * and string indexer. Create builds a new item with its key and adapter. The Fetch overloads turn
 * the key into clause parameters and end in the QueryParameterList overload, and Delete sends a
 * key-only item to TryDelete. Optional columns come as a nullable property plus a hidden Value
 * twin that reads the same field through the non-nullable getter.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using System.Drawing.Design;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiRahmenvertragVDASatz517Item

	[Serializable]
	public class EdiRahmenvertragVDASatz517Item : EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Each constant equals the field name that the matching property passes to the base
		/// getters and indexer, so renaming only one side leaves them out of step.
		/// </summary>
		public const string RavIdFieldID = "RavId";
		public const string MandantFieldID = "Mandant";
		public const string PamNummerKundeFieldID = "PamNummerKunde";
		public const string PamNummerLieferantFieldID = "PamNummerLieferant";
		public const string FuellmengeFieldID = "Fuellmenge";
		public const string VerbrauchsstelleFieldID = "Verbrauchsstelle";
		public const string NullstellungsFZFieldID = "NullstellungsFZ";
		public const string TimestampFieldID = "Timestamp";

		#endregion // Field IDs

		#region Constructors
		
		public EdiRahmenvertragVDASatz517Item() : base() {}
		
		/// <summary>
		/// Sets only the three key fields, the same ones that Fetch, Delete and the set's FindItem
		/// take.
		/// </summary>
		public EdiRahmenvertragVDASatz517Item(Int32 ravId, String pamNummerKunde, Int16 mandant) : base()
		{
			RavId = ravId;
			PamNummerKunde = pamNummerKunde;
			Mandant = mandant;
		}

		/// <summary>
		/// Fills this item from source through the base Clone method rather than property by
		/// property.
		/// </summary>
		public EdiRahmenvertragVDASatz517Item(EdiRahmenvertragVDASatz517Item source) : base()
		{
			base.Clone(source);
		}
		
		#endregion // Constructors
		
		#region Entity dependent Properties
		
		public Int32 RavId
		{
			get { return GetInt32("RavId"); }
			set { this["RavId"] = value; }
		}
		public Int16 Mandant
		{
			get { return GetInt16("Mandant"); }
			set { this["Mandant"] = value; }
		}
		public String PamNummerKunde
		{
			get { return GetString("PamNummerKunde"); }
			set { this["PamNummerKunde"] = value; }
		}
		public String PamNummerLieferant
		{
			get { return GetNullableString("PamNummerLieferant"); }
			set { this["PamNummerLieferant"] = value; }
		}

		/// <summary>
		/// Browsable(false) hides this twin of PamNummerLieferant from property grids; it reads the
		/// same field through GetString instead of GetNullableString.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String PamNummerLieferantValue
		{
			get { return GetString("PamNummerLieferant"); }
		}
		public Decimal? Fuellmenge
		{
			get { return GetNullableDecimal("Fuellmenge"); }
			set { this["Fuellmenge"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal FuellmengeValue
		{
			get { return GetDecimal("Fuellmenge"); }
		}
		public String Verbrauchsstelle
		{
			get { return GetNullableString("Verbrauchsstelle"); }
			set { this["Verbrauchsstelle"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String VerbrauchsstelleValue
		{
			get { return GetString("Verbrauchsstelle"); }
		}
		public Decimal? NullstellungsFZ
		{
			get { return GetNullableDecimal("NullstellungsFZ"); }
			set { this["NullstellungsFZ"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal NullstellungsFZValue
		{
			get { return GetDecimal("NullstellungsFZ"); }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return GetBytes("Timestamp"); }
			set { this["Timestamp"] = value; }
		}

		#endregion // Entity dependent Properties
		#region EntityItem implementation

		public override Type EntityType
		{
			get { return typeof (EdiRahmenvertragVDASatz517Item); }
		}
		
		/// <summary>
		/// Gives the new item its key and the adapter in one step; no other field is assigned here.
		/// </summary>
		public static EdiRahmenvertragVDASatz517Item Create(IEntityAdapter adapter, Int32 ravId, String pamNummerKunde, Int16 mandant)
		{
			EdiRahmenvertragVDASatz517Item entity = new EdiRahmenvertragVDASatz517Item(ravId, pamNummerKunde, mandant);
			entity.Adapter = adapter;
			return entity;
		}

		public static EdiRahmenvertragVDASatz517Item Fetch(IEntityAdapter adapter, Int32 ravId, String pamNummerKunde, Int16 mandant)
		{
			return Fetch(adapter, ravId, pamNummerKunde, mandant, false);
		}

		/// <summary>
		/// Adds one clause parameter per key field, in the order RavId, PamNummerKunde, Mandant,
		/// and passes uncommittedSnapshot on to the parameter list; the shorter overload fixes it
		/// at false.
		/// </summary>
		public static EdiRahmenvertragVDASatz517Item Fetch(IEntityAdapter adapter, Int32 ravId, String pamNummerKunde, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("RavId", ravId);
			parameters.AddClauseParameter("PamNummerKunde", pamNummerKunde);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static EdiRahmenvertragVDASatz517Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiRahmenvertragVDASatz517Item>(parameters);
		}

		/// <summary>
		/// Builds an item carrying only the key, hands it to TryDelete and returns the result's
		/// IsSucceeded flag, so callers learn of a failed delete through the returned bool.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 ravId, String pamNummerKunde, Int16 mandant)
		{
			EdiRahmenvertragVDASatz517Item item = new EdiRahmenvertragVDASatz517Item(ravId, pamNummerKunde, mandant);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}

		/// <summary>
		/// Left empty: this item passes no data to a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion // EntityItem implementation
	}

	#endregion // EdiRahmenvertragVDASatz517Item
}
