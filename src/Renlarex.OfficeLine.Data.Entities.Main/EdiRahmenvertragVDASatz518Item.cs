/*
 * Maps one EdiRahmenvertragVDASatz518Item entry keyed by RavId, Mandant and SatzID, carrying three
 * optional text fields and a row timestamp. Properties go through the EntityItem base's typed
 * getters and string indexer. Each optional text has a nullable property plus a hidden Value twin
 * that reads the same field. Create, the Fetch chain and Delete all take the key in the same order
 * and hand the work to the IEntityAdapter.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using System.Drawing.Design;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiRahmenvertragVDASatz518Item

	[Serializable]
	public class EdiRahmenvertragVDASatz518Item : EntityItem
	{
		#region Field IDs

		public const string RavIdFieldID = "RavId";
		public const string MandantFieldID = "Mandant";
		public const string SatzIDFieldID = "SatzID";
		public const string Text1FieldID = "Text1";
		public const string Text2FieldID = "Text2";
		public const string Text3FieldID = "Text3";
		public const string TimestampFieldID = "Timestamp";

		#endregion // Field IDs

		#region Constructors
		
		public EdiRahmenvertragVDASatz518Item() : base() {}
		
		/// <summary>
		/// ravId and satzID are both Int32, so swapping them still compiles; keep the order RavId,
		/// Mandant, SatzID used everywhere in this class and in the set's FindItem.
		/// </summary>
		public EdiRahmenvertragVDASatz518Item(Int32 ravId, Int16 mandant, Int32 satzID) : base()
		{
			RavId = ravId;
			Mandant = mandant;
			SatzID = satzID;
		}

		public EdiRahmenvertragVDASatz518Item(EdiRahmenvertragVDASatz518Item source) : base()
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
		public Int32 SatzID
		{
			get { return GetInt32("SatzID"); }
			set { this["SatzID"] = value; }
		}
		public String Text1
		{
			get { return GetNullableString("Text1"); }
			set { this["Text1"] = value; }
		}

		/// <summary>
		/// Browsable(false) keeps this copy of Text1 out of property grids; it reads through
		/// GetString, while Text1 reads through GetNullableString.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text1Value
		{
			get { return GetString("Text1"); }
		}
		public String Text2
		{
			get { return GetNullableString("Text2"); }
			set { this["Text2"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text2Value
		{
			get { return GetString("Text2"); }
		}
		public String Text3
		{
			get { return GetNullableString("Text3"); }
			set { this["Text3"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String Text3Value
		{
			get { return GetString("Text3"); }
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
			get { return typeof (EdiRahmenvertragVDASatz518Item); }
		}
		
		/// <summary>
		/// Only sets the key and attaches the adapter; the text fields are left for the caller to
		/// assign.
		/// </summary>
		public static EdiRahmenvertragVDASatz518Item Create(IEntityAdapter adapter, Int32 ravId, Int16 mandant, Int32 satzID)
		{
			EdiRahmenvertragVDASatz518Item entity = new EdiRahmenvertragVDASatz518Item(ravId, mandant, satzID);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Example: Fetch(adapter, 12, 1, 3) reaches the next overload with false and builds the
		/// clause parameters RavId=12, Mandant=1, SatzID=3.
		/// </summary>
		public static EdiRahmenvertragVDASatz518Item Fetch(IEntityAdapter adapter, Int32 ravId, Int16 mandant, Int32 satzID)
		{
			return Fetch(adapter, ravId, mandant, satzID, false);
		}

		/// <summary>
		/// Passes uncommittedSnapshot to the parameter list unchanged; all filtering is by the
		/// three key clause parameters.
		/// </summary>
		public static EdiRahmenvertragVDASatz518Item Fetch(IEntityAdapter adapter, Int32 ravId, Int16 mandant, Int32 satzID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("RavId", ravId);
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("SatzID", satzID);
			return Fetch(adapter, parameters);
		}

		public static EdiRahmenvertragVDASatz518Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiRahmenvertragVDASatz518Item>(parameters);
		}

		/// <summary>
		/// Sends an item holding just the three key values to TryDelete and returns its IsSucceeded
		/// flag.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 ravId, Int16 mandant, Int32 satzID)
		{
			EdiRahmenvertragVDASatz518Item item = new EdiRahmenvertragVDASatz518Item(ravId, mandant, satzID);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}

		/// <summary>
		/// Empty: no values are handed to a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion // EntityItem implementation
	}

	#endregion // EdiRahmenvertragVDASatz518Item
}
