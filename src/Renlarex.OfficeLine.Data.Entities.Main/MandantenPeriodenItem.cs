/*
 * Maps current and planning period rows, both keyed by Jahr, Periode and Mandant, together with
 * the collections that load them and the record collection for MandantenItem. Each item stores its
 * values in the inherited field store, addressed by its FieldID constants, and offers Create,
 * key-based Fetch and Delete helpers that go through an IEntityAdapter. Each collection loads all
 * rows for one Mandant through the adapter with a single clause, then finds one item in memory by
 * equality on its key fields. The planning item has no PeriodeGesamt or Gesperrt field, so code
 * written against one period type cannot simply be reused on the other.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable()]
  public class MandantenPeriodenItem : EntityItem
  {
    /// <summary>
    /// Keys for the inherited indexer and typed getters, and also the clause parameter names used
    /// by this class's Fetch.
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
    
    
    public MandantenPeriodenItem()
    {
     
    }
    /// <summary>
    /// Sets only the key fields; PeriodeGesamt, names, dates and Gesperrt stay unset until they are
    /// assigned or loaded.
    /// </summary>
    public MandantenPeriodenItem(short jahr, short periode, short mandant) 
    {
      Jahr = jahr;
      Periode = periode;
      Mandant = mandant;
    }
    /// <summary>
    /// Copies through the inherited Clone, so this depends on whatever Clone copies from the
    /// source's field store.
    /// </summary>
    public MandantenPeriodenItem(MandantenPeriodenItem source) 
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
    /// <summary>
    /// Unlike the name and date fields, this has no nullable form; it always reads through the
    /// plain Int32 getter.
    /// </summary>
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
    /// <summary>
    /// Nullable read, so an unset name gives null; the matching Value property reads the same field
    /// through the defaulting getter instead.
    /// </summary>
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
    /// Nullable start date; code that needs a non-null DateTime should use BeginnValue, which reads
    /// the same field through the defaulting getter.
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
    /// True is stored as -1 and false as 0; on read, Convert.ToBoolean treats any nonzero 16-bit
    /// value as true, so stored 1 and -1 both give true.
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
    /// Hidden from property browsers and data binding; the value is kept and returned as raw bytes,
    /// unchanged.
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

    public override Type EntityType { get { return typeof(MandantenPeriodenItem); } }
    /// <summary>
    /// Constructs the keyed item and attaches the adapter in the object initializer; no adapter
    /// call is made here.
    /// </summary>
    public static MandantenPeriodenItem Create(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      return new MandantenPeriodenItem (jahr, periode, mandant)  { Adapter = adapter };
    }
    public static MandantenPeriodenItem Fetch(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      return MandantenPeriodenItem.Fetch(adapter, jahr, periode, mandant, false);
    }
    /// <summary>
    /// Sends Jahr, Periode and Mandant as equality clauses; for example, Fetch(adapter, 2, 3, 1)
    /// asks the adapter for the row where Jahr is 2, Periode is 3 and Mandant is 1.
    /// </summary>
    public static MandantenPeriodenItem Fetch(IEntityAdapter adapter, short jahr, short periode, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter(JahrFieldID, jahr);
      parameters.AddClauseParameter(PeriodeFieldID, periode);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return MandantenPeriodenItem.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Shared end point of the key overloads; a caller can also pass its own parameter list here to
    /// query by fields other than the key.
    /// </summary>
    public static MandantenPeriodenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenPeriodenItem>(parameters);
    }
    /// <summary>
    /// The delete target is a new item holding only the three key values; the return value is just
    /// IsSucceeded from TryDelete.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      Renlarex.OfficeLine.Data.Entities.Main.MandantenPeriodenItem item = new Renlarex.OfficeLine.Data.Entities.Main.MandantenPeriodenItem(jahr, periode, mandant);
      return (adapter.TryDelete(item).IsSucceeded);
    }

    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    
    }
    
  }
  [Serializable()]
  public class MandantenPeriodenPlanungItem : EntityItem
  {
    /// <summary>
    /// This field list has no PeriodeGesamt or Gesperrt, unlike the other period item in this file.
    /// </summary>
    public const System.String JahrFieldID = "Jahr";
    public const System.String PeriodeFieldID = "Periode";
    public const System.String MandantFieldID = "Mandant";
    public const System.String BezeichnungPeriodeFieldID = "BezeichnungPeriode";
    public const System.String BezeichnungJahrFieldID = "BezeichnungJahr";
    public const System.String BezeichnungKurzFieldID = "BezeichnungKurz";
    public const System.String BeginnFieldID = "Beginn";
    public const System.String EndeFieldID = "Ende";
    public const System.String TimestampFieldID = "Timestamp";
    
    
    public MandantenPeriodenPlanungItem()
    {
     
    }
    /// <summary>
    /// Sets only the three key fields; names and dates stay unset.
    /// </summary>
    public MandantenPeriodenPlanungItem(short jahr, short periode, short mandant) 
    {
      Jahr = jahr;
      Periode = periode;
      Mandant = mandant;
    }
    public MandantenPeriodenPlanungItem(MandantenPeriodenPlanungItem source) 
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
    /// Nullable start date; BeginnValue gives the defaulted, non-nullable form of the same field.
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
    /// Same hidden raw byte field as on the other period items; the attributes keep it out of
    /// binding and browsing.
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

    public override Type EntityType { get { return typeof(MandantenPeriodenPlanungItem); } }
    /// <summary>
    /// Builds an item with the adapter attached; persisting it is left to later calls.
    /// </summary>
    public static MandantenPeriodenPlanungItem Create(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      return new MandantenPeriodenPlanungItem (jahr, periode, mandant)  { Adapter = adapter };
    }
    public static MandantenPeriodenPlanungItem Fetch(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      return MandantenPeriodenPlanungItem.Fetch(adapter, jahr, periode, mandant, false);
    }
    /// <summary>
    /// One equality clause is added per key field, plus the snapshot flag; the shorter overload
    /// passes false.
    /// </summary>
    public static MandantenPeriodenPlanungItem Fetch(IEntityAdapter adapter, short jahr, short periode, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter(JahrFieldID, jahr);
      parameters.AddClauseParameter(PeriodeFieldID, periode);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return MandantenPeriodenPlanungItem.Fetch(adapter, parameters);
    }
    public static MandantenPeriodenPlanungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenPeriodenPlanungItem>(parameters);
    }
    /// <summary>
    /// Deletes by key without loading the row first; the method reports only IsSucceeded.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, short jahr, short periode, short mandant)
    {
      Renlarex.OfficeLine.Data.Entities.Main.MandantenPeriodenPlanungItem item = new Renlarex.OfficeLine.Data.Entities.Main.MandantenPeriodenPlanungItem(jahr, periode, mandant);
      return (adapter.TryDelete(item).IsSucceeded);
    }

    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    
    }
    
  }
  [Serializable()]
  public class MandantenPeriodenPlanungSet : EntitySet<MandantenPeriodenPlanungItem>
  {
    #region Constructors

    public MandantenPeriodenPlanungSet()
    {
    }

    #endregion

    /// <summary>
    /// Returns the planning item type, not the set type.
    /// </summary>
    public override Type EntityType { get { return typeof(MandantenPeriodenPlanungItem); } }
    
    public static MandantenPeriodenPlanungSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
    {
      return MandantenPeriodenPlanungSet.Fetch(adapter, mandant, false);
    }
    /// <summary>
    /// Loads every planning row for one Mandant across all years and periods. The literal "Mandant"
    /// has to match the item's MandantFieldID.
    /// </summary>
    public static MandantenPeriodenPlanungSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter("Mandant", mandant);
      return MandantenPeriodenPlanungSet.Fetch(adapter, parameters);
    }
    public static MandantenPeriodenPlanungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenPeriodenPlanungSet>(parameters);
    }
    /// <summary>
    /// Filters the loaded items by all three keys in memory; no adapter call is made.
    /// </summary>
    public MandantenPeriodenPlanungItem FindItem(System.Int16 jahr, System.Int16 periode, System.Int16 mandant)
    {
      PredicatePropertyCollection propertyCollection = new PredicatePropertyCollection();
      propertyCollection.AddEquals("Jahr", jahr);
      propertyCollection.AddEquals("Periode", periode);
      propertyCollection.AddEquals("Mandant", mandant);
      return this.FindFirst(propertyCollection);
    }
  }
  [Serializable()]
  public class MandantenPeriodenSet : EntitySet<MandantenPeriodenItem>
  {
    #region Constructors

    public MandantenPeriodenSet()
    {
    }

    #endregion

    /// <summary>
    /// Reports MandantenPeriodenItem as the entity type.
    /// </summary>
    public override Type EntityType { get { return typeof(MandantenPeriodenItem); } }
    
    public static MandantenPeriodenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
    {
      return MandantenPeriodenSet.Fetch(adapter, mandant, false);
    }
    /// <summary>
    /// A single Mandant clause loads all years and periods for that Mandant in one set.
    /// </summary>
    public static MandantenPeriodenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter("Mandant", mandant);
      return MandantenPeriodenSet.Fetch(adapter, parameters);
    }
    public static MandantenPeriodenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenPeriodenSet>(parameters);
    }
    /// <summary>
    /// Searches only what this set already holds; a row from another Mandant can be found only if a
    /// custom parameter list loaded it.
    /// </summary>
    public MandantenPeriodenItem FindItem(System.Int16 jahr, System.Int16 periode, System.Int16 mandant)
    {
      PredicatePropertyCollection propertyCollection = new PredicatePropertyCollection();
      propertyCollection.AddEquals("Jahr", jahr);
      propertyCollection.AddEquals("Periode", periode);
      propertyCollection.AddEquals("Mandant", mandant);
      return this.FindFirst(propertyCollection);
    }
  }
  [Serializable()]
  public class MandantenSet : EntitySet<MandantenItem>
  {
    #region Constructors

    public MandantenSet()
    {
    }

    #endregion

    /// <summary>
    /// Reports MandantenItem as the entity type of this collection.
    /// </summary>
    public override Type EntityType { get { return typeof(MandantenItem); } }
    
    public static MandantenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
    {
      return MandantenSet.Fetch(adapter, mandant, false);
    }
    /// <summary>
    /// Filters on Mandant only, so the set holds every Eigenschaft, Jahr and PartnerId for that
    /// Mandant.
    /// </summary>
    public static MandantenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter("Mandant", mandant);
      return MandantenSet.Fetch(adapter, parameters);
    }
    public static MandantenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<MandantenSet>(parameters);
    }
    /// <summary>
    /// Matches all four key fields, including the string PartnerId, against the loaded items in
    /// memory. Leaving out any key could match another record of the same Mandant.
    /// </summary>
    public MandantenItem FindItem(System.Int32 eigenschaft, System.Int16 jahr, System.Int16 mandant, System.String partnerId)
    {
      PredicatePropertyCollection propertyCollection = new PredicatePropertyCollection();
      propertyCollection.AddEquals("Eigenschaft", eigenschaft);
      propertyCollection.AddEquals("Jahr", jahr);
      propertyCollection.AddEquals("Mandant", mandant);
      propertyCollection.AddEquals("PartnerId", partnerId);
      return this.FindFirst(propertyCollection);
    }
  }
}
