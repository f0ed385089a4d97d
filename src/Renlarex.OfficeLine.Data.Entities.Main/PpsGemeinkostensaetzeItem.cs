namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Definition of the entity item PpsGemeinkostensaetzeItem.
	/// </summary>
	[System.Serializable()]
	public class PpsGemeinkostensaetzeItem : EntityItem
	{

		/// <summary>
		/// The identifier for the 'GemeinkostenID' field.
		/// </summary>
		public const string GemeinkostenIDFieldID = "GemeinkostenID";

		/// <summary>
		/// The identifier for the 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier for the 'Matchcode' field.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// The identifier for the 'Materialgemeinkostenzuschlag' field.
		/// </summary>
		public const string MaterialgemeinkostenzuschlagFieldID = "Materialgemeinkostenzuschlag";

		/// <summary>
		/// The identifier for the 'Fertigungsgemeinkostenzuschlag' field.
		/// </summary>
		public const string FertigungsgemeinkostenzuschlagFieldID = "Fertigungsgemeinkostenzuschlag";

		/// <summary>
		/// The identifier for the 'Vtgemeinkostenzuschlag' field.
		/// </summary>
		public const string VtgemeinkostenzuschlagFieldID = "Vtgemeinkostenzuschlag";

		/// <summary>
		/// The identifier for the 'Vwgemeinkostenzuschlag' field.
		/// </summary>
		public const string VwgemeinkostenzuschlagFieldID = "Vwgemeinkostenzuschlag";

		/// <summary>
		/// The identifier for the 'Gewinnzuschlag' field.
		/// </summary>
		public const string GewinnzuschlagFieldID = "Gewinnzuschlag";

		/// <summary>
		/// The identifier for the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </summary>
		public PpsGemeinkostensaetzeItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </summary>
		/// <param name="gemeinkostenID">The identifier of the item.</param>
		/// <param name="mandant">The position for the related 'Mandant' field.</param>
		public PpsGemeinkostensaetzeItem(string gemeinkostenID, short mandant)
		{
			// ID and client company together form the key used by Fetch, Delete and FindItem.
			GemeinkostenID = gemeinkostenID;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </summary>
		/// <param name="source">The source item.</param>
		public PpsGemeinkostensaetzeItem(PpsGemeinkostensaetzeItem source)
		{
			// Clone copies every field including the key, so the copy still addresses the same row
			// as the source.
			Clone(source);
		}
		/// <summary>
		/// Gets or sets the first key value (gemeinkostenID).
		/// </summary>
		public string GemeinkostenID
		{
			get
			{
				return GetString(GemeinkostenIDFieldID);
			}
			set
			{
				this[GemeinkostenIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the second key value (mandant).
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the 'Matchcode' field for a null value.
		/// </summary>
		public string Matchcode
		{
			get
			{
				// The nullable getter lets callers tell a stored null apart from text;
				// MatchcodeValue gives the non-null form.
				return GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Matchcode' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			get
			{
				return GetString(MatchcodeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Materialgemeinkostenzuschlag' field for a null value.
		/// </summary>
		public System.Nullable<decimal> Materialgemeinkostenzuschlag
		{
			get
			{
				// The surcharge rates are decimal, so they keep exact values; a null rate means
				// none is set, not zero.
				return GetNullableDecimal(MaterialgemeinkostenzuschlagFieldID);
			}
			set
			{
				this[MaterialgemeinkostenzuschlagFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Materialgemeinkostenzuschlag' field or a default value ([System.Decimal.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MaterialgemeinkostenzuschlagValue
		{
			get
			{
				// A null rate yields the default value named in the summary; using this getter in
				// a calculation without checking for null would turn a missing rate into a very
				// large negative number.
				return GetDecimal(MaterialgemeinkostenzuschlagFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Fertigungsgemeinkostenzuschlag' field for a null value.
		/// </summary>
		public System.Nullable<decimal> Fertigungsgemeinkostenzuschlag
		{
			get
			{
				return GetNullableDecimal(FertigungsgemeinkostenzuschlagFieldID);
			}
			set
			{
				this[FertigungsgemeinkostenzuschlagFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Fertigungsgemeinkostenzuschlag' field or a default value ([System.Decimal.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal FertigungsgemeinkostenzuschlagValue
		{
			get
			{
				// The same default applies to this rate; check the nullable property first when
				// the rate may be unset.
				return GetDecimal(FertigungsgemeinkostenzuschlagFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Vtgemeinkostenzuschlag' field for a null value.
		/// </summary>
		public System.Nullable<decimal> Vtgemeinkostenzuschlag
		{
			get
			{
				return GetNullableDecimal(VtgemeinkostenzuschlagFieldID);
			}
			set
			{
				this[VtgemeinkostenzuschlagFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Vtgemeinkostenzuschlag' field or a default value ([System.Decimal.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal VtgemeinkostenzuschlagValue
		{
			get
			{
				// The same null default applies; read Vtgemeinkostenzuschlag when null must stay
				// distinct.
				return GetDecimal(VtgemeinkostenzuschlagFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Vwgemeinkostenzuschlag' field for a null value.
		/// </summary>
		public System.Nullable<decimal> Vwgemeinkostenzuschlag
		{
			get
			{
				return GetNullableDecimal(VwgemeinkostenzuschlagFieldID);
			}
			set
			{
				this[VwgemeinkostenzuschlagFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Vwgemeinkostenzuschlag' field or a default value ([System.Decimal.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal VwgemeinkostenzuschlagValue
		{
			get
			{
				// The same null default applies; read Vwgemeinkostenzuschlag when null must stay
				// distinct.
				return GetDecimal(VwgemeinkostenzuschlagFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Gewinnzuschlag' field for a null value.
		/// </summary>
		public System.Nullable<decimal> Gewinnzuschlag
		{
			get
			{
				return GetNullableDecimal(GewinnzuschlagFieldID);
			}
			set
			{
				this[GewinnzuschlagFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Gewinnzuschlag' field or a default value ([System.Decimal.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal GewinnzuschlagValue
		{
			get
			{
				// The same null default applies; read Gewinnzuschlag when null must stay distinct.
				return GetDecimal(GewinnzuschlagFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Timestamp' field.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// The timestamp is a row version read from storage and hidden from binding.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the type of this entity.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(PpsGemeinkostensaetzeItem);
			}
		}

		/// <summary>
		/// Creates a new instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter (can be null).</param>
		/// <param name="gemeinkostenID">The 'GemeinkostenID' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>
		/// Return a new instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </returns>
		public static PpsGemeinkostensaetzeItem Create(IEntityAdapter adapter, string gemeinkostenID, short mandant)
		{
			// Create only builds the item in memory; the adapter writes it on save.
			PpsGemeinkostensaetzeItem item = new PpsGemeinkostensaetzeItem(gemeinkostenID, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="gemeinkostenID">The 'GemeinkostenID' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns an instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.</returns>
		public static PpsGemeinkostensaetzeItem Fetch(IEntityAdapter adapter, string gemeinkostenID, short mandant)
		{
			// The short overload fetches without the uncommitted snapshot option.
			return Fetch(adapter, gemeinkostenID, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="gemeinkostenID">The 'GemeinkostenID' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch with an uncommitted snapshot isolation (can be ignored on most database).</param>
		/// <returns>Returns an instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.</returns>
		public static PpsGemeinkostensaetzeItem Fetch(IEntityAdapter adapter, string gemeinkostenID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(GemeinkostenIDFieldID, gemeinkostenID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		/// <returns>Returns an instance of the <see cref="PpsGemeinkostensaetzeItem"/> class.</returns>
		public static PpsGemeinkostensaetzeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsGemeinkostensaetzeItem>(parameters);
		}

		/// <summary>
		/// Deletes the corresponding instance of <see cref="PpsGemeinkostensaetzeItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="gemeinkostenID">The 'GemeinkostenID' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns true if the corresponding entity was found and deleted; otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, string gemeinkostenID, short mandant)
		{
			PpsGemeinkostensaetzeItem item = new PpsGemeinkostensaetzeItem(gemeinkostenID, mandant);
			// The result is false when the adapter reports no success, for example when no row had
			// this key.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Updates the constrained data automatically (abstract method implementation).
		/// </summary>
		/// <param name="childEntity">The description item related to the foreign key.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
