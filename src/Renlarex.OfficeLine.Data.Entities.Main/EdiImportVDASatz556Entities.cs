/*
 * Holds one record row as a keyed field store with typed properties, and adds a set type that
 * loads rows filtered by Mandant or StapelPosId. Every property reads and writes through the base
 * indexer and typed getters, using the string constants as keys, and the Fetch, Delete and
 * FindItem methods pass those same keys into query clauses and lookups. Unlike the neighbouring
 * record types, the key here is named "ID", so every id-based path goes through IDFieldID. Fetch
 * overloads build a QueryParameterList for the adapter's generic Fetch and cast its result to the
 * concrete type.
 */
using System;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// EdiImportVDASatz556Item Entity Class
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz556Item : EntityItem
	{
		/// <summary>
		/// The key string is "ID" rather than the "Id" used by the sibling types, and FindItem,
		/// Delete and the id Fetch all pass this exact string on.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		public const string Packmittelnummer_KundeFieldID = "Packmittelnummer_Kunde";
		public const string Packmittelnummer_LieferantFieldID = "Packmittelnummer_Lieferant";
		public const string Fuellmenge_SollFieldID = "Fuellmenge_Soll";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		public EdiImportVDASatz556Item()
		{
		}

		public EdiImportVDASatz556Item(EdiImportVDASatz556Item source)
		{
			// The parameterless constructor sets no values, so only this call to the base Clone
			// gives the new item the fields of source.
			base.Clone(source);
		}
		#endregion

		/// <summary>
		/// Gets or sets the ID column data.
		/// </summary>
		public System.Int32 ID
		{
		    get
		    {
				return GetInt32(IDFieldID);
		    }
		    set
		    {
				// Delete sets only this property before calling TryDelete, so it is the sole value
				// that identifies the row to remove.
				this[IDFieldID] = value;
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
		/// Gets or sets the Packmittelnummer_Kunde column data.
		/// </summary>
		public System.String Packmittelnummer_Kunde
		{
		    get
		    {
				// Returns the column as stored, and Packmittelnummer_KundeValue reads the same key
				// through GetString for callers that want the non-nullable form.
				return GetNullableString(Packmittelnummer_KundeFieldID);
		    }
		    set
		    {
				this[Packmittelnummer_KundeFieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Packmittelnummer_Kunde
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Packmittelnummer_KundeValue
		{
			get
			{
				return GetString(Packmittelnummer_KundeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Packmittelnummer_Lieferant column data.
		/// </summary>
		public System.String Packmittelnummer_Lieferant
		{
		    get
		    {
				return GetNullableString(Packmittelnummer_LieferantFieldID);
		    }
		    set
		    {
				this[Packmittelnummer_LieferantFieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Packmittelnummer_Lieferant
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Packmittelnummer_LieferantValue
		{
			get
			{
				return GetString(Packmittelnummer_LieferantFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Fuellmenge_Soll column data.
		/// </summary>
		public System.Int32? Fuellmenge_Soll
		{
		    get
		    {
				// Typed Int32? here, while Fuellmenge_SollValue reads the same key through
				// GetInt32 to give a plain int.
				return GetNullableInt32(Fuellmenge_SollFieldID);
		    }
		    set
		    {
				this[Fuellmenge_SollFieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Fuellmenge_Soll
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Fuellmenge_SollValue
		{
			get
			{
				return GetInt32(Fuellmenge_SollFieldID);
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
				// Timestamp is kept as a raw byte array and is hidden from data binding and the
				// property grid, like the Value twins.
				this[TimestampFieldID] = (System.Byte[])(value);
		    }
		}

		public override Type EntityType
		{
			get { return typeof(EdiImportVDASatz556Item); }
		}

		public static EdiImportVDASatz556Item Create(IEntityAdapter adapter)
		{
			// Only attaches the adapter to a new, empty item; the code here sets no column and
			// writes nothing.
			return (new EdiImportVDASatz556Item(){ Adapter = adapter });
		}

		public static EdiImportVDASatz556Item Fetch(IEntityAdapter adapter, int iD)
		{
			// Defaults uncommittedSnapshot to false, so Fetch(adapter, 3) behaves exactly like
			// Fetch(adapter, 3, false).
			return EdiImportVDASatz556Item.Fetch(adapter, iD, false);
		}

		public static EdiImportVDASatz556Item Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause uses IDFieldID, so the row is matched on "ID", and the snapshot flag set
			// above reaches the adapter in the same list.
			parameters.AddClauseParameter(IDFieldID, iD);
			return EdiImportVDASatz556Item.Fetch(adapter, parameters);
		}

		public static EdiImportVDASatz556Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// A returned object of another type makes this cast throw InvalidCastException, while
			// null passes through unchanged.
			return (EdiImportVDASatz556Item)(adapter.Fetch<EdiImportVDASatz556Item>(parameters));
		}

		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			EdiImportVDASatz556Item item = new EdiImportVDASatz556Item();
			// The throwaway item carries only ID; it is not fetched first and no Timestamp is set
			// before TryDelete runs.
			item.ID = iD;
			var opResult = adapter.TryDelete(item);
			// Returns only IsSucceeded, so a failed delete shows up as false with no reason
			// attached.
			return opResult.IsSucceeded;
		}

		#line hidden
 		/// <summary>
 		/// Empty override, so a call does nothing with the child entity for this type.
 		/// </summary>
 		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}//UpdateConstrainedData
		#line default

	}// EdiImportVDASatz556Item
}

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// EdiImportVDASatz556Set Collection Class
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz556Set : EntitySet<EdiImportVDASatz556Item>
	{

		#region Constructors

		public EdiImportVDASatz556Set()
		{
		}
		#endregion

		public override Type EntityType
		{
			get { return typeof(EdiImportVDASatz556Item); }
		}

		#region IEntitySet Members

		public static EdiImportVDASatz556Set Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return EdiImportVDASatz556Set.Fetch(adapter, mandant, false);
		}

		public static EdiImportVDASatz556Set Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" equals EdiImportVDASatz556Item.MandantFieldID and must stay in
			// step with it for the filter to hit the same column.
			parameters.AddClauseParameter("Mandant", mandant);
			return EdiImportVDASatz556Set.Fetch(adapter, parameters);
		}

		public static EdiImportVDASatz556Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (EdiImportVDASatz556Set)(adapter.Fetch<EdiImportVDASatz556Set>(parameters));
		}
		#endregion

		public EdiImportVDASatz556Item FindItem(int iD)
		{
			// Matches on the "ID" key through FindFirst and casts the first hit; a null result
			// stays null after the cast.
			return (EdiImportVDASatz556Item)base.FindFirst(EdiImportVDASatz556Item.IDFieldID, iD);
		}

		/// <summary>
		/// Fetch(adapter, 5, false) with an int literal binds to this StapelPosId overload as the
		/// exact match, so filtering by Mandant needs a short argument such as (short)5.
		/// </summary>
		public static EdiImportVDASatz556Set Fetch(IEntityAdapter adapter, System.Int32 stapelPosId, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("StapelPosId", stapelPosId);
			return EdiImportVDASatz556Set.Fetch(adapter, parameters);
		}
	}// EdiImportVDASatz556Set
}//EOF
