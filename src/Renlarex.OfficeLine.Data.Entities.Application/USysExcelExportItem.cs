using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Defines entity definition for the USysExcelExportItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysExcelExportItem : EntityItem
	{
		#region Properties

		/// <summary>
		/// Define the field identifier for the ReportName field.
		/// </summary>
		public const string ReportNameFieldID = "ReportName";

		/// <summary>
		/// Get or set the value for ReportName.
		/// </summary>
		public string ReportName
		{
			// The key is read with GetString, not GetNullableString, because ReportName is one of
			// the three fields that identify a row and has no nullable counterpart.
			get { return GetString(ReportNameFieldID);}
			set { this[ReportNameFieldID] = (object)value; }
		}

		/// <summary>
		/// Define the field identifier for the ReportMode field.
		/// </summary>
		public const string ReportModeFieldID = "ReportMode";

		/// <summary>
		/// Get or set the value for ReportMode.
		/// </summary>
		public short ReportMode
		{
			// ReportMode is part of the three-part key, so it is a plain short rather than short?.
			get { return GetInt16(ReportModeFieldID);}
			set { this[ReportModeFieldID] = (object)value; }
		}

		/// <summary>
		/// Define the field identifier for the FieldID field.
		/// </summary>
		public const string FieldIDFieldID = "FieldID";

		/// <summary>
		/// Get or set the value for FieldID.
		/// </summary>
		public short FieldID
		{
			// FieldID is the third key field; together with ReportName and ReportMode it selects a
			// single export setting.
			get { return GetInt16(FieldIDFieldID);}
			set { this[FieldIDFieldID] = (object)value; }
		}

		/// <summary>
		/// Define the field identifier for the FieldName field.
		/// </summary>
		public const string FieldNameFieldID = "FieldName";

		/// <summary>
		/// Get or set the value for FieldName.
		/// </summary>
		public string FieldName
		{
			// Returns null when the column holds no value; FieldNameValue below reads the same
			// field through GetString instead.
			get { return GetNullableString(FieldNameFieldID);}
			set { this[FieldNameFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for FieldName. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string FieldNameValue
		{
			get { return GetString(FieldNameFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the FieldOptional field.
		/// </summary>
		public const string FieldOptionalFieldID = "FieldOptional";

		/// <summary>
		/// Get or set the value for FieldOptional.
		/// </summary>
		public bool FieldOptional
		{
			// Any nonzero stored value reads as true, so both -1 and 1 from older rows count as
			// set.
			get { return System.Convert.ToBoolean(GetInt16(FieldOptionalFieldID));}
			set
			{
				if (value)
				{
					// True is stored as -1, not 1, so the column keeps the all-bits-set convention
					// for true; readers that compare to 1 would miss it.
					this[FieldOptionalFieldID] = (object)(short)-1;
				}
				else
				{
					// False is stored as 0, the only value that Convert.ToBoolean maps to false.
					this[FieldOptionalFieldID] = (object)(short)0;
				}
			}
		}

		/// <summary>
		/// Define the field identifier for the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Get or set the value for Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID);}
			set { this[TimestampFieldID] = (object)value; }
		}

		/// <summary>
		/// Gets the entity type that this entity item represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysExcelExportItem); }
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Builds an unsaved record with only its key fields set and binds it to the adapter;
		/// nothing is written until the adapter saves it.
		/// </summary>
		public static USysExcelExportItem Create(IEntityAdapter adapter, string reportName, short reportMode, short fieldID)
		{
			USysExcelExportItem entity = new USysExcelExportItem(reportName, reportMode, fieldID);
			entity.Adapter = adapter;
			return entity;
		}

		public static USysExcelExportItem Fetch(IEntityAdapter adapter, string reportName, short reportMode, short fieldID)
		{
			// Reads committed data by default; pass true through the overload below to read an
			// uncommitted snapshot.
			return Fetch(adapter, reportName, reportMode, fieldID, false);
		}

		public static USysExcelExportItem Fetch(IEntityAdapter adapter, string reportName, short reportMode, short fieldID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key fields are added as clause parameters, so the fetch matches on the
			// full composite key.
			parameters.AddClauseParameter(USysExcelExportItem.ReportNameFieldID, (object)reportName);
			parameters.AddClauseParameter(USysExcelExportItem.ReportModeFieldID, (object)reportMode);
			parameters.AddClauseParameter(USysExcelExportItem.FieldIDFieldID, (object)fieldID);
			return Fetch(adapter, parameters);
		}

		public static USysExcelExportItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysExcelExportItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string reportName, short reportMode, short fieldID)
		{
			// Only the key fields are set on the temporary record, since the delete needs nothing
			// more to find the row.
			USysExcelExportItem entity = new USysExcelExportItem(reportName, reportMode, fieldID);
			var result = adapter.TryDelete(entity);
			// Failure is returned as false rather than thrown, so a missing row and a refused
			// delete look the same to the caller.
			return result.IsSucceeded;
		}

		#endregion

		#region Constructors

		/// <summary>
		/// Constructs an instance of the USysExcelExportItem entity item.
		/// </summary>
		public USysExcelExportItem()
		{
		}

		/// <summary>
		/// Sets the three key fields only; every other field stays unset until assigned.
		/// </summary>
		public USysExcelExportItem(string reportName, short reportMode, short fieldID)
		{
			ReportName = reportName;
			ReportMode = reportMode;
			FieldID = fieldID;
		}

		public USysExcelExportItem(USysExcelExportItem source)
		{
			// Copies the source's field values into this new instance through the base Clone.
			Clone(source);
		}

		#endregion

		/// <summary>
		/// No constrained child data is kept in step for this record, so there is nothing to
		/// update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
