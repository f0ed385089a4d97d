using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record in the ZusammenfassendeMeldung entity
	/// </summary>
	[Serializable]
	public  class ZusammenfassendeMeldungItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		public ZusammenfassendeMeldungItem() : base()
		{
}
		
		
		/// <summary>
		/// Initializes a new instance of this type
		/// </summary>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="jahr">Value for the 'jahr' field</param>
		/// <param name="meldezeitraum">Value for the 'meldezeitraum' field</param>
		/// <param name="berichtigung">Value for the 'berichtigung' field</param>
		/// <param name="eUUStID">Value for the 'eUUStID' field</param>
		/// <param name="eUDreiecksgeschaeft">Value for the 'eUDreiecksgeschaeft' field</param>
		/// <param name="periode">Value for the 'periode' field</param>
		/// <param name="wKz">Value for the 'wKz' field</param>
		/// <param name="zM">Value for the 'zM' field</param>
		public ZusammenfassendeMeldungItem(Int16 mandant, Int16 jahr, Int16 meldezeitraum, Int16 berichtigung, String eUUStID, String eUDreiecksgeschaeft, Int32 periode, String wKz, Int16 zM) : base()
		{
			// All nine constructor arguments are key fields; EW and FW are the only non-key values
			// besides the timestamp and are left unset.
			this.Mandant = mandant;
			this.Jahr = jahr;
			this.Meldezeitraum = meldezeitraum;
			this.Berichtigung = berichtigung;
			this.EUUStID = eUUStID;
			this.EUDreiecksgeschaeft = eUDreiecksgeschaeft;
			this.Periode = periode;
			this.WKz = wKz;
			this.ZM = zM;
		}
		
		
		/// <summary>
		/// Initializes a new instance of this type based on an existing 
		/// instance of this type
		/// </summary>
		/// <param name="source">ZusammenfassendeMeldungItem object to use as source.</param>
		public ZusammenfassendeMeldungItem(ZusammenfassendeMeldungItem source) : base()
		{
			// The key is not reset, so the copy has the same nine-part key as the source and
			// saving it as new would collide.
			Clone(source);
		}
		
		#endregion
		#region Public Properties
		
		public const string MandantFieldID = "Mandant";
		
		/// <summary>
		/// Gets or sets the value for the 'mandant' field
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				// First of nine fields that together form the primary key; all must match for a
				// fetch, delete or lookup.
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		
		public const string JahrFieldID = "Jahr";
		
		/// <summary>
		/// Gets or sets the value for the 'jahr' field
		/// </summary>
		public Int16 Jahr
		{
			get
			{
				return GetInt16(JahrFieldID);
			}
			set
			{
				this[JahrFieldID] = value;
			}
		}
		
		
		public const string MeldezeitraumFieldID = "Meldezeitraum";
		
		/// <summary>
		/// Gets or sets the value for the 'meldezeitraum' field
		/// </summary>
		public Int16 Meldezeitraum
		{
			get
			{
				return GetInt16(MeldezeitraumFieldID);
			}
			set
			{
				this[MeldezeitraumFieldID] = value;
			}
		}
		
		
		public const string BerichtigungFieldID = "Berichtigung";
		
		/// <summary>
		/// Gets or sets the value for the 'berichtigung' field
		/// </summary>
		public Int16 Berichtigung
		{
			get
			{
				// Part of the key, so two rows differing only in this value are separate records.
				return GetInt16(BerichtigungFieldID);
			}
			set
			{
				this[BerichtigungFieldID] = value;
			}
		}
		
		
		public const string EUUStIDFieldID = "EUUStID";
		
		/// <summary>
		/// Gets or sets the value for the 'eUUStID' field
		/// </summary>
		public String EUUStID
		{
			get
			{
				return GetString(EUUStIDFieldID);
			}
			set
			{
				this[EUUStIDFieldID] = value;
			}
		}
		
		
		public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
		
		/// <summary>
		/// Gets or sets the value for the 'eUDreiecksgeschaeft' field
		/// </summary>
		public String EUDreiecksgeschaeft
		{
			get
			{
				return GetString(EUDreiecksgeschaeftFieldID);
			}
			set
			{
				this[EUDreiecksgeschaeftFieldID] = value;
			}
		}
		
		
		public const string PeriodeFieldID = "Periode";
		
		/// <summary>
		/// Gets or sets the value for the 'periode' field
		/// </summary>
		public Int32 Periode
		{
			get
			{
				// Stored as Int32 while the other numeric key parts are Int16.
				return GetInt32(PeriodeFieldID);
			}
			set
			{
				this[PeriodeFieldID] = value;
			}
		}
		
		
		public const string WKzFieldID = "WKz";
		
		/// <summary>
		/// Gets or sets the value for the 'wKz' field
		/// </summary>
		public String WKz
		{
			get
			{
				return GetString(WKzFieldID);
			}
			set
			{
				this[WKzFieldID] = value;
			}
		}
		
		
		public const string EWFieldID = "EW";
		
		/// <summary>
		/// Gets or sets the value for the 'eW' field
		/// </summary>
		public Decimal? EW
		{
			get
			{
				// Not part of the key; null means no amount is stored. EWValue gives the plain
				// decimal.
				return GetNullableDecimal(EWFieldID);
			}
			set
			{
				this[EWFieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'eW' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal EWValue
		{
			get
			{
				// Returns a plain decimal even when the column is empty, so empty and an explicit
				// value cannot be told apart here.
				return GetDecimal(EWFieldID);
			}
		}
		
		
		public const string FWFieldID = "FW";
		
		/// <summary>
		/// Gets or sets the value for the 'fW' field
		/// </summary>
		public Decimal? FW
		{
			get
			{
				// Not part of the key; null means no amount is stored. FWValue gives the plain
				// decimal.
				return GetNullableDecimal(FWFieldID);
			}
			set
			{
				this[FWFieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Gets the value for the 'fW' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal FWValue
		{
			get
			{
				// Same non-nullable reading as EWValue.
				return GetDecimal(FWFieldID);
			}
		}
		
		
		public const string ZMFieldID = "ZM";
		
		/// <summary>
		/// Gets or sets the value for the 'zM' field
		/// </summary>
		public Int16 ZM
		{
			get
			{
				// Last of the nine key fields.
				return GetInt16(ZMFieldID);
			}
			set
			{
				this[ZMFieldID] = value;
			}
		}
		
		
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Gets or sets the value for the 'timestamp' field
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Byte[] Timestamp
		{
			get
			{
				// Row version for updates and deletes; hidden from binding.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion
		#region Overridden Properties

		/// <summary>
		/// Must name this item type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZusammenfassendeMeldungItem);
			}
		}

		#endregion
		#region Public Static Methods
		
		/// <summary>
		/// Creates a new instance of this type and creates a new row that is
		/// associated with the new record.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="jahr">Value for the 'jahr' field</param>
		/// <param name="meldezeitraum">Value for the 'meldezeitraum' field</param>
		/// <param name="berichtigung">Value for the 'berichtigung' field</param>
		/// <param name="eUUStID">Value for the 'eUUStID' field</param>
		/// <param name="eUDreiecksgeschaeft">Value for the 'eUDreiecksgeschaeft' field</param>
		/// <param name="periode">Value for the 'periode' field</param>
		/// <param name="wKz">Value for the 'wKz' field</param>
		/// <param name="zM">Value for the 'zM' field</param>
		/// <returns>The ZusammenfassendeMeldungItem instance</returns>
		public static ZusammenfassendeMeldungItem Create(IEntityAdapter adapter, Int16 mandant, Int16 jahr, Int16 meldezeitraum, Int16 berichtigung, String eUUStID, String eUDreiecksgeschaeft, Int32 periode, String wKz, Int16 zM)
		{
			// Sets all nine key fields and the adapter; EW and FW stay unset until assigned and
			// saved.
			return new ZusammenfassendeMeldungItem(mandant, jahr, meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz, zM) { Adapter = adapter };
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZusammenfassendeMeldungItem based on the
		/// values of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="jahr">Value for the 'jahr' field</param>
		/// <param name="meldezeitraum">Value for the 'meldezeitraum' field</param>
		/// <param name="berichtigung">Value for the 'berichtigung' field</param>
		/// <param name="eUUStID">Value for the 'eUUStID' field</param>
		/// <param name="eUDreiecksgeschaeft">Value for the 'eUDreiecksgeschaeft' field</param>
		/// <param name="periode">Value for the 'periode' field</param>
		/// <param name="wKz">Value for the 'wKz' field</param>
		/// <param name="zM">Value for the 'zM' field</param>
		/// <returns>New instance of ZusammenfassendeMeldungItem if found; otherwise null</returns>
		public static ZusammenfassendeMeldungItem Fetch(IEntityAdapter adapter, Int16 mandant, Int16 jahr, Int16 meldezeitraum, Int16 berichtigung, String eUUStID, String eUDreiecksgeschaeft, Int32 periode, String wKz, Int16 zM)
		{
			// Defaults to a committed read.
			return Fetch(adapter, mandant, jahr, meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz, zM, false);
		}
		
		
		/// <summary>
		/// Fetches a new instance of ZusammenfassendeMeldungItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="jahr">Value for the 'jahr' field</param>
		/// <param name="meldezeitraum">Value for the 'meldezeitraum' field</param>
		/// <param name="berichtigung">Value for the 'berichtigung' field</param>
		/// <param name="eUUStID">Value for the 'eUUStID' field</param>
		/// <param name="eUDreiecksgeschaeft">Value for the 'eUDreiecksgeschaeft' field</param>
		/// <param name="periode">Value for the 'periode' field</param>
		/// <param name="wKz">Value for the 'wKz' field</param>
		/// <param name="zM">Value for the 'zM' field</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>New instance of ZusammenfassendeMeldungItem if found; otherwise null</returns>
		public static ZusammenfassendeMeldungItem Fetch(IEntityAdapter adapter, Int16 mandant, Int16 jahr, Int16 meldezeitraum, Int16 berichtigung, String eUUStID, String eUDreiecksgeschaeft, Int32 periode, String wKz, Int16 zM, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All nine key fields become clause parameters; leaving one out could match more than
			// one row.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(JahrFieldID, jahr);
			parameters.AddClauseParameter(MeldezeitraumFieldID, meldezeitraum);
			parameters.AddClauseParameter(BerichtigungFieldID, berichtigung);
			// The string key parts are passed as given; a null here is added as the clause value
			// like any other.
			parameters.AddClauseParameter(EUUStIDFieldID, eUUStID);
			parameters.AddClauseParameter(EUDreiecksgeschaeftFieldID, eUDreiecksgeschaeft);
			parameters.AddClauseParameter(PeriodeFieldID, periode);
			parameters.AddClauseParameter(WKzFieldID, wKz);
			parameters.AddClauseParameter(ZMFieldID, zM);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches an instance of ZusammenfassendeMeldungItem based on the
		/// values of the primary key and allows to specify to to enable 
		/// uncommitted snapshot for the transaction
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>New instance of ZusammenfassendeMeldungItem if found; otherwise null</returns>
		public static ZusammenfassendeMeldungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return adapter.Fetch<ZusammenfassendeMeldungItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific row in the database based on the values
		/// of the primary key
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <param name="jahr">Value for the 'jahr' field</param>
		/// <param name="meldezeitraum">Value for the 'meldezeitraum' field</param>
		/// <param name="berichtigung">Value for the 'berichtigung' field</param>
		/// <param name="eUUStID">Value for the 'eUUStID' field</param>
		/// <param name="eUDreiecksgeschaeft">Value for the 'eUDreiecksgeschaeft' field</param>
		/// <param name="periode">Value for the 'periode' field</param>
		/// <param name="wKz">Value for the 'wKz' field</param>
		/// <param name="zM">Value for the 'zM' field</param>
		/// <returns>true if record was deleted; otherwise false</returns>
		public static bool Delete(IEntityAdapter adapter, Int16 mandant, Int16 jahr, Int16 meldezeitraum, Int16 berichtigung, String eUUStID, String eUDreiecksgeschaeft, Int32 periode, String wKz, Int16 zM)
		{
			// The delete item carries only the nine key fields, all of which must equal the stored
			// row.
			ZusammenfassendeMeldungItem item = new ZusammenfassendeMeldungItem(mandant, jahr, meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz, zM);
			// Reports failure as false, including when no row matched.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		
		#region Instance Helper Methods
		
		/// <summary>
		/// No dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{


		}
		
		#endregion
	}
}
