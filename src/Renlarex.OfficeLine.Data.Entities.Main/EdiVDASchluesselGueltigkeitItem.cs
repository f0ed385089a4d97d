/*
 * Maps one EdiVDASchluesselGueltigkeitItem entry keyed by an Int32 Id, with optional KonstantenId,
 * Norm, Satzart and FeldNr fields, an IstSystem flag and a row timestamp. Properties wrap the
 * EntityItem base's typed getters and string indexer, and the nullable fields get hidden Value
 * twins that read the same field non-nullably. IstSystem stores a boolean in an Int16 field. The
 * static Create, Fetch and Delete members pass the item or its Id to the IEntityAdapter.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using System.Drawing.Design;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiVDASchluesselGueltigkeitItem

	[Serializable]
	public class EdiVDASchluesselGueltigkeitItem : EntityItem
	{
		#region Field IDs

		public const string IdFieldID = "Id";
		public const string KonstantenIdFieldID = "KonstantenId";
		public const string NormFieldID = "Norm";
		public const string SatzartFieldID = "Satzart";
		public const string FeldNrFieldID = "FeldNr";
		public const string IstSystemFieldID = "IstSystem";
		public const string TimestampFieldID = "Timestamp";

		#endregion // Field IDs

		#region Constructors
		
		public EdiVDASchluesselGueltigkeitItem() : base() {}

		public EdiVDASchluesselGueltigkeitItem(EdiVDASchluesselGueltigkeitItem source) : base()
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
		public Int32? KonstantenId
		{
			get { return GetNullableInt32("KonstantenId"); }
			set { this["KonstantenId"] = value; }
		}

		/// <summary>
		/// Reads KonstantenId through GetInt32 instead of GetNullableInt32, and Browsable(false)
		/// keeps it out of property grids.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 KonstantenIdValue
		{
			get { return GetInt32("KonstantenId"); }
		}
		public String Norm
		{
			get { return GetNullableString("Norm"); }
			set { this["Norm"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String NormValue
		{
			get { return GetString("Norm"); }
		}
		public String Satzart
		{
			get { return GetNullableString("Satzart"); }
			set { this["Satzart"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String SatzartValue
		{
			get { return GetString("Satzart"); }
		}
		public Int16? FeldNr
		{
			get { return GetNullableInt16("FeldNr"); }
			set { this["FeldNr"] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 FeldNrValue
		{
			get { return GetInt16("FeldNr"); }
		}
		/// <summary>
		/// The field is an Int16: setting true writes -1 and setting false writes 0. The getter
		/// uses Convert.ToBoolean, so any nonzero value, such as 1 or -1, reads as true, and only 0
		/// reads as false.
		/// </summary>
		public Boolean IstSystem
		{
			get { return Convert.ToBoolean(GetInt16("IstSystem")); }
			set
			{  
				if (value)  
					this["IstSystem"] = (Int16)(-1);  
				else
					this["IstSystem"] = (Int16)0;  
			}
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
			get { return typeof (EdiVDASchluesselGueltigkeitItem); }
		}
		
		/// <summary>
		/// Attaches only the adapter; no field, not even Id, is assigned here.
		/// </summary>
		public static EdiVDASchluesselGueltigkeitItem Create(IEntityAdapter adapter)
		{
			EdiVDASchluesselGueltigkeitItem entity = new EdiVDASchluesselGueltigkeitItem();
			entity.Adapter = adapter;
			return entity;
		}

		public static EdiVDASchluesselGueltigkeitItem Fetch(IEntityAdapter adapter, Int32 id)
		{
			return Fetch(adapter, id, false);
		}

		/// <summary>
		/// Example: Fetch(adapter, 7) calls this overload with false and adds one clause parameter,
		/// Id=7.
		/// </summary>
		public static EdiVDASchluesselGueltigkeitItem Fetch(IEntityAdapter adapter, Int32 id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Id", id);
			return Fetch(adapter, parameters);
		}

		public static EdiVDASchluesselGueltigkeitItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiVDASchluesselGueltigkeitItem>(parameters);
		}

		/// <summary>
		/// Builds a blank item, sets Id as its only field and returns IsSucceeded from TryDelete.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 id)
		{
			EdiVDASchluesselGueltigkeitItem item = new EdiVDASchluesselGueltigkeitItem();
			item.Id = id;
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}

		/// <summary>
		/// Empty: nothing is passed to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion // EntityItem implementation
	}

	#endregion // EdiVDASchluesselGueltigkeitItem
}
