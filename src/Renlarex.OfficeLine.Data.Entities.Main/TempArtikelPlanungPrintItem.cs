#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Data;
	using System.Text;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Implementation of the TempArtikelPlanungPrintItem class.
	/// </summary>
	[Serializable]
	public class TempArtikelPlanungPrintItem : EntityItem
	{
		#region Constants: Field Ids

		/// <summary>
		/// Each constant is the field name passed to the base indexer and getters. ConnID and PosID
		/// also name the clause parameters in Fetch. TempArtikelPlanungPrintSet.FindItem matches on
		/// these two names written as literals, so changing either value means changing FindItem
		/// too.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string PosIDFieldID = "PosID";
		/// <summary>
		/// The plan fields are optional int fields, unlike the two key fields. Each one gets a
		/// nullable property and a read-only Value property below.
		/// </summary>
		public const string PlanIDFieldID = "PlanID";
		public const string PlanPosIDFieldID = "PlanPosID";
		/// <summary>
		/// Artikelnummer and Druckseite are strings read with a nullable and a plain getter pair.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string DruckseiteFieldID = "Druckseite";
		/// <summary>
		/// Periode1 to Periode16 are sixteen decimal fields that follow one pattern. Adding a
		/// seventeenth needs a constant, a decimal? property and a Value property, all using the
		/// same name string.
		/// </summary>
		public const string Periode1FieldID = "Periode1";
		public const string Periode2FieldID = "Periode2";
		public const string Periode3FieldID = "Periode3";
		public const string Periode4FieldID = "Periode4";
		public const string Periode5FieldID = "Periode5";
		public const string Periode6FieldID = "Periode6";
		public const string Periode7FieldID = "Periode7";
		public const string Periode8FieldID = "Periode8";
		public const string Periode9FieldID = "Periode9";
		public const string Periode10FieldID = "Periode10";
		public const string Periode11FieldID = "Periode11";
		public const string Periode12FieldID = "Periode12";
		public const string Periode13FieldID = "Periode13";
		public const string Periode14FieldID = "Periode14";
		public const string Periode15FieldID = "Periode15";
		public const string Periode16FieldID = "Periode16";
		/// <summary>
		/// Bez1 to Bez16 are sixteen string fields with the same nullable and Value pairing as the
		/// Periode fields.
		/// </summary>
		public const string Bez1FieldID = "Bez1";
		public const string Bez2FieldID = "Bez2";
		public const string Bez3FieldID = "Bez3";
		public const string Bez4FieldID = "Bez4";
		public const string Bez5FieldID = "Bez5";
		public const string Bez6FieldID = "Bez6";
		public const string Bez7FieldID = "Bez7";
		public const string Bez8FieldID = "Bez8";
		public const string Bez9FieldID = "Bez9";
		public const string Bez10FieldID = "Bez10";
		public const string Bez11FieldID = "Bez11";
		public const string Bez12FieldID = "Bez12";
		public const string Bez13FieldID = "Bez13";
		public const string Bez14FieldID = "Bez14";
		public const string Bez15FieldID = "Bez15";
		public const string Bez16FieldID = "Bez16";
		/// <summary>
		/// Timestamp is not part of the key, so Fetch, Delete and FindItem never use it.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		/// <summary>
		/// Default constructor.
		/// </summary>
		public TempArtikelPlanungPrintItem()
			: base()
		{
		}

		/// <summary>
		/// Creating a new instance for the current connection.
		/// </summary>
		public TempArtikelPlanungPrintItem(int connID, int posID)
		{
			// Writes the key through the property setters, which store it via the base indexer.
			// Every other field stays unset until it is assigned or the item is loaded.
			this.ConnID = connID;
			this.PosID = posID;
		}

		/// <summary>
		/// Initializing a new instance as a copy of the given source.
		/// </summary>
		/// <param name="source">Copy source.</param>
		public TempArtikelPlanungPrintItem(TempArtikelPlanungPrintItem source)
			: base()
		{
			// Filling this item is left to the base Clone. Because source has this same type, it
			// uses the same field name constants.
			this.Clone(source);
		}

		#region Public Properties

		/// <summary>
		/// The first key field is a plain int with no nullable form. It is required by both the key
		/// constructor and the static Fetch and Delete methods.
		/// </summary>
		public int ConnID
		{
			get
			{
				return this.GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary>
		/// The second key field. Together with ConnID it picks out one record. For example,
		/// Fetch(adapter, 5, 3) adds the clauses ConnID = 5 and PosID = 3.
		/// </summary>
		public int PosID
		{
			get
			{
				return this.GetInt32(PosIDFieldID);
			}
			set
			{
				this[PosIDFieldID] = value;
			}
		}

		/// <summary>
		/// The nullable int pattern, which PlanPosID and AuspraegungID repeat. The getter returns
		/// int? from GetNullableInt32. Assigning null stores a null reference in the field, because
		/// a null int? boxes to null.
		/// </summary>
		public int? PlanID
		{
			get
			{
				return this.GetNullableInt32(PlanIDFieldID);
			}
			set
			{
				this[PlanIDFieldID] = value;
			}
		}
		/// <summary>
		/// Read-only twin of PlanID. It reads the same field as a plain int through GetInt32, so
		/// any write has to go through PlanID. Browsable(false) keeps it out of designer property
		/// grids.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PlanIDValue
		{
			get
			{
				return this.GetInt32(PlanIDFieldID);
			}
		}

		public int? PlanPosID
		{
			get
			{
				return this.GetNullableInt32(PlanPosIDFieldID);
			}
			set
			{
				this[PlanPosIDFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PlanPosIDValue
		{
			get
			{
				return this.GetInt32(PlanPosIDFieldID);
			}
		}

		/// <summary>
		/// The string pattern: this getter uses GetNullableString, while ArtikelnummerValue uses
		/// GetString on the same field. The base getters decide how the two differ for an unset
		/// field.
		/// </summary>
		public string Artikelnummer
		{
			get
			{
				return this.GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get
			{
				return this.GetString(ArtikelnummerFieldID);
			}
		}

		public int? AuspraegungID
		{
			get
			{
				return this.GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get
			{
				return this.GetInt32(AuspraegungIDFieldID);
			}
		}

		/// <summary>
		/// Same string pattern as Artikelnummer, backed by its own field name.
		/// </summary>
		public string Druckseite
		{
			get
			{
				return this.GetNullableString(DruckseiteFieldID);
			}
			set
			{
				this[DruckseiteFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DruckseiteValue
		{
			get
			{
				return this.GetString(DruckseiteFieldID);
			}
		}

		/// <summary>
		/// The decimal pattern, repeated for all sixteen Periode fields. The nullable property
		/// reads through GetNullableDecimal and writes through the indexer. A null assignment
		/// stores a null reference.
		/// </summary>
		public decimal? Periode1
		{
			get
			{
				return this.GetNullableDecimal(Periode1FieldID);
			}
			set
			{
				this[Periode1FieldID] = value;
			}
		}
		/// <summary>
		/// Reads Periode1 as a non-nullable decimal through GetDecimal. It has no setter, so
		/// Periode1 is the only way to write this field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode1Value
		{
			get
			{
				return this.GetDecimal(Periode1FieldID);
			}
		}

		public decimal? Periode2
		{
			get
			{
				return this.GetNullableDecimal(Periode2FieldID);
			}
			set
			{
				this[Periode2FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode2Value
		{
			get
			{
				return this.GetDecimal(Periode2FieldID);
			}
		}

		public decimal? Periode3
		{
			get
			{
				return this.GetNullableDecimal(Periode3FieldID);
			}
			set
			{
				this[Periode3FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode3Value
		{
			get
			{
				return this.GetDecimal(Periode3FieldID);
			}
		}

		public decimal? Periode4
		{
			get
			{
				return this.GetNullableDecimal(Periode4FieldID);
			}
			set
			{
				this[Periode4FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode4Value
		{
			get
			{
				return this.GetDecimal(Periode4FieldID);
			}
		}

		public decimal? Periode5
		{
			get
			{
				return this.GetNullableDecimal(Periode5FieldID);
			}
			set
			{
				this[Periode5FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode5Value
		{
			get
			{
				return this.GetDecimal(Periode5FieldID);
			}
		}

		public decimal? Periode6
		{
			get
			{
				return this.GetNullableDecimal(Periode6FieldID);
			}
			set
			{
				this[Periode6FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode6Value
		{
			get
			{
				return this.GetDecimal(Periode6FieldID);
			}
		}

		public decimal? Periode7
		{
			get
			{
				return this.GetNullableDecimal(Periode7FieldID);
			}
			set
			{
				this[Periode7FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode7Value
		{
			get
			{
				return this.GetDecimal(Periode7FieldID);
			}
		}

		public decimal? Periode8
		{
			get
			{
				return this.GetNullableDecimal(Periode8FieldID);
			}
			set
			{
				this[Periode8FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode8Value
		{
			get
			{
				return this.GetDecimal(Periode8FieldID);
			}
		}

		public decimal? Periode9
		{
			get
			{
				return this.GetNullableDecimal(Periode9FieldID);
			}
			set
			{
				this[Periode9FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode9Value
		{
			get
			{
				return this.GetDecimal(Periode9FieldID);
			}
		}

		public decimal? Periode10
		{
			get
			{
				return this.GetNullableDecimal(Periode10FieldID);
			}
			set
			{
				this[Periode10FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode10Value
		{
			get
			{
				return this.GetDecimal(Periode10FieldID);
			}
		}

		public decimal? Periode11
		{
			get
			{
				return this.GetNullableDecimal(Periode11FieldID);
			}
			set
			{
				this[Periode11FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode11Value
		{
			get
			{
				return this.GetDecimal(Periode11FieldID);
			}
		}

		public decimal? Periode12
		{
			get
			{
				return this.GetNullableDecimal(Periode12FieldID);
			}
			set
			{
				this[Periode12FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode12Value
		{
			get
			{
				return this.GetDecimal(Periode12FieldID);
			}
		}

		public decimal? Periode13
		{
			get
			{
				return this.GetNullableDecimal(Periode13FieldID);
			}
			set
			{
				this[Periode13FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode13Value
		{
			get
			{
				return this.GetDecimal(Periode13FieldID);
			}
		}

		public decimal? Periode14
		{
			get
			{
				return this.GetNullableDecimal(Periode14FieldID);
			}
			set
			{
				this[Periode14FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode14Value
		{
			get
			{
				return this.GetDecimal(Periode14FieldID);
			}
		}

		public decimal? Periode15
		{
			get
			{
				return this.GetNullableDecimal(Periode15FieldID);
			}
			set
			{
				this[Periode15FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode15Value
		{
			get
			{
				return this.GetDecimal(Periode15FieldID);
			}
		}

		public decimal? Periode16
		{
			get
			{
				return this.GetNullableDecimal(Periode16FieldID);
			}
			set
			{
				this[Periode16FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Periode16Value
		{
			get
			{
				return this.GetDecimal(Periode16FieldID);
			}
		}

		/// <summary>
		/// The string pattern, repeated for Bez1 to Bez16. Each Bez field has its own constant, so
		/// Bez1 and Periode1 share no storage even though they share a number.
		/// </summary>
		public string Bez1
		{
			get
			{
				return this.GetNullableString(Bez1FieldID);
			}
			set
			{
				this[Bez1FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez1Value
		{
			get
			{
				return this.GetString(Bez1FieldID);
			}
		}

		public string Bez2
		{
			get
			{
				return this.GetNullableString(Bez2FieldID);
			}
			set
			{
				this[Bez2FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez2Value
		{
			get
			{
				return this.GetString(Bez2FieldID);
			}
		}

		public string Bez3
		{
			get
			{
				return this.GetNullableString(Bez3FieldID);
			}
			set
			{
				this[Bez3FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez3Value
		{
			get
			{
				return this.GetString(Bez3FieldID);
			}
		}

		public string Bez4
		{
			get
			{
				return this.GetNullableString(Bez4FieldID);
			}
			set
			{
				this[Bez4FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez4Value
		{
			get
			{
				return this.GetString(Bez4FieldID);
			}
		}

		public string Bez5
		{
			get
			{
				return this.GetNullableString(Bez5FieldID);
			}
			set
			{
				this[Bez5FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez5Value
		{
			get
			{
				return this.GetString(Bez5FieldID);
			}
		}

		public string Bez6
		{
			get
			{
				return this.GetNullableString(Bez6FieldID);
			}
			set
			{
				this[Bez6FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez6Value
		{
			get
			{
				return this.GetString(Bez6FieldID);
			}
		}

		public string Bez7
		{
			get
			{
				return this.GetNullableString(Bez7FieldID);
			}
			set
			{
				this[Bez7FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez7Value
		{
			get
			{
				return this.GetString(Bez7FieldID);
			}
		}

		public string Bez8
		{
			get
			{
				return this.GetNullableString(Bez8FieldID);
			}
			set
			{
				this[Bez8FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez8Value
		{
			get
			{
				return this.GetString(Bez8FieldID);
			}
		}

		public string Bez9
		{
			get
			{
				return this.GetNullableString(Bez9FieldID);
			}
			set
			{
				this[Bez9FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez9Value
		{
			get
			{
				return this.GetString(Bez9FieldID);
			}
		}

		public string Bez10
		{
			get
			{
				return this.GetNullableString(Bez10FieldID);
			}
			set
			{
				this[Bez10FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez10Value
		{
			get
			{
				return this.GetString(Bez10FieldID);
			}
		}

		public string Bez11
		{
			get
			{
				return this.GetNullableString(Bez11FieldID);
			}
			set
			{
				this[Bez11FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez11Value
		{
			get
			{
				return this.GetString(Bez11FieldID);
			}
		}

		public string Bez12
		{
			get
			{
				return this.GetNullableString(Bez12FieldID);
			}
			set
			{
				this[Bez12FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez12Value
		{
			get
			{
				return this.GetString(Bez12FieldID);
			}
		}

		public string Bez13
		{
			get
			{
				return this.GetNullableString(Bez13FieldID);
			}
			set
			{
				this[Bez13FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez13Value
		{
			get
			{
				return this.GetString(Bez13FieldID);
			}
		}

		public string Bez14
		{
			get
			{
				return this.GetNullableString(Bez14FieldID);
			}
			set
			{
				this[Bez14FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez14Value
		{
			get
			{
				return this.GetString(Bez14FieldID);
			}
		}

		public string Bez15
		{
			get
			{
				return this.GetNullableString(Bez15FieldID);
			}
			set
			{
				this[Bez15FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez15Value
		{
			get
			{
				return this.GetString(Bez15FieldID);
			}
		}

		public string Bez16
		{
			get
			{
				return this.GetNullableString(Bez16FieldID);
			}
			set
			{
				this[Bez16FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Bez16Value
		{
			get
			{
				return this.GetString(Bez16FieldID);
			}
		}

		/// <summary>
		/// Byte array field read through GetBytes. Unlike the other hidden members, it also has a
		/// setter that writes through the indexer.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Implementation of base class.
		/// </summary>
		public override Type EntityType
		{
			// Reports this class's type to the base class. TempArtikelPlanungPrintSet returns the
			// same type from its own EntityType.
			get
			{
				return typeof(TempArtikelPlanungPrintItem);
			}
		}
		#endregion

		#region Public Static Methodes

		/// <summary>
		/// Create a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="posID">Value of field PosID.</param>
		public static TempArtikelPlanungPrintItem Create(IEntityAdapter adapter, int connID, int posID)
		{
			// The key constructor sets both key fields. This method does not touch the data
			// source.
			TempArtikelPlanungPrintItem newItem = new TempArtikelPlanungPrintItem(connID, posID);
			// Attaching the adapter is the only difference from calling the key constructor
			// directly. The method does not fetch or save anything.
			newItem.Adapter = adapter;
			return newItem;
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="posID">Value of field PosID.</param>
		public static TempArtikelPlanungPrintItem Fetch(IEntityAdapter adapter, int connID, int posID)
		{
			// Defaults uncommittedSnapshot to false and then takes the key-based overload.
			return Fetch(adapter, connID, posID, false);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="posID">Value of field PosID.</param>
		/// <param name="uncommittedSnapshot">Flag for fetching uncommitted snapshot.</param>
		public static TempArtikelPlanungPrintItem Fetch(IEntityAdapter adapter, int connID, int posID, Boolean uncommittedSnapshot)
		{
			// Builds the query from scratch: the snapshot flag plus one clause parameter per key
			// field, each named by its field constant.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(PosIDFieldID, posID);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		public static TempArtikelPlanungPrintItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every Fetch overload ends here with the generic adapter call. The cast passes a null
			// result through unchanged. An object of any other type would throw
			// InvalidCastException.
			return (TempArtikelPlanungPrintItem)adapter.Fetch<TempArtikelPlanungPrintItem>(parameters);
		}

		/// <summary>
		/// Delete a data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="connID">Value of field ConnID.</param>
		/// <param name="posID">Value of field PosID.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, int posID)
		{
			// Builds a throwaway item that carries only the two key fields, without fetching the
			// record first.
			TempArtikelPlanungPrintItem deleteItem = new TempArtikelPlanungPrintItem(connID, posID);
			// Only IsSucceeded is kept from the TryDelete result, so the caller gets a bool and no
			// detail about a failure.
			return adapter.TryDelete(deleteItem).IsSucceeded;
		}
		#endregion

		#region Protected Methodes

		/// <summary>
		/// Left empty, so a call for any child entity changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
