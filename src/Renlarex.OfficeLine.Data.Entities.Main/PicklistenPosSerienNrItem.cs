using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a concrete database entity.  Instances of this class exhibit properties like those of the underlying table and provide a means for interacting with the project database.
	/// </summary>
	[Serializable()]
	public class PicklistenPosSerienNrItem : EntityItem
	{
		#region Field Identifiers

		/// <summary>
		/// The key is (PickPosId, Seriennummer, Mandant). The column is spelled PickPosId here and
		/// PickPosID on the parent line, and the set's clause strings must follow this spelling.
		/// </summary>
		public const string PickPosIdFieldID = "PickPosId";
		public const string SeriennummerFieldID = "Seriennummer";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Instantiation

		/// <summary>
		/// Constructs a new entity instance.
		/// </summary>
		public PicklistenPosSerienNrItem()
		{
		}

			/// <summary>
		/// Provides a means for constructing a new item with its primary key members specified.
		/// </summary>
		/// <param name="pickPosId">Represents the primary key component named <i>PickPosId</i>.</param>
		/// <param name="seriennummer">Represents the primary key component named <i>Seriennummer</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		public PicklistenPosSerienNrItem(int pickPosId, string seriennummer, short mandant)
		{
			// All three key parts are set, so one line can hold many serial numbers, but each
			// serial number only once per line and client.
			PickPosId = pickPosId;
			Seriennummer = seriennummer;
			Mandant = mandant;
		}

		/// <summary>
		/// Constructs a new entity instance from the specified source instance.
		/// </summary>
		/// <param name="source">Specifies the source instance to clone to the new instance.</param>
		/// <remarks><para>
		/// All values are copied from the source.  The new instance is initially in the <i>New</i> state.
		/// </para></remarks>
		public PicklistenPosSerienNrItem(PicklistenPosSerienNrItem source)
		{
			// Nothing is reset after cloning, so the copy has the same full key as the source. It
			// needs a changed key before it can be saved as a separate row.
			Clone(source);
		}


		#endregion

		#region Data Properties

		/// <summary>
		/// Gets or sets the database field value, as an integer, for the field corresponding to the property named <b>PickPosId</b>.
		/// </summary>
		/// <value>
		/// <b>PickPosId</b>, as an integer.
		/// </value>
		public int PickPosId
		{
			get
			{
				// This is the link to the parent picking-list line. The parent's
				// UpdateConstrainedData overwrites it when the item is added through the parent's
				// related set.
				return GetInt32(PickPosIdFieldID);
			}
			set
			{
				this[PickPosIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as a string, for the field corresponding to the property named <b>Seriennummer</b>.
		/// </summary>
		/// <value>
		/// <b>Seriennummer</b>, as a string.
		/// </value>
		public string Seriennummer
		{
			get
			{
				// The serial number is a string key part and is read with GetString, not the
				// nullable accessor.
				return GetString(SeriennummerFieldID);
			}
			set
			{
				this[SeriennummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as a short, for the field corresponding to the property named <b>Mandant</b>.
		/// </summary>
		/// <value>
		/// <b>Mandant</b>, as an integer.
		/// </value>
		public short Mandant
		{
			get
			{
				// The parent's UpdateConstrainedData also overwrites this client value.
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the underlying value, as an array of bytes, for the field corresponding to the property named <b>Timestamp</b>.
		/// </summary>
		/// <value>
		/// <b>Timestamp</b>, as an array of bytes.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// The row version is kept as raw bytes and hidden from binding.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}


		#endregion

		#region Type Support
		/// <summary>
		/// Returns the type of instance represented by the entity item.
		/// </summary>
		/// <value>
		/// Returns the type declaring the full behavior of the entity item.
		/// </value>
		public override Type EntityType
		{
			get 
			{
				// This must name this class, because the adapter and containers resolve items by
				// entity type.
				return typeof(PicklistenPosSerienNrItem);
			}
		}

		#endregion



		#region Static Creators and Fetchers

		/// <summary>
		/// Creates a new instance of the entity class with the default data provider.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="pickPosId">Represents the primary key component named <i>PickPosId</i>.</param>
		/// <param name="seriennummer">Represents the primary key component named <i>Seriennummer</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosSerienNrItem"/> that is new, uninitialized and unidentified.</para></returns>
		public static PicklistenPosSerienNrItem Create(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant)
		{
			// Only the three key fields and the adapter are set. The Timestamp stays unset.
			return new PicklistenPosSerienNrItem (pickPosId, seriennummer, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosSerienNrItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="pickPosId">Represents the primary key component named <i>PickPosId</i>.</param>
		/// <param name="seriennummer">Represents the primary key component named <i>Seriennummer</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosSerienNrItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PicklistenPosSerienNrItem Fetch(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant)
		{
			// This defaults to committed reads only.
			return Fetch(adapter, pickPosId, seriennummer, mandant , false);
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosSerienNrItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="pickPosId">Represents the primary key component named <i>PickPosId</i>.</param>
		/// <param name="seriennummer">Represents the primary key component named <i>Seriennummer</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <param name="uncommittedSnapshot">Specifies that uncommitted changes from other transactions are to be included in the query results.  Sometimes referred to as &#x201C;dirty reads&#x201D;.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosSerienNrItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PicklistenPosSerienNrItem Fetch(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant,  bool uncommittedSnapshot )
		{
			// All three key parts go into the clause, so the query matches at most one row.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PickPosIdFieldID, pickPosId);
			// The serial number is passed as given, and this code does no trimming or case
			// folding.
			parameters.AddClauseParameter(SeriennummerFieldID, seriennummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosSerienNrItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="parameters">Specifies the query parameters to use when fetching the <see cref="PicklistenPosSerienNrItem"/> instance.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosSerienNrItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PicklistenPosSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns null when no row matches the parameters.
			return adapter.Fetch<PicklistenPosSerienNrItem>(parameters);
		}
		/// <summary>
		/// Attempts to delete a <see cref="PicklistenPosSerienNrItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the targeted instance.</param>
		/// <param name="pickPosId">Represents the primary key component named <i>PickPosId</i>.</param>
		/// <param name="seriennummer">Represents the primary key component named <i>Seriennummer</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns <b>True</b> if the delete succeeds.  Returns <b>False</b> on any error or failure.</para></returns>
		public static bool Delete(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant)
		{
			// The delete needs all three key parts, and no fetch is made first.
			PicklistenPosSerienNrItem instance = new PicklistenPosSerienNrItem(pickPosId, seriennummer, mandant);
			// Failures come back as false instead of an exception.
			return adapter.TryDelete(instance).IsSucceeded;
		}


		#endregion

		#region Related Entity Fetching


		/// <summary>
		/// Constrains data of specified child entity based on data of this parent.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}

}
