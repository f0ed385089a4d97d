/*
 * Holds one record keyed by Eigenschaft, Jahr, Mandant and PartnerId, and gives static helpers
 * that build, load and remove such records through an IEntityAdapter. Every property reads and
 * writes through the inherited string-keyed indexer and typed getters, so the FieldID constants
 * are what ties a property to its stored field and to the clause parameters used in queries. The
 * key-based Fetch overloads fill a QueryParameterList with the four key values and pass it on to
 * the general Fetch, which hands it to the adapter. Delete skips loading: it builds an item
 * holding only the key and passes that to TryDelete.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable()]
  public class MandantenItem : EntityItem
  {
    /// <summary>
    /// These names serve as keys for the inherited indexer and typed getters, and also as clause
    /// parameter names in Fetch, so renaming one changes both stored access and queries.
    /// </summary>
    public const System.String EigenschaftFieldID = "Eigenschaft";
    public const System.String JahrFieldID = "Jahr";
    public const System.String MandantFieldID = "Mandant";
    public const System.String PartnerIdFieldID = "PartnerId";
    public const System.String BezeichnungFieldID = "Bezeichnung";
    public const System.String WertFieldID = "Wert";
    public const System.String TypFieldID = "Typ";
    public const System.String CacheFieldID = "Cache";
    public const System.String AttribsFieldID = "Attribs";
    public const System.String TimestampFieldID = "Timestamp";
    
    
    public MandantenItem()
    {
     
    }
    /// <summary>
    /// Sets only the four key fields; Bezeichnung, Wert, Typ and the rest stay unset until they are
    /// assigned or loaded.
    /// </summary>
    public MandantenItem(int eigenschaft, short jahr, short mandant, string partnerId) 
    {
      Eigenschaft = eigenschaft;
      Jahr = jahr;
      Mandant = mandant;
      PartnerId = partnerId;
    }
    public MandantenItem(MandantenItem source) 
    {
      Clone(source);
    }

    public int Eigenschaft
    {
      get
      {
        return GetInt32(EigenschaftFieldID);
      }
      set
      {
        this[EigenschaftFieldID] = value;
      }
    }
    public System.Int16 Jahr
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
    public System.String PartnerId
    {
      get
      {
        return GetString(PartnerIdFieldID);
      }
      set
      {
        this[PartnerIdFieldID] = value;
      }
    }
    /// <summary>
    /// Reads through the nullable getter, so an unset field can come back as null; BezeichnungValue
    /// reads the same field through the defaulting getter.
    /// </summary>
    public System.String Bezeichnung
    {
      get
      {
        return GetNullableString(BezeichnungFieldID);
      }
      set
      {
        this[BezeichnungFieldID] = value;
      }
    }

    /// <summary>Gets the System.String value of Bezeichnung, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public string BezeichnungValue
    {
      get { return GetString(BezeichnungFieldID); }
    }
    public System.String Wert
    {
      get
      {
        return GetNullableString(WertFieldID);
      }
      set
      {
        this[WertFieldID] = value;
      }
    }

    /// <summary>Gets the System.String value of Wert, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public string WertValue
    {
      get { return GetString(WertFieldID); }
    }
    public System.Nullable<System.Int16> Typ
    {
      get
      {
        return GetNullableInt16(TypFieldID);
      }
      set
      {
        this[TypFieldID] = value;
      }
    }

    /// <summary>Gets the System.Int16 value of Typ, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public System.Int16 TypValue
    {
      get { return GetInt16(TypFieldID); }
    }
    /// <summary>
    /// Stored as a 16-bit flag. The setter writes -1 for true and 0 for false, while
    /// Convert.ToBoolean treats any nonzero value as true. For example, a stored 1 reads as true
    /// but is written back as -1 after a round trip through this property.
    /// </summary>
    public bool Cache
    {
      get
      {
        return System.Convert.ToBoolean(GetInt16(CacheFieldID));
      }
      set
      {
      	if (value) this[CacheFieldID] = (short)(-1);
      	else this[CacheFieldID] = (short)0;
      }
    }
    public System.Nullable<System.Int32> Attribs
    {
      get
      {
        return GetNullableInt32(AttribsFieldID);
      }
      set
      {
        this[AttribsFieldID] = value;
      }
    }

    /// <summary>Gets the System.Int32 value of Attribs, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public System.Int32 AttribsValue
    {
      get { return GetInt32(AttribsFieldID); }
    }
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public System.Byte[] Timestamp
    {
      get
      {
        return GetBytes(TimestampFieldID);
      }
      set
      {
        this[TimestampFieldID] = value;
      }
    }

    public override Type EntityType { get { return typeof(MandantenItem); } }
    /// <summary>
    /// Only constructs the keyed item and attaches the adapter; this method makes no adapter call.
    /// </summary>
    public static MandantenItem Create(IEntityAdapter adapter, int eigenschaft, short jahr, short mandant, string partnerId)
    {
      return new MandantenItem (eigenschaft, jahr, mandant, partnerId)  { Adapter = adapter };
    }
    public static MandantenItem Fetch(IEntityAdapter adapter, int eigenschaft, short jahr, short mandant, string partnerId)
    {
      return MandantenItem.Fetch(adapter, eigenschaft, jahr, mandant, partnerId, false);
    }
    /// <summary>
    /// Adds one equality clause per key field and sets the snapshot flag; the overload without the
    /// flag passes false.
    /// </summary>
    public static MandantenItem Fetch(IEntityAdapter adapter, int eigenschaft, short jahr, short mandant, string partnerId, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter(EigenschaftFieldID, eigenschaft);
      parameters.AddClauseParameter(JahrFieldID, jahr);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      parameters.AddClauseParameter(PartnerIdFieldID, partnerId);
      return MandantenItem.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Every key-based overload ends here, so the adapter alone decides how the row is loaded and
    /// what comes back when nothing matches.
    /// </summary>
    public static MandantenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenItem>(parameters);
    }
    public static bool Delete(IEntityAdapter adapter, int eigenschaft, short jahr, short mandant, string partnerId)
    {
      // This item carries only the key values and is the only thing TryDelete receives. Nothing is
      // fetched first, and the caller learns only whether the attempt succeeded.
      Renlarex.OfficeLine.Data.Entities.Main.MandantenItem item = new Renlarex.OfficeLine.Data.Entities.Main.MandantenItem(eigenschaft, jahr, mandant, partnerId);
      return (adapter.TryDelete(item).IsSucceeded);
    }

    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    
    }
    
  }
}
