/*
 * Maps one EdiVDAOLConvertItem entry keyed by a single Int32 Id, with nullable Mandant,
 * VDASchluesselId, OLValue, OLType and OLDezimal fields. There is no key constructor: Create
 * returns a blank item with only the adapter attached, and Delete sets just Id on a fresh item
 * before calling TryDelete. Each nullable property has a hidden Value twin that reads the same
 * field through the non-nullable getter.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using System.Drawing.Design;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiVDAOLConvertItem

	[Serializable]
	public class EdiVDAOLConvertItem : EntityItem
	{
		#region Field IDs

		public const string IdFieldID = "Id";
		public const string MandantFieldID = "Mandant";
		public const string VDASchluesselIdFieldID = "VDASchluesselId";
		public const string OLValueFieldID = "OLValue";
		public const string OLTypeFieldID = "OLType";
		public const string OLDezimalFieldID = "OLDezimal";
		public const string TimestampFieldID = "Timestamp";

		#endregion // Field IDs

		#region Constructors
		
		public EdiVDAOLConvertItem() : base() {}
		
		public EdiVDAOLConvertItem(EdiVDAOLConvertItem source) : base()
		{
			base.Clone(source);
		}
		
		#endregion // Constructors
		
		#region Entity dependent Properties
		
		public Int32 Id
		{
			get { return GetInt32("Id"); }
			set { this["Id"] = value; }
		}
		/// <summary>
		/// This is nullable here, while the set's Fetch always passes a non-null Int16 as the
		/// Mandant clause.
		/// </summary>
		public Int16? Mandant
		{
			get { return GetNullableInt16("Mandant"); }
			set { this["Mandant"] = value; }
		}

		/// <summary>
		/// Reads Mandant through GetInt16 instead of GetNullableInt16, and Browsable(false) keeps
		/// it out of property grids.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 MandantValue
		{
			get { return GetInt16("Mandant"); }
		}
		public Int32? VDASchluesselId
		{
			get { return GetNullableInt32("VDASchluesselId"); }
			set { this["VDASchluesselId"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 VDASchluesselIdValue
		{
			get { return GetInt32("VDASchluesselId"); }
		}
		public String OLValue
		{
			get { return GetNullableString("OLValue"); }
			set { this["OLValue"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String OLValueValue
		{
			get { return GetString("OLValue"); }
		}
		public String OLType
		{
			get { return GetNullableString("OLType"); }
			set { this["OLType"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String OLTypeValue
		{
			get { return GetString("OLType"); }
		}
		public Int16? OLDezimal
		{
			get { return GetNullableInt16("OLDezimal"); }
			set { this["OLDezimal"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 OLDezimalValue
		{
			get { return GetInt16("OLDezimal"); }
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
			get { return typeof (EdiVDAOLConvertItem); }
		}
		
		/// <summary>
		/// Only attaches the adapter; unlike Fetch and Delete it takes no Id, so no field is
		/// assigned by this code.
		/// </summary>
		public static EdiVDAOLConvertItem Create(IEntityAdapter adapter)
		{
			EdiVDAOLConvertItem entity = new EdiVDAOLConvertItem();
			entity.Adapter = adapter;
			return entity;
		}

		public static EdiVDAOLConvertItem Fetch(IEntityAdapter adapter, Int32 id)
		{
			return Fetch(adapter, id, false);
		}

		/// <summary>
		/// Id is the only clause parameter; uncommittedSnapshot goes to the parameter list, and the
		/// two-argument overload fixes it at false.
		/// </summary>
		public static EdiVDAOLConvertItem Fetch(IEntityAdapter adapter, Int32 id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Id", id);
			return Fetch(adapter, parameters);
		}

		public static EdiVDAOLConvertItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiVDAOLConvertItem>(parameters);
		}

		/// <summary>
		/// With no key constructor, the item is created blank and Id is set as its only field
		/// before TryDelete; the method returns IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 id)
		{
			EdiVDAOLConvertItem item = new EdiVDAOLConvertItem();
			item.Id = id;
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}

		/// <summary>
		/// Empty: no data is pushed to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion // EntityItem implementation
	}

	#endregion // EdiVDAOLConvertItem
}
