using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Row entity for employee time bookings, keyed by ConnID, Mandant and ID in that order.
	/// </summary>
	[System.Serializable()]
	public class TempPpsMitarbeiterBuchungenItem : EntityItem
	{
		public TempPpsMitarbeiterBuchungenItem() {}

		/// <summary>
		/// Sets the three key fields only; Mandant is a short, so a value above 32767 will not
		/// compile without a cast.
		/// </summary>
		public TempPpsMitarbeiterBuchungenItem(int connID, short mandant, int iD)
		{
			this.ConnID = connID;
			this.Mandant = mandant;
			this.ID = iD;
		}

		/// <summary>
		/// Creates a new TempPpsMitarbeiterBuchungenItem instance by copying data from the source instance.
		/// </summary>
		/// <param name="source">The existing TempPpsMitarbeiterBuchungenItem instance that serves as the data source.</param>
		public TempPpsMitarbeiterBuchungenItem(TempPpsMitarbeiterBuchungenItem source)
		{
			// Copies the source field values into this new instance.
			Clone(source);
		}

		#region Public Properties

		public const string ConnIDFieldID = "ConnID";
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set	{ this[ConnIDFieldID] = value; }
		}

		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Mandant is stored as a 16-bit integer and read with GetInt16, so the column and all
		/// callers must use short.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set	{ this[MandantFieldID] = value; }
		}

		public const string IDFieldID = "ID";
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set	{ this[IDFieldID] = value; }
		}

		/// <summary>
		/// Optional link to a feedback record; null means the booking has no such link.
		/// </summary>
		public const string RueckmeldungIDFieldID = "RueckmeldungID";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public int? RueckmeldungID
		{
			get { return GetNullableInt32(RueckmeldungIDFieldID); }
			set	{ this[RueckmeldungIDFieldID] = value; }
		}

		/// <summary>
		/// Reads through the non-null helper; use RueckmeldungID when the column may hold null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public int RueckmeldungIDValue
		{
			get { return GetInt32(RueckmeldungIDFieldID); }
		}

		/// <summary>
		/// Start and end are nullable here, so an open booking can have a start without an end.
		/// </summary>
		public const string DatumStartFieldID = "DatumStart";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public System.DateTime? DatumStart
		{
			get { return GetNullableDateTime(DatumStartFieldID); }
			set	{ this[DatumStartFieldID] = value; }
		}

		/// <summary>
		/// Reads through the non-null helper; use DatumStart when the booking may have no start
		/// stored.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public System.DateTime DatumStartValue
		{
			get { return GetDateTime(DatumStartFieldID); }
		}

		public const string DatumEndeFieldID = "DatumEnde";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public System.DateTime? DatumEnde
		{
			get { return GetNullableDateTime(DatumEndeFieldID); }
			set	{ this[DatumEndeFieldID] = value; }
		}

		/// <summary>
		/// Reads through the non-null helper; use DatumEnde when the booking may still be open.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public System.DateTime DatumEndeValue
		{
			get { return GetDateTime(DatumEndeFieldID); }
		}

		public const string AuftragFieldID = "Auftrag";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Auftrag
		{
			get { return GetNullableString(AuftragFieldID); }
			set	{ this[AuftragFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string AuftragValue
		{
			get { return GetString(AuftragFieldID); }
		}

		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set	{ this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public string Dimensionstext
		{
			get { return GetNullableString(DimensionstextFieldID); }
			set	{ this[DimensionstextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public string DimensionstextValue
		{
			get { return GetString(DimensionstextFieldID); }
		}

		public const string FertigungMengeFieldID = "FertigungMenge";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public decimal? FertigungMenge
		{
			get { return GetNullableDecimal(FertigungMengeFieldID); }
			set	{ this[FertigungMengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public decimal FertigungMengeValue
		{
			get { return GetDecimal(FertigungMengeFieldID); }
		}

		/// <summary>
		/// Nullable standard time; callers comparing it with booked time must handle null first.
		/// </summary>
		public const string VorgabeZeitFieldID = "VorgabeZeit";
		/// <summary>
		/// Returns the value that in the OfficeLine database is stored an DBNull, or null.
		/// </summary>
		public decimal? VorgabeZeit
		{
			get { return GetNullableDecimal(VorgabeZeitFieldID); }
			set	{ this[VorgabeZeitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		/// <summary>
		/// Suppresses the null-check to not throwing an exception for the case that the database contains null.
		/// </summary>
		public decimal VorgabeZeitValue
		{
			get { return GetDecimal(VorgabeZeitFieldID); }
		}

		/// <summary>
		/// Row version for concurrency control; hidden from data binding.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set	{ this[TimestampFieldID] = value; }
		}


		#endregion // Public Properties

		#region EntityItem members

		/// <summary>
		/// Gets the concrete System.Type of the data entity instance.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsMitarbeiterBuchungenItem); }
		}

		#endregion // EntityItem members

		#region Exposed methods

		/// <summary>
		/// Creates an in-memory instance TempPpsMitarbeiterBuchungenItem, and associates it with the specified IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">ConnID value as inital value.</param>
		/// <param name="mandant">Mandant value as inital value.</param>
		/// <param name="iD">ID value as inital value.</param>
		public static TempPpsMitarbeiterBuchungenItem Create(IEntityAdapter adapter, int connID, short mandant, int iD)
		{
			// The key is set before the adapter is attached; the item is not in the database until
			// it is saved.
			TempPpsMitarbeiterBuchungenItem item = new TempPpsMitarbeiterBuchungenItem(connID, mandant, iD);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsMitarbeiterBuchungenItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		/// <param name="iD">Value of the database entity's primary key field 'ID'.</param>
		public static TempPpsMitarbeiterBuchungenItem Fetch(IEntityAdapter adapter, int connID, short mandant, int iD)
		{
			// Defaults to a normal read without the uncommitted snapshot.
			return Fetch(adapter, connID, mandant, iD, false);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsMitarbeiterBuchungenItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		/// <param name="iD">Value of the database entity's primary key field 'ID'.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsMitarbeiterBuchungenItem Fetch(IEntityAdapter adapter, int connID, short mandant, int iD, bool uncommittedSnapshot)
		{
			// Create clause parameters for the entity's primary key fields
			QueryParameterList parameters = new QueryParameterList();
			// The clause order follows the key order ConnID, Mandant, ID, matching the
			// constructor.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(IDFieldID, iD);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads the data into a new in-memory instance of TempPpsMitarbeiterBuchungenItem using the given key information.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The parameters for that the query is executed.</param>
		public static TempPpsMitarbeiterBuchungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsMitarbeiterBuchungenItem>(parameters);
		}

		/// <summary>
		/// Executes a DELETE statement for the data entity.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="connID">Value of the database entity's primary key field 'ConnID'.</param>
		/// <param name="mandant">Value of the database entity's primary key field 'Mandant'.</param>
		/// <param name="iD">Value of the database entity's primary key field 'ID'.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, short mandant, int iD)
		{
			// Key-only item; TryDelete returns false rather than throwing when the delete does not
			// succeed.
			TempPpsMitarbeiterBuchungenItem item = new TempPpsMitarbeiterBuchungenItem(connID, mandant, iD);
			var result = adapter.TryDelete(item);
			return result.IsSucceeded;
		}

		#endregion // Exposed methods

		#region Data-related members

		/// <summary>
		/// Updates field values that are constrained by the specified child entity.
		/// </summary>
		/// <param name="childEntity">The IEntityItem instance to use for the update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion // Data-related members
	}
}

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of booking rows; its Fetch overloads always filter by Mandant.
	/// </summary>
	[System.Serializable()]
	public class TempPpsMitarbeiterBuchungenSet : EntitySet<TempPpsMitarbeiterBuchungenItem>
	{
		public TempPpsMitarbeiterBuchungenSet() {}

		#region EntitySet Members

		/// <summary>
		/// Gets the concrete System.Type of the data entity instance.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsMitarbeiterBuchungenItem); }
		}

		#endregion // EntitySet Members

		#region Exposed Methods

		/// <summary>
		/// Creates an in-memory collection of TempPpsMitarbeiterBuchungenItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		public static TempPpsMitarbeiterBuchungenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every booking for the given Mandant across all ConnID values.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsMitarbeiterBuchungenItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="uncommittedSnapshot">If true, transactions can read uncommitted data from a snapshot without row locking.</param>
		public static TempPpsMitarbeiterBuchungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the literal column name rather than the item constant; both must change
			// together if the column is renamed.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates an in-memory collection of TempPpsMitarbeiterBuchungenItem, and associates it with the given IEntityAdapter instance.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance that identifies the database connection to its repository.</param>
		/// <param name="parameters">The QueryParameterList instance that provides the parameters for that the entity collection is loaded.</param>
		public static TempPpsMitarbeiterBuchungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsMitarbeiterBuchungenSet>(parameters);
		}

		/// <summary>
		/// Finds the first instance of the TempPpsMitarbeiterBuchungenItem class that matches the specified primary key predicates.
		/// </summary>
		public TempPpsMitarbeiterBuchungenItem FindItem(int connID, short mandant, int iD)
		{
			// Filters the loaded items in memory on all three key parts; no query is sent.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(TempPpsMitarbeiterBuchungenItem.ConnIDFieldID, connID);
			predicateProperties.AddEquals(TempPpsMitarbeiterBuchungenItem.MandantFieldID, mandant);
			predicateProperties.AddEquals(TempPpsMitarbeiterBuchungenItem.IDFieldID, iD);

			// Yields the first match only; with a unique key that is the single row.
			return FindFirst(predicateProperties);
		}

		#endregion // Exposed Methods
	}
}
