/*
 * Holds one record row as a keyed field store with typed properties, and adds a set type that
 * loads many rows filtered by Mandant or StapelPosId. Each property reads and writes its column
 * through the base indexer and typed getters, using a string key from the FieldID constants. The
 * Fetch, Delete and FindItem methods pass those same keys into query clauses and lookups.
 * Single-row Fetch overloads go from an id to a QueryParameterList and end in the adapter's
 * generic Fetch, whose result is cast to the concrete type; the set's overloads follow the same
 * chain.
 */
using System;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// EdiImportVDASatz555Item Entity Class
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz555Item : EntityItem
	{
		/// <summary>
		/// Each constant is the key under which a column's value is stored and queried, and Fetch,
		/// Delete and FindItem pass these exact strings on, so changing one changes the column
		/// every lookup names.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		public const string ZwischenlieferantFieldID = "Zwischenlieferant";
		public const string Ergaenzende_SachnummerFieldID = "Ergaenzende_Sachnummer";
		public const string Zur_Nullstellung_Erreichte_FortschrittszahlFieldID = "Zur_Nullstellung_Erreichte_Fortschrittszahl";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		public EdiImportVDASatz555Item()
		{
		}

		public EdiImportVDASatz555Item(EdiImportVDASatz555Item source)
		{
			// The parameterless path sets no values, so this call to the base Clone is the only
			// step that gives the new item the fields of source.
			base.Clone(source);
		}
		#endregion

		/// <summary>
		/// Gets or sets the Id column data.
		/// </summary>
		public System.Int32 Id
		{
		    get
		    {
				return GetInt32(IdFieldID);
		    }
		    set
		    {
				this[IdFieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the StapelPosId column data.
		/// </summary>
		public System.Int32 StapelPosId
		{
		    get
		    {
				return GetInt32(StapelPosIdFieldID);
		    }
		    set
		    {
				this[StapelPosIdFieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Mandant column data.
		/// </summary>
		public System.Int16 Mandant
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
		/// Gets or sets the Zwischenlieferant column data.
		/// </summary>
		public System.String Zwischenlieferant
		{
		    get
		    {
				// The nullable getter returns the column as stored, and its Value twin below reads
				// the same key through GetString and is hidden from data binding and the property
				// grid.
				return GetNullableString(ZwischenlieferantFieldID);
		    }
		    set
		    {
				this[ZwischenlieferantFieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Zwischenlieferant
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String ZwischenlieferantValue
		{
			get
			{
				return GetString(ZwischenlieferantFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Ergaenzende_Sachnummer column data.
		/// </summary>
		public System.String Ergaenzende_Sachnummer
		{
		    get
		    {
				return GetNullableString(Ergaenzende_SachnummerFieldID);
		    }
		    set
		    {
				this[Ergaenzende_SachnummerFieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Ergaenzende_Sachnummer
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Ergaenzende_SachnummerValue
		{
			get
			{
				return GetString(Ergaenzende_SachnummerFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Zur_Nullstellung_Erreichte_Fortschrittszahl column data.
		/// </summary>
		public System.Int32? Zur_Nullstellung_Erreichte_Fortschrittszahl
		{
		    get
		    {
				// Typed Int32? here, while Zur_Nullstellung_Erreichte_FortschrittszahlValue reads
				// the same key through GetInt32 for callers that need a plain int.
				return GetNullableInt32(Zur_Nullstellung_Erreichte_FortschrittszahlFieldID);
		    }
		    set
		    {
				this[Zur_Nullstellung_Erreichte_FortschrittszahlFieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Zur_Nullstellung_Erreichte_Fortschrittszahl
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Zur_Nullstellung_Erreichte_FortschrittszahlValue
		{
			get
			{
				return GetInt32(Zur_Nullstellung_Erreichte_FortschrittszahlFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Timestamp column data.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
		    get
		    {
				return GetBytes(TimestampFieldID);
		    }
		    set
		    {
				this[TimestampFieldID] = (System.Byte[])(value);
		    }
		}

		public override Type EntityType
		{
			get { return typeof(EdiImportVDASatz555Item); }
		}

		public static EdiImportVDASatz555Item Create(IEntityAdapter adapter)
		{
			// Only attaches the adapter to a new, empty item; the code here sets no column and
			// writes nothing.
			return (new EdiImportVDASatz555Item(){ Adapter = adapter });
		}

		public static EdiImportVDASatz555Item Fetch(IEntityAdapter adapter, int id)
		{
			// Defaults uncommittedSnapshot to false, so Fetch(adapter, 7) behaves exactly like
			// Fetch(adapter, 7, false).
			return EdiImportVDASatz555Item.Fetch(adapter, id, false);
		}

		public static EdiImportVDASatz555Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause is keyed by IdFieldID, so the row is matched on its Id column, and the
			// snapshot flag set just above travels to the adapter in the same parameter list.
			parameters.AddClauseParameter(IdFieldID, id);
			return EdiImportVDASatz555Item.Fetch(adapter, parameters);
		}

		public static EdiImportVDASatz555Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// If the adapter returns an object of another type, the cast throws
			// InvalidCastException; a null result passes through as null.
			return (EdiImportVDASatz555Item)(adapter.Fetch<EdiImportVDASatz555Item>(parameters));
		}

		public static bool Delete(IEntityAdapter adapter, int id)
		{
			// Builds a new item holding only the Id and hands it to TryDelete; the row is not
			// fetched first and no Timestamp is set on it.
			EdiImportVDASatz555Item item = new EdiImportVDASatz555Item();
			item.Id = id;
			var opResult = adapter.TryDelete(item);
			// Passes back only IsSucceeded, so the caller gets true or false and no detail of why
			// a delete did not succeed.
			return opResult.IsSucceeded;
		}

		#line hidden
 		/// <summary>
 		/// Empty override, so for this type a call does nothing with the child entity it is given.
 		/// </summary>
 		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}//UpdateConstrainedData
		#line default

	}// EdiImportVDASatz555Item
}

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// EdiImportVDASatz555Set Collection Class
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz555Set : EntitySet<EdiImportVDASatz555Item>
	{

		#region Constructors

		public EdiImportVDASatz555Set()
		{
		}
		#endregion

		public override Type EntityType
		{
			get { return typeof(EdiImportVDASatz555Item); }
		}

		#region IEntitySet Members

		public static EdiImportVDASatz555Set Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return EdiImportVDASatz555Set.Fetch(adapter, mandant, false);
		}

		public static EdiImportVDASatz555Set Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" equals EdiImportVDASatz555Item.MandantFieldID, and the two
			// must stay equal for the clause to name the column the item property reads.
			parameters.AddClauseParameter("Mandant", mandant);
			return EdiImportVDASatz555Set.Fetch(adapter, parameters);
		}

		public static EdiImportVDASatz555Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (EdiImportVDASatz555Set)(adapter.Fetch<EdiImportVDASatz555Set>(parameters));
		}
		#endregion

		public EdiImportVDASatz555Item FindItem(int id)
		{
			// Looks up by the Id key through FindFirst and casts the first match; a null from
			// FindFirst passes the cast as null.
			return (EdiImportVDASatz555Item)base.FindFirst(EdiImportVDASatz555Item.IdFieldID, id);
		}

		/// <summary>
		/// With a literal, Fetch(adapter, 5, false) binds here, because 5 is an exact match for
		/// Int32; to filter by Mandant the caller must pass a short such as (short)5.
		/// </summary>
		public static EdiImportVDASatz555Set Fetch(IEntityAdapter adapter, System.Int32 stapelPosId, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("StapelPosId", stapelPosId);
			return EdiImportVDASatz555Set.Fetch(adapter, parameters);
		}
	}// EdiImportVDASatz555Set
}//EOF
