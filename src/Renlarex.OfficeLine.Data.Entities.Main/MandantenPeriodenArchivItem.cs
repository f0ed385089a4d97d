/*
 * Describes one archived period row keyed by Jahr, Periode and Mandant, and a collection of such
 * rows loaded for a single Mandant. The item keeps its values in the inherited field store; its
 * FieldID constants name both the stored fields and the clause parameters that its Fetch overloads
 * pass to the adapter. The set loads every row for one Mandant through the adapter. FindItem then
 * picks a row out of the items already loaded, matching all three key fields in memory.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable()]
  public class MandantenPeriodenArchivItem : EntityItem
  {
    /// <summary>
    /// Keys for the inherited indexer and typed getters, and also the clause parameter names used
    /// by Fetch below.
    /// </summary>
    public const System.String JahrFieldID = "Jahr";
    public const System.String PeriodeFieldID = "Periode";
    public const System.String MandantFieldID = "Mandant";
    public const System.String PeriodeGesamtFieldID = "PeriodeGesamt";
    public const System.String BezeichnungPeriodeFieldID = "BezeichnungPeriode";
    public const System.String BezeichnungJahrFieldID = "BezeichnungJahr";
    public const System.String BezeichnungKurzFieldID = "BezeichnungKurz";
    public const System.String BeginnFieldID = "Beginn";
    public const System.String EndeFieldID = "Ende";
    public const System.String GesperrtFieldID = "Gesperrt";
    public const System.String TimestampFieldID = "Timestamp";
    
    
    public MandantenPeriodenArchivItem()
    {
     
    }
    /// <summary>
    /// Sets only the three key fields; period names, dates and the lock flag stay unset.
    /// </summary>
    public MandantenPeriodenArchivItem(short jahr, short periode, short mandant) 
    {
      Jahr = jahr;
      Periode = periode;
      Mandant = mandant;
    }
    public MandantenPeriodenArchivItem(MandantenPeriodenArchivItem source) 
    {
      Clone(source);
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
    public System.Int16 Periode
    {
      get
      {
        return GetInt16(PeriodeFieldID);
      }
      set
      {
        this[PeriodeFieldID] = value;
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
    public System.Int32 PeriodeGesamt
    {
      get
      {
        return GetInt32(PeriodeGesamtFieldID);
      }
      set
      {
        this[PeriodeGesamtFieldID] = value;
      }
    }
    public System.String BezeichnungPeriode
    {
      get
      {
        return GetNullableString(BezeichnungPeriodeFieldID);
      }
      set
      {
        this[BezeichnungPeriodeFieldID] = value;
      }
    }

    /// <summary>Gets the System.String value of BezeichnungPeriode, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public string BezeichnungPeriodeValue
    {
      get { return GetString(BezeichnungPeriodeFieldID); }
    }
    public System.String BezeichnungJahr
    {
      get
      {
        return GetNullableString(BezeichnungJahrFieldID);
      }
      set
      {
        this[BezeichnungJahrFieldID] = value;
      }
    }

    /// <summary>Gets the System.String value of BezeichnungJahr, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public string BezeichnungJahrValue
    {
      get { return GetString(BezeichnungJahrFieldID); }
    }
    public System.String BezeichnungKurz
    {
      get
      {
        return GetNullableString(BezeichnungKurzFieldID);
      }
      set
      {
        this[BezeichnungKurzFieldID] = value;
      }
    }

    /// <summary>Gets the System.String value of BezeichnungKurz, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public string BezeichnungKurzValue
    {
      get { return GetString(BezeichnungKurzFieldID); }
    }
    /// <summary>
    /// Nullable read of the period start, so an unset value gives null; BeginnValue reads the same
    /// field through the defaulting getter.
    /// </summary>
    public System.Nullable<System.DateTime> Beginn
    {
      get
      {
        return GetNullableDateTime(BeginnFieldID);
      }
      set
      {
        this[BeginnFieldID] = value;
      }
    }

    /// <summary>Gets the System.DateTime value of Beginn, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public System.DateTime BeginnValue
    {
      get { return GetDateTime(BeginnFieldID); }
    }
    public System.Nullable<System.DateTime> Ende
    {
      get
      {
        return GetNullableDateTime(EndeFieldID);
      }
      set
      {
        this[EndeFieldID] = value;
      }
    }

    /// <summary>Gets the System.DateTime value of Ende, substituing a default value if null.</summary>
    [System.ComponentModel.Browsable(false)]
    [HiddenForDataBinding()]
    public System.DateTime EndeValue
    {
      get { return GetDateTime(EndeFieldID); }
    }
    /// <summary>
    /// Uses the same 16-bit encoding as other flags: true is stored as -1 and false as 0. On read,
    /// any nonzero value counts as true.
    /// </summary>
    public bool Gesperrt
    {
      get
      {
        return System.Convert.ToBoolean(GetInt16(GesperrtFieldID));
      }
      set
      {
      	if (value) this[GesperrtFieldID] = (short)(-1);
      	else this[GesperrtFieldID] = (short)0;
      }
    }
    /// <summary>
    /// The two attributes keep the raw byte value out of property browsers and data binding; it is
    /// still read and written like any other field.
    /// </summary>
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

    public override Type EntityType { get { return typeof(MandantenPeriodenArchivItem); } }
    /// <summary>
    /// Builds the keyed item with the adapter attached; nothing is loaded or saved here.
    /// </summary>
    public static MandantenPeriodenArchivItem Create(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      return new MandantenPeriodenArchivItem (jahr, periode, mandant)  { Adapter = adapter };
    }
    public static MandantenPeriodenArchivItem Fetch(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      return MandantenPeriodenArchivItem.Fetch(adapter, jahr, periode, mandant, false);
    }
    /// <summary>
    /// Adds one equality clause for each of the three key fields before passing the list to the
    /// general overload.
    /// </summary>
    public static MandantenPeriodenArchivItem Fetch(IEntityAdapter adapter, short jahr, short periode, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter(JahrFieldID, jahr);
      parameters.AddClauseParameter(PeriodeFieldID, periode);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return MandantenPeriodenArchivItem.Fetch(adapter, parameters);
    }
    public static MandantenPeriodenArchivItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenPeriodenArchivItem>(parameters);
    }
    /// <summary>
    /// Deletes by key alone, using a freshly built item that has no loaded values, and reports only
    /// whether TryDelete succeeded.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      Renlarex.OfficeLine.Data.Entities.Main.MandantenPeriodenArchivItem item = new Renlarex.OfficeLine.Data.Entities.Main.MandantenPeriodenArchivItem(jahr, periode, mandant);
      return (adapter.TryDelete(item).IsSucceeded);
    }

    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    
    }
    
  }
  [Serializable()]
  public class MandantenPeriodenArchivSet : EntitySet<MandantenPeriodenArchivItem>
  {
    #region Constructors

    public MandantenPeriodenArchivSet()
    {
    }

    #endregion

    /// <summary>
    /// Reports the item type, not the set type, as the entity type.
    /// </summary>
    public override Type EntityType { get { return typeof(MandantenPeriodenArchivItem); } }
    
    public static MandantenPeriodenArchivSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
    {
      return MandantenPeriodenArchivSet.Fetch(adapter, mandant, false);
    }
    /// <summary>
    /// Filters on Mandant only, so every year and period of that Mandant is loaded. The literal
    /// "Mandant" must stay equal to the item's MandantFieldID for the clause to match.
    /// </summary>
    public static MandantenPeriodenArchivSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter("Mandant", mandant);
      return MandantenPeriodenArchivSet.Fetch(adapter, parameters);
    }
    public static MandantenPeriodenArchivSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenPeriodenArchivSet>(parameters);
    }
    /// <summary>
    /// Searches only the items already in the set, with no adapter call. The mandant term still
    /// matters when the set was filled by a custom parameter list.
    /// </summary>
    public MandantenPeriodenArchivItem FindItem(System.Int16 jahr, System.Int16 periode, System.Int16 mandant)
    {
      PredicatePropertyCollection propertyCollection = new PredicatePropertyCollection();
      propertyCollection.AddEquals("Jahr", jahr);
      propertyCollection.AddEquals("Periode", periode);
      propertyCollection.AddEquals("Mandant", mandant);
      return this.FindFirst(propertyCollection);
    }
  }
}
