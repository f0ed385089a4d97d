using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a concrete database entity.  Instances of this class exhibit properties like those of the underlying table and provide a means for interacting with the project database.
	/// </summary>
	[Serializable()]
	public class PJBelegeInfoItem : EntityItem
	{
		#region Field Identifiers

		/// <summary>
		/// The key is (BelID, Sortierung, Erfassungstyp, Mandant), so one document can have several
		/// info rows that differ by Sortierung or Erfassungstyp.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string SortierungFieldID = "Sortierung";
		public const string ErfassungstypFieldID = "Erfassungstyp";
		public const string MandantFieldID = "Mandant";
		public const string InfotypFieldID = "Infotyp";
		public const string BelegbezeichnungFieldID = "Belegbezeichnung";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string SkontoFieldID = "Skonto";
		public const string BruttoFieldID = "Brutto";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Instantiation

		/// <summary>
		/// Constructs a new entity instance.
		/// </summary>
		public PJBelegeInfoItem()
		{
		}

			/// <summary>
		/// Provides a means for constructing a new item with its primary key members specified.
		/// </summary>
		/// <param name="belID">Represents the primary key component named <i>BelID</i>.</param>
		/// <param name="sortierung">Represents the primary key component named <i>Sortierung</i>.</param>
		/// <param name="erfassungstyp">Represents the primary key component named <i>Erfassungstyp</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		public PJBelegeInfoItem(int belID, int sortierung, int erfassungstyp, short mandant)
		{
			// All four key parts are set. The other fields stay unset until they are assigned.
			BelID = belID;
			Sortierung = sortierung;
			Erfassungstyp = erfassungstyp;
			Mandant = mandant;
		}

		/// <summary>
		/// Constructs a new entity instance from the specified source instance.
		/// </summary>
		/// <param name="source">Specifies the source instance to clone to the new instance.</param>
		/// <remarks><para>
		/// All values are copied from the source.  The new instance is initially in the <i>New</i> state.
		/// </para></remarks>
		public PJBelegeInfoItem(PJBelegeInfoItem source)
		{
			// Nothing is reset after cloning, so the copy has the same full key as the source. It
			// needs a changed key before it can be saved as a separate row.
			Clone(source);
		}


		#endregion

		#region Data Properties

		/// <summary>
		/// Gets or sets the database field value, as an integer, for the field corresponding to the property named <b>BelID</b>.
		/// </summary>
		/// <value>
		/// <b>BelID</b>, as an integer.
		/// </value>
		public int BelID
		{
			get
			{
				// This is one part of the four-part key, together with Sortierung, Erfassungstyp
				// and Mandant.
				return GetInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as an integer, for the field corresponding to the property named <b>Sortierung</b>.
		/// </summary>
		/// <value>
		/// <b>Sortierung</b>, as an integer.
		/// </value>
		public int Sortierung
		{
			get
			{
				// Sortierung is a key part, so changing it on a loaded item changes which row it
				// identifies.
				return GetInt32(SortierungFieldID);
			}
			set
			{
				this[SortierungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as an integer, for the field corresponding to the property named <b>Erfassungstyp</b>.
		/// </summary>
		/// <value>
		/// <b>Erfassungstyp</b>, as an integer.
		/// </value>
		public int Erfassungstyp
		{
			get
			{
				// Erfassungstyp is a key part, so changing it on a loaded item changes which row
				// it identifies.
				return GetInt32(ErfassungstypFieldID);
			}
			set
			{
				this[ErfassungstypFieldID] = value;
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
				// This is the client key part and the filter used by PJBelegeInfoSet.Fetch.
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as a nullable short, for the field corresponding to the property named <b>Infotyp</b>.
		/// </summary>
		/// <value>
		/// <b>Infotyp</b>, as a nullable short.
		/// </value>
		public short? Infotyp
		{
			get
			{
				// This is a nullable short, unlike the int key fields.
				return GetNullableInt16(InfotypFieldID);
			}
			set
			{
				this[InfotypFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a short, for the field corresponding to the property named <b>Infotyp</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short InfotypValue
		{
			get
			{
				// This reads the same field as Infotyp without the nullable wrapper.
				return GetInt16(InfotypFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a string, for the field corresponding to the property named <b>Belegbezeichnung</b>.
		/// </summary>
		/// <value>
		/// <b>Belegbezeichnung</b>, as a string.
		/// </value>
		public string Belegbezeichnung
		{
			get
			{
				// The getter is nullable, and BelegbezeichnungValue reads the same field through
				// GetString.
				return GetNullableString(BelegbezeichnungFieldID);
			}
			set
			{
				this[BelegbezeichnungFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a string, for the field corresponding to the property named <b>Belegbezeichnung</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegbezeichnungValue
		{
			get
			{
				// This reads the same field as Belegbezeichnung and has no setter.
				return GetString(BelegbezeichnungFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a string, for the field corresponding to the property named <b>Belegnummer</b>.
		/// </summary>
		/// <value>
		/// <b>Belegnummer</b>, as a string.
		/// </value>
		public string Belegnummer
		{
			get
			{
				// The getter is nullable, and BelegnummerValue reads the same field through
				// GetString.
				return GetNullableString(BelegnummerFieldID);
			}
			set
			{
				this[BelegnummerFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a string, for the field corresponding to the property named <b>Belegnummer</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegnummerValue
		{
			get
			{
				// This reads the same field as Belegnummer and has no setter.
				return GetString(BelegnummerFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable DateTime, for the field corresponding to the property named <b>Belegdatum</b>.
		/// </summary>
		/// <value>
		/// <b>Belegdatum</b>, as a nullable DateTime.
		/// </value>
		public DateTime? Belegdatum
		{
			get
			{
				// This is a nullable date, so an unset date reads as null here.
				return GetNullableDateTime(BelegdatumFieldID);
			}
			set
			{
				this[BelegdatumFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a DateTime, for the field corresponding to the property named <b>Belegdatum</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get
			{
				// This reads the same field as Belegdatum as a plain DateTime.
				return GetDateTime(BelegdatumFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>Skonto</b>.
		/// </summary>
		/// <value>
		/// <b>Skonto</b>, as a nullable decimal.
		/// </value>
		public decimal? Skonto
		{
			get
			{
				// Skonto and Brutto are independent nullable decimals, and this class does not
				// derive one from the other.
				return GetNullableDecimal(SkontoFieldID);
			}
			set
			{
				this[SkontoFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>Skonto</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SkontoValue
		{
			get
			{
				// This reads the same field as Skonto as a plain decimal.
				return GetDecimal(SkontoFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>Brutto</b>.
		/// </summary>
		/// <value>
		/// <b>Brutto</b>, as a nullable decimal.
		/// </value>
		public decimal? Brutto
		{
			get
			{
				return GetNullableDecimal(BruttoFieldID);
			}
			set
			{
				this[BruttoFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>Brutto</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BruttoValue
		{
			get
			{
				// This reads the same field as Brutto as a plain decimal.
				return GetDecimal(BruttoFieldID);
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
				return typeof(PJBelegeInfoItem);
			}
		}

		#endregion


		#region Static Creators and Fetchers

		/// <summary>
		/// Creates a new instance of the entity class with the default data provider.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="belID">Represents the primary key component named <i>BelID</i>.</param>
		/// <param name="sortierung">Represents the primary key component named <i>Sortierung</i>.</param>
		/// <param name="erfassungstyp">Represents the primary key component named <i>Erfassungstyp</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns an instance of <see cref="PJBelegeInfoItem"/> that is new, uninitialized and unidentified.</para></returns>
		public static PJBelegeInfoItem Create(IEntityAdapter adapter, int belID, int sortierung, int erfassungstyp, short mandant)
		{
			// Only the four key fields and the adapter are set.
			return new PJBelegeInfoItem (belID, sortierung, erfassungstyp, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a <see cref="PJBelegeInfoItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="belID">Represents the primary key component named <i>BelID</i>.</param>
		/// <param name="sortierung">Represents the primary key component named <i>Sortierung</i>.</param>
		/// <param name="erfassungstyp">Represents the primary key component named <i>Erfassungstyp</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns an instance of <see cref="PJBelegeInfoItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PJBelegeInfoItem Fetch(IEntityAdapter adapter, int belID, int sortierung, int erfassungstyp, short mandant)
		{
			// This defaults to committed reads only.
			return Fetch(adapter, belID, sortierung, erfassungstyp, mandant , false);
		}

		/// <summary>
		/// Fetches a <see cref="PJBelegeInfoItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="belID">Represents the primary key component named <i>BelID</i>.</param>
		/// <param name="sortierung">Represents the primary key component named <i>Sortierung</i>.</param>
		/// <param name="erfassungstyp">Represents the primary key component named <i>Erfassungstyp</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <param name="uncommittedSnapshot">Specifies that uncommitted changes from other transactions are to be included in the query results.  Sometimes referred to as &#x201C;dirty reads&#x201D;.</param>
		/// <returns><para>Returns an instance of <see cref="PJBelegeInfoItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PJBelegeInfoItem Fetch(IEntityAdapter adapter, int belID, int sortierung, int erfassungstyp, short mandant,  bool uncommittedSnapshot )
		{
			// All four key parts go into the clause, so the query matches at most one row.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(SortierungFieldID, sortierung);
			parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a <see cref="PJBelegeInfoItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="parameters">Specifies the query parameters to use when fetching the <see cref="PJBelegeInfoItem"/> instance.</param>
		/// <returns><para>Returns an instance of <see cref="PJBelegeInfoItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PJBelegeInfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns null when no row matches.
			return adapter.Fetch<PJBelegeInfoItem>(parameters);
		}
		/// <summary>
		/// Attempts to delete a <see cref="PJBelegeInfoItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the targeted instance.</param>
		/// <param name="belID">Represents the primary key component named <i>BelID</i>.</param>
		/// <param name="sortierung">Represents the primary key component named <i>Sortierung</i>.</param>
		/// <param name="erfassungstyp">Represents the primary key component named <i>Erfassungstyp</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns <b>True</b> if the delete succeeds.  Returns <b>False</b> on any error or failure.</para></returns>
		public static bool Delete(IEntityAdapter adapter, int belID, int sortierung, int erfassungstyp, short mandant)
		{
			// The delete uses a key-only instance, so all four key parts must be exact.
			PJBelegeInfoItem instance = new PJBelegeInfoItem(belID, sortierung, erfassungstyp, mandant);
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
