/*
 * Holds one AnlagenAfADatenItem record in the base EntityItem under string-constant keys. The
 * record is keyed by five fields: Anlage, Jahr, Kreis, Art and Mandant. The key fields use
 * non-nullable types and have no ...Value twin. Each other data field has a nullable property plus
 * a hidden ...Value twin that reads through the plain getter. The key constructor sets all five
 * parts, and Create, Fetch and Delete each take the same five values in the same order, so a
 * record is always located by its full key.
 */
using System;
using System.Text;
using System.ComponentModel;
using System.ComponentModel.Design;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class AnlagenAfADatenItem : EntityItem
  {
    public const string AnlageFieldID = "Anlage";
	public const string JahrFieldID = "Jahr";
	public const string KreisFieldID = "Kreis";
	public const string ArtFieldID = "Art";
	public const string MandantFieldID = "Mandant";
	public const string AfAMethodeFieldID = "AfAMethode";
	public const string NutzungsdauerFieldID = "Nutzungsdauer";
	public const string ProzentsatzFieldID = "Prozentsatz";
	public const string SchichtfaktorFieldID = "Schichtfaktor";
	public const string SAfAMethodeFieldID = "SAfAMethode";
	public const string JahresleistungFieldID = "Jahresleistung";
	public const string EinheitFieldID = "Einheit";
	public const string MengeFieldID = "Menge";
	public const string TimestampFieldID = "Timestamp";

    public AnlagenAfADatenItem() : base() { }

	/// <summary>
	/// Sets all five key fields at once. Create and Delete both use it, so an item they build from
	/// arguments always carries the full key.
	/// </summary>
	public AnlagenAfADatenItem(string anlage, short jahr, short kreis, short art, short mandant) : base()
	{		
		this.Anlage = anlage;		
		this.Jahr = jahr;		
		this.Kreis = kreis;		
		this.Art = art;		
		this.Mandant = mandant;
	}

    /// <summary>
    /// Copy constructor that leaves the copying to base.Clone.
    /// </summary>
    public AnlagenAfADatenItem(AnlagenAfADatenItem source) : base() { base.Clone(source); }
	/// <summary>
	/// Key part read with GetString rather than GetNullableString, unlike the text fields below it.
	/// </summary>
	public string Anlage
	{
		get
		{
			return base.GetString(AnlageFieldID);
		}
		set
		{
			base[AnlageFieldID] = value;
		}
	}


	public short Jahr
	{
		get
		{
			return base.GetInt16(JahrFieldID);
		}
		set
		{
			base[JahrFieldID] = value;
		}
	}


	public short Kreis
	{
		get
		{
			return base.GetInt16(KreisFieldID);
		}
		set
		{
			base[KreisFieldID] = value;
		}
	}


	public short Art
	{
		get
		{
			return base.GetInt16(ArtFieldID);
		}
		set
		{
			base[ArtFieldID] = value;
		}
	}


	/// <summary>
	/// Mandant is a plain short here, unlike the nullable Mandant on AkzNebensatzItem.
	/// </summary>
	public short Mandant
	{
		get
		{
			return base.GetInt16(MandantFieldID);
		}
		set
		{
			base[MandantFieldID] = value;
		}
	}


	public string AfAMethode
	{
		get
		{
			return base.GetNullableString(AfAMethodeFieldID);
		}
		set
		{
			base[AfAMethodeFieldID] = value;
		}
	}


	/// <summary>
	/// Reads the same AfAMethode key as the property above, through the non-nullable getter.
	/// </summary>
	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string AfAMethodeValue
	{
		get
		{
			return base.GetString(AfAMethodeFieldID);
		}
	}

	public int? Nutzungsdauer
	{
		get
		{
			return base.GetNullableInt32(NutzungsdauerFieldID);
		}
		set
		{
			base[NutzungsdauerFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public int NutzungsdauerValue
	{
		get
		{
			return base.GetInt32(NutzungsdauerFieldID);
		}
	}

	public decimal? Prozentsatz
	{
		get
		{
			return base.GetNullableDecimal(ProzentsatzFieldID);
		}
		set
		{
			base[ProzentsatzFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public decimal ProzentsatzValue
	{
		get
		{
			return base.GetDecimal(ProzentsatzFieldID);
		}
	}

	public decimal? Schichtfaktor
	{
		get
		{
			return base.GetNullableDecimal(SchichtfaktorFieldID);
		}
		set
		{
			base[SchichtfaktorFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public decimal SchichtfaktorValue
	{
		get
		{
			return base.GetDecimal(SchichtfaktorFieldID);
		}
	}

	public string SAfAMethode
	{
		get
		{
			return base.GetNullableString(SAfAMethodeFieldID);
		}
		set
		{
			base[SAfAMethodeFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string SAfAMethodeValue
	{
		get
		{
			return base.GetString(SAfAMethodeFieldID);
		}
	}

	public int? Jahresleistung
	{
		get
		{
			return base.GetNullableInt32(JahresleistungFieldID);
		}
		set
		{
			base[JahresleistungFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public int JahresleistungValue
	{
		get
		{
			return base.GetInt32(JahresleistungFieldID);
		}
	}

	public string Einheit
	{
		get
		{
			return base.GetNullableString(EinheitFieldID);
		}
		set
		{
			base[EinheitFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public string EinheitValue
	{
		get
		{
			return base.GetString(EinheitFieldID);
		}
	}

	/// <summary>
	/// Menge is a nullable short, while Jahresleistung above is a nullable int.
	/// </summary>
	public short? Menge
	{
		get
		{
			return base.GetNullableInt16(MengeFieldID);
		}
		set
		{
			base[MengeFieldID] = value;
		}
	}


	[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
	public short MengeValue
	{
		get
		{
			return base.GetInt16(MengeFieldID);
		}
	}

	/// <summary>
	/// Raw byte array read through GetBytes and hidden from binding. It has no nullable and
	/// ...Value pair.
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
	/// Empty override, so this item does nothing with a child entity passed to it.
	/// </summary>
	protected override void UpdateConstrainedData(IEntityItem childEntity)
	{
	}

	public override System.Type EntityType
	{
		get
		{
		 return typeof(AnlagenAfADatenItem);
		}
	}

	/// <summary>
	/// Builds the item through the key constructor and attaches the adapter. The non-key fields
	/// stay unset.
	/// </summary>
	public static AnlagenAfADatenItem Create(IEntityAdapter adapter, string anlage, short jahr, short kreis, short art, short mandant)
	{
		return new AnlagenAfADatenItem(anlage, jahr, kreis, art, mandant) { Adapter = adapter };
	}

	public static AnlagenAfADatenItem Fetch(IEntityAdapter adapter, string anlage, short jahr, short kreis, short art, short mandant)
	{
		return Fetch(adapter, anlage, jahr, kreis, art, mandant, false);
	}

	/// <summary>
	/// Adds one clause per key part in the order Anlage, Jahr, Kreis, Art, Mandant, using the field
	/// constants as clause names.
	/// </summary>
	public static AnlagenAfADatenItem Fetch(IEntityAdapter adapter, string anlage, short jahr, short kreis, short art, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter(AnlageFieldID, anlage);      
		parameters.AddClauseParameter(JahrFieldID, jahr);      
		parameters.AddClauseParameter(KreisFieldID, kreis);      
		parameters.AddClauseParameter(ArtFieldID, art);      
		parameters.AddClauseParameter(MandantFieldID, mandant);      
		
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Final step for every item fetch; the adapter's result is returned as it comes.
	/// </summary>
	public static AnlagenAfADatenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return adapter.Fetch<AnlagenAfADatenItem>(parameters);
	}

	/// <summary>
	/// Deletes without loading the record first. A key-only item from the five-argument constructor
	/// goes to TryDelete, and only its IsSucceeded flag is returned.
	/// </summary>
	public static bool Delete(IEntityAdapter adapter, string anlage, short jahr, short kreis, short art, short mandant)
	{		
		return adapter.TryDelete(new AnlagenAfADatenItem(anlage, jahr, kreis, art, mandant)).IsSucceeded;
	}
	}
}
