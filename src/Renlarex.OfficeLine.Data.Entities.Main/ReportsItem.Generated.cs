using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.Collections;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Entity
	/// <summary>
	/// ReportsItem entity
	/// </summary>
	[Serializable()]
	public class ReportsItem : EntityItem
	{
		#region Constants
		/// <summary>
		/// The key has four parts, Report, Field, Applikation and Mandant, all strings except
		/// Mandant.
		/// </summary>
		public const string ReportFieldID = "Report";
		public const string FieldFieldID = "Field";
		public const string ApplikationFieldID = "Applikation";
		public const string MandantFieldID = "Mandant";
		public const string WidthFieldID = "Width";
		public const string ReportBezeichnungFieldID = "ReportBezeichnung";
		public const string FieldBezeichnungFieldID = "FieldBezeichnung";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Default c-tor
		/// </summary>
		public ReportsItem()
			:base()
		{}

		/// <summary>
		/// C-tor setting the primary key(s)
		/// </summary>
		public ReportsItem(string report, string field, string applikation, short mandant)
		{
			// All four key parts are set here; string parts are stored as given, so a difference
			// in case or whitespace addresses a different row.
			this.Report = report;
			this.Field = field;
			this.Applikation = applikation;
			this.Mandant = mandant;
		}	
	
		/// <summary>
		/// C-tor to support cloning
		/// </summary>
		public ReportsItem(ReportsItem source)
		{
			Clone(source);
		}	
		#endregion

		#region Properties
		/// <summary>
		/// Get/set Report
		/// </summary>
		public string Report
		{
			// Key strings use GetString, while the descriptive texts further down use nullable
			// getters.
			get { return GetString(ReportFieldID) ; }
			set { this[ReportFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Field
		/// </summary>
		public string Field
		{
			get { return GetString(FieldFieldID) ; }
			set { this[FieldFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Applikation
		/// </summary>
		public string Applikation
		{
			get { return GetString(ApplikationFieldID) ; }
			set { this[ApplikationFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Mandant
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID) ; }
			set { this[MandantFieldID] = value ; }
		}
		/// <summary>
		/// Get/set Width
		/// </summary>
		public decimal? Width
		{
			// Width is a nullable decimal; WidthValue gives the same field as a non-nullable
			// decimal.
			get { return GetNullableDecimal(WidthFieldID) ; }
			set { this[WidthFieldID] = value ; }
		}
        /// <summary>
        /// Get Width as decimal value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public decimal WidthValue
		{
			get { return GetDecimal(WidthFieldID); }
		}
		/// <summary>
		/// Get/set ReportBezeichnung
		/// </summary>
		public string ReportBezeichnung
		{
			get { return GetNullableString(ReportBezeichnungFieldID) ; }
			set { this[ReportBezeichnungFieldID] = value ; }
		}
        /// <summary>
        /// Get ReportBezeichnung as System.String value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public string ReportBezeichnungValue
		{
			get { return GetString(ReportBezeichnungFieldID); }
		}
		/// <summary>
		/// Get/set FieldBezeichnung
		/// </summary>
		public string FieldBezeichnung
		{
			get { return GetNullableString(FieldBezeichnungFieldID) ; }
			set { this[FieldBezeichnungFieldID] = value ; }
		}
        /// <summary>
        /// Get FieldBezeichnung as System.String value
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public string FieldBezeichnungValue
		{
			get { return GetString(FieldBezeichnungFieldID); }
		}
		/// <summary>
        /// Get/set Timestamp
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID) ; }
			set { this[TimestampFieldID] = value; }
		}


		/// <summary>
		/// Get the type of this instance
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ReportsItem) ; }
		}
		#endregion
		
		#region Create static methods
		/// <summary>
		/// Create an instance of the entity, settig the primary key(s)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the entity</param>
		public static ReportsItem Create(IEntityAdapter adapter, string report, string field, string applikation, short mandant)
		{
			// Only the four key fields and the adapter are set, and Width and the descriptive
			// texts stay unset.
			return new ReportsItem(report, field, applikation, mandant) { Adapter = adapter };
		}	
		#endregion

		#region Fetch static methods
		/// <summary>
		/// Fetch an entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="report">Synchronized with database column Report</param>
		/// <param name="field">Synchronized with database column Field</param>
		/// <param name="applikation">Synchronized with database column Applikation</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>Newly fetched ReportsItem</returns>
		public static ReportsItem Fetch(IEntityAdapter adapter, string report, string field, string applikation, short mandant)
		{
			return Fetch(adapter, report, field, applikation, mandant, false);
		}	
		/// <summary>
		/// Fetch an entity instance (with setting the UncommittedSnapshot property)
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="report">Synchronized with database column Report</param>
		/// <param name="field">Synchronized with database column Field</param>
		/// <param name="applikation">Synchronized with database column Applikation</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <param name="uncommittedSnapshot">Param to set the UncommittedSnapshot of the Parametercollection</param>
		/// <returns>Newly fetched ReportsItem</returns>
		public static ReportsItem Fetch(IEntityAdapter adapter, string report, string field, string applikation, short mandant, bool uncommittedSnapshot)
		{
			// All four key parts become clause parameters, so the fetch addresses exactly one
			// column setting.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;	
			parameters.AddClauseParameter(ReportFieldID, report);
			parameters.AddClauseParameter(FieldFieldID, field);
			parameters.AddClauseParameter(ApplikationFieldID, applikation);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}	
		/// <summary>
		/// Fetch the entity instance 
		/// </summary>
		/// <param name="adapter">The adapter to be used for the fetch</param>
		/// <param name="parameters">Parameter collection to be used for fetch</param>
		/// <returns>Fetched ReportsItem</returns>
		public static ReportsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ReportsItem>(parameters) ;
		}	
		#endregion

		#region Delete static methods
		/// <summary>
		/// Performs an delete from the database of one single ReportsItem object
		/// </summary>
		/// <param name="adapter">The adapter to be used for the delete</param>
		/// <param name="report">Synchronized with database column Report</param>
		/// <param name="field">Synchronized with database column Field</param>
		/// <param name="applikation">Synchronized with database column Applikation</param>
		/// <param name="mandant">Synchronized with database column Mandant</param>
		/// <returns>True if delete was successfull, otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, string report, string field, string applikation, short mandant)
		{
			// The delete item is built from the key alone; Width and the descriptive texts play no
			// part in it.
			ReportsItem item = new ReportsItem(report, field, applikation, mandant);
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(item).IsSucceeded;
		}	
		#endregion


		#region Methods

		#endregion

		#region Privates
		/// <summary>
		/// Method called from the CopyFrom method for each child entityitem to update keys, FKs, parent references etc.
		/// </summary>
		/// <param name="childEntity">The childEntity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}	
		#endregion

	}
	#endregion
}
