/*
 * Holds one AkzNebensatzItem record as named fields in the base EntityItem, read and written
 * through the string keys declared as constants. Each data field apart from ID has a nullable
 * property that reads through a GetNullable getter and writes through the base indexer. Each of
 * these also has a read-only ...Value twin, hidden from binding, that reads the same key through
 * the plain getter. The static members build, load and delete single records: Create attaches an
 * adapter, the Fetch overloads narrow to a QueryParameterList keyed on ID, and Delete sends a stub
 * that holds only the ID.
 */
using System;
using System.Text;
using System.ComponentModel;
using System.ComponentModel.Design;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class AkzNebensatzItem : EntityItem
  {
    /// <summary>
    /// These constants serve both as field keys for the base indexer and as clause names in Fetch,
    /// so renaming one changes both uses.
    /// </summary>
    public const string IDFieldID = "ID";
	public const string KtoKoFieldID = "KtoKo";
	public const string AkzFieldID = "Akz";
	public const string WKzFieldID = "WKz";
	public const string MandantFieldID = "Mandant";
	public const string TanFieldID = "Tan";
	public const string PeriodeFieldID = "Periode";
	public const string BetragFieldID = "Betrag";
	public const string BelegnummerFieldID = "Belegnummer";
	public const string BelegdatumFieldID = "Belegdatum";
	public const string BuchungstextFieldID = "Buchungstext";
	public const string TimestampFieldID = "Timestamp";

    public AkzNebensatzItem() : base() { }

    /// <summary>
    /// Copy constructor: it starts empty and lets base.Clone take the field values from source.
    /// </summary>
    public AkzNebensatzItem(AkzNebensatzItem source) : base() { base.Clone(source); }

	/// <summary>
	/// ID is the only data property with a non-nullable type and no ...Value twin. It is the key
	/// that Fetch and Delete use.
	/// </summary>
	public int ID
	{
		get
		{
			return base.GetInt32(IDFieldID);
		}
		set
		{
			base[IDFieldID] = value;
		}
	}
	

	public string KtoKo
	{
		get
		{
			return base.GetNullableString(KtoKoFieldID);
		}
		set
		{
			base[KtoKoFieldID] = value;
		}
	}


	/// <summary>
	/// Reads the same KtoKo field as the property above, but through GetString instead of
	/// GetNullableString. It is hidden from designers and from data binding.
	/// </summary>
	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string KtoKoValue
	{
		get
		{
			return base.GetString(KtoKoFieldID);
		}
	}

	public string Akz
	{
		get
		{
			return base.GetNullableString(AkzFieldID);
		}
		set
		{
			base[AkzFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string AkzValue
	{
		get
		{
			return base.GetString(AkzFieldID);
		}
	}

	public string WKz
	{
		get
		{
			return base.GetNullableString(WKzFieldID);
		}
		set
		{
			base[WKzFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string WKzValue
	{
		get
		{
			return base.GetString(WKzFieldID);
		}
	}

	/// <summary>
	/// Mandant is nullable here, although the set's Fetch methods always filter with a plain short.
	/// </summary>
	public short? Mandant
	{
		get
		{
			return base.GetNullableInt16(MandantFieldID);
		}
		set
		{
			base[MandantFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public short MandantValue
	{
		get
		{
			return base.GetInt16(MandantFieldID);
		}
	}

	public int? Tan
	{
		get
		{
			return base.GetNullableInt32(TanFieldID);
		}
		set
		{
			base[TanFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public int TanValue
	{
		get
		{
			return base.GetInt32(TanFieldID);
		}
	}

	public int? Periode
	{
		get
		{
			return base.GetNullableInt32(PeriodeFieldID);
		}
		set
		{
			base[PeriodeFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public int PeriodeValue
	{
		get
		{
			return base.GetInt32(PeriodeFieldID);
		}
	}

	public decimal? Betrag
	{
		get
		{
			return base.GetNullableDecimal(BetragFieldID);
		}
		set
		{
			base[BetragFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public decimal BetragValue
	{
		get
		{
			return base.GetDecimal(BetragFieldID);
		}
	}

	public string Belegnummer
	{
		get
		{
			return base.GetNullableString(BelegnummerFieldID);
		}
		set
		{
			base[BelegnummerFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string BelegnummerValue
	{
		get
		{
			return base.GetString(BelegnummerFieldID);
		}
	}

	public System.DateTime? Belegdatum
	{
		get
		{
			return base.GetNullableDateTime(BelegdatumFieldID);
		}
		set
		{
			base[BelegdatumFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public System.DateTime BelegdatumValue
	{
		get
		{
			return base.GetDateTime(BelegdatumFieldID);
		}
	}

	public string Buchungstext
	{
		get
		{
			return base.GetNullableString(BuchungstextFieldID);
		}
		set
		{
			base[BuchungstextFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string BuchungstextValue
	{
		get
		{
			return base.GetString(BuchungstextFieldID);
		}
	}

	/// <summary>
	/// Raw byte array read through GetBytes and hidden from binding. Unlike the other fields, it
	/// has no nullable and ...Value pair.
	/// </summary>
	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public byte[] Timestamp
	{
		get
		{
			return base.GetBytes(TimestampFieldID);
		}
		set
		{
			base[TimestampFieldID] = value;
		}
	}
	/// <summary>
	/// Overridden with an empty body, so this class does nothing with the child entity it is given.
	/// </summary>
	protected override void UpdateConstrainedData(IEntityItem childEntity)
	{
	}

	public override System.Type EntityType
	{
		get
		{
		 return typeof(AkzNebensatzItem);
		}
	}

	/// <summary>
	/// Returns a new item with no field set that carries the given adapter. ID stays unset until it
	/// is assigned.
	/// </summary>
	public static AkzNebensatzItem Create(IEntityAdapter adapter)
	{
		return new AkzNebensatzItem() { Adapter = adapter };
	}

	/// <summary>
	/// Defaults uncommittedSnapshot to false.
	/// </summary>
	public static AkzNebensatzItem Fetch(IEntityAdapter adapter, int iD)
	{
		return Fetch(adapter, iD, false);
	}

	/// <summary>
	/// Builds a query with one clause on ID and passes the snapshot flag down with it. For example,
	/// an iD of 42 gives the clause ID = 42.
	/// </summary>
	public static AkzNebensatzItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter(IDFieldID, iD);      
		
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Every item fetch ends here, and whatever the adapter returns for these parameters is passed
	/// back unchanged.
	/// </summary>
	public static AkzNebensatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return adapter.Fetch<AkzNebensatzItem>(parameters);
	}

	/// <summary>
	/// Deletes by key without loading the record first. A fresh item gets only its ID set, and the
	/// method returns true only when TryDelete reports IsSucceeded.
	/// </summary>
	public static bool Delete(IEntityAdapter adapter, int iD)
	{
		AkzNebensatzItem item = new AkzNebensatzItem();                      
		item.ID = iD;                      
		
		return adapter.TryDelete(item).IsSucceeded;
	}
	}
}
