/*
 * Eighteen factories, eight for the Umlage entities and ten for the USys entities, turn calls on a
 * factory object into calls to static Create, Fetch and Delete methods on each Item class and
 * Fetch on each Set class. Every call also passes the Adapter kept by the EntityFactory base. The
 * adapter given to a constructor is the only state, and every method reads it through
 * this.Adapter. Short overloads pass false for uncommittedSnapshot. The three-argument list
 * overloads that narrow by a further key have no short form, so they always take the flag from the
 * caller. The Umlage, USysAppConfig and USysClassHistory lists are scoped by mandant, while the
 * other USys lists take no mandant at all.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Rows are keyed by the String von, then schrittID, then mandant, and Create, GetItem and Delete
  /// all take them in that order.
  /// </summary>
  public class UmlageGemeinkostenFactory : EntityFactory<UmlageGemeinkostenItem, UmlageGemeinkostenSet>
  {
    /// <summary>
    /// Hands the adapter to the EntityFactory base; each method of this factory reads it back as
    /// this.Adapter.
    /// </summary>
    public UmlageGemeinkostenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public UmlageGemeinkostenItem Create(String von, Int16 schrittID, Int16 mandant)
    {
      return UmlageGemeinkostenItem.Create(this.Adapter, von, schrittID, mandant);
    }
    /// <summary>
    /// This short overload fixes uncommittedSnapshot at false, so GetItem("A", 2, 1) becomes
    /// UmlageGemeinkostenItem.Fetch(Adapter, "A", 2, 1, false).
    /// </summary>
    public UmlageGemeinkostenItem GetItem(String von, Int16 schrittID, Int16 mandant)
    {
      return UmlageGemeinkostenItem.Fetch(this.Adapter, von, schrittID, mandant, false);
    }
    public UmlageGemeinkostenItem GetItem(String von, Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageGemeinkostenItem.Fetch(this.Adapter, von, schrittID, mandant, uncommittedSnapshot);
    }

    public Boolean Delete(String von, Int16 schrittID, Int16 mandant)
    {
      return UmlageGemeinkostenItem.Delete(this.Adapter, von, schrittID, mandant);
    }

    /// <summary>
    /// Same as GetList(mandant, false); filtering by schrittID needs the three-argument overload.
    /// </summary>
    public UmlageGemeinkostenSet GetList(Int16 mandant)
    {
      return UmlageGemeinkostenSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlageGemeinkostenSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageGemeinkostenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Narrows the list to one schrittID within mandant. Both leading parameters are Int16, so
    /// swapped arguments still compile; GetList(2, 1, false) asks for schrittID 2 of mandant 1, not
    /// the reverse.
    /// </summary>
    public UmlageGemeinkostenSet GetList(Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageGemeinkostenSet.Fetch(this.Adapter, schrittID, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by the Int32 periode, then schrittID and mandant. An Int16 value converts implicitly
  /// into the Int32 periode slot, so the types do not enforce the key order.
  /// </summary>
  public class UmlagePeriodenanteilFactory : EntityFactory<UmlagePeriodenanteilItem, UmlagePeriodenanteilSet>
  {
    public UmlagePeriodenanteilFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public UmlagePeriodenanteilItem Create(Int32 periode, Int16 schrittID, Int16 mandant)
    {
      return UmlagePeriodenanteilItem.Create(this.Adapter, periode, schrittID, mandant);
    }
    public UmlagePeriodenanteilItem GetItem(Int32 periode, Int16 schrittID, Int16 mandant)
    {
      return UmlagePeriodenanteilItem.Fetch(this.Adapter, periode, schrittID, mandant, false);
    }
    public UmlagePeriodenanteilItem GetItem(Int32 periode, Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlagePeriodenanteilItem.Fetch(this.Adapter, periode, schrittID, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Hands back the Boolean from UmlagePeriodenanteilItem.Delete as is; the factory neither
    /// fetches the row first nor throws when the result is false.
    /// </summary>
    public Boolean Delete(Int32 periode, Int16 schrittID, Int16 mandant)
    {
      return UmlagePeriodenanteilItem.Delete(this.Adapter, periode, schrittID, mandant);
    }

    public UmlagePeriodenanteilSet GetList(Int16 mandant)
    {
      return UmlagePeriodenanteilSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlagePeriodenanteilSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlagePeriodenanteilSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Takes schrittID before mandant, the same order as the other Umlage three-argument lists, and
    /// both are Int16, so only position tells them apart.
    /// </summary>
    public UmlagePeriodenanteilSet GetList(Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlagePeriodenanteilSet.Fetch(this.Adapter, schrittID, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by planID and mandant, both Int16. The same planID value is what UmlageSchrittFactory's
  /// three-argument GetList takes as its first argument.
  /// </summary>
  public class UmlagePlanFactory : EntityFactory<UmlagePlanItem, UmlagePlanSet>
  {
    public UmlagePlanFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public UmlagePlanItem Create(Int16 planID, Int16 mandant)
    {
      return UmlagePlanItem.Create(this.Adapter, planID, mandant);
    }
    public UmlagePlanItem GetItem(Int16 planID, Int16 mandant)
    {
      return UmlagePlanItem.Fetch(this.Adapter, planID, mandant, false);
    }
    public UmlagePlanItem GetItem(Int16 planID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlagePlanItem.Fetch(this.Adapter, planID, mandant, uncommittedSnapshot);
    }

    public Boolean Delete(Int16 planID, Int16 mandant)
    {
      return UmlagePlanItem.Delete(this.Adapter, planID, mandant);
    }

    public UmlagePlanSet GetList(Int16 mandant)
    {
      return UmlagePlanSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlagePlanSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlagePlanSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Unlike the other Umlage factories, a single row is addressed by the Int32 iD alone, with no
  /// mandant, while lists are still requested by mandant or by protID plus mandant.
  /// </summary>
  public class UmlageProtokollDetailFactory : EntityFactory<UmlageProtokollDetailItem, UmlageProtokollDetailSet>
  {
    public UmlageProtokollDetailFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    /// <summary>
    /// Create receives no key values, so any iD for the new item has to come from
    /// UmlageProtokollDetailItem.Create or from later code; the factory does not supply one.
    /// </summary>
    public UmlageProtokollDetailItem Create()
    {
      return UmlageProtokollDetailItem.Create(this.Adapter);
    }
    public UmlageProtokollDetailItem GetItem(Int32 iD)
    {
      return UmlageProtokollDetailItem.Fetch(this.Adapter, iD, false);
    }
    public UmlageProtokollDetailItem GetItem(Int32 iD, Boolean uncommittedSnapshot)
    {
      return UmlageProtokollDetailItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
    }

    public Boolean Delete(Int32 iD)
    {
      return UmlageProtokollDetailItem.Delete(this.Adapter, iD);
    }

    public UmlageProtokollDetailSet GetList(Int16 mandant)
    {
      return UmlageProtokollDetailSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlageProtokollDetailSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageProtokollDetailSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// protID is Int16 here, as it is in UmlageProtokollFactory, so a protID used there can be
    /// passed straight in to ask for the UmlageProtokollDetailSet fetched for it.
    /// </summary>
    public UmlageProtokollDetailSet GetList(Int16 protID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageProtokollDetailSet.Fetch(this.Adapter, protID, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by protID and mandant, both Int16; no list overload narrows further than mandant.
  /// </summary>
  public class UmlageProtokollFactory : EntityFactory<UmlageProtokollItem, UmlageProtokollSet>
  {
    public UmlageProtokollFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public UmlageProtokollItem Create(Int16 protID, Int16 mandant)
    {
      return UmlageProtokollItem.Create(this.Adapter, protID, mandant);
    }
    public UmlageProtokollItem GetItem(Int16 protID, Int16 mandant)
    {
      return UmlageProtokollItem.Fetch(this.Adapter, protID, mandant, false);
    }
    public UmlageProtokollItem GetItem(Int16 protID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageProtokollItem.Fetch(this.Adapter, protID, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Calls only UmlageProtokollItem.Delete for this key and makes no call on
    /// UmlageProtokollDetailItem, so any handling of related detail rows is left to that Delete.
    /// </summary>
    public Boolean Delete(Int16 protID, Int16 mandant)
    {
      return UmlageProtokollItem.Delete(this.Adapter, protID, mandant);
    }

    public UmlageProtokollSet GetList(Int16 mandant)
    {
      return UmlageProtokollSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlageProtokollSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageProtokollSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Has the same key shape and overload set as UmlageGemeinkostenFactory (von, schrittID,
  /// mandant), but reads and writes UmlageSchluesselItem and UmlageSchluesselSet.
  /// </summary>
  public class UmlageSchluesselFactory : EntityFactory<UmlageSchluesselItem, UmlageSchluesselSet>
  {
    public UmlageSchluesselFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public UmlageSchluesselItem Create(String von, Int16 schrittID, Int16 mandant)
    {
      return UmlageSchluesselItem.Create(this.Adapter, von, schrittID, mandant);
    }
    public UmlageSchluesselItem GetItem(String von, Int16 schrittID, Int16 mandant)
    {
      return UmlageSchluesselItem.Fetch(this.Adapter, von, schrittID, mandant, false);
    }
    public UmlageSchluesselItem GetItem(String von, Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageSchluesselItem.Fetch(this.Adapter, von, schrittID, mandant, uncommittedSnapshot);
    }

    public Boolean Delete(String von, Int16 schrittID, Int16 mandant)
    {
      return UmlageSchluesselItem.Delete(this.Adapter, von, schrittID, mandant);
    }

    public UmlageSchluesselSet GetList(Int16 mandant)
    {
      return UmlageSchluesselSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlageSchluesselSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageSchluesselSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Both leading parameters are Int16, so schrittID must stay before mandant or a different list
    /// is requested without any compile error.
    /// </summary>
    public UmlageSchluesselSet GetList(Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageSchluesselSet.Fetch(this.Adapter, schrittID, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by schrittID and mandant. The same Int16 schrittID appears in the keys and
  /// three-argument lists of the Gemeinkosten, Periodenanteil, Schluessel and Zielkosten factories.
  /// </summary>
  public class UmlageSchrittFactory : EntityFactory<UmlageSchrittItem, UmlageSchrittSet>
  {
    public UmlageSchrittFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    /// <summary>
    /// Only forwards to UmlageSchrittItem.Create with schrittID and mandant; the factory itself
    /// writes nothing.
    /// </summary>
    public UmlageSchrittItem Create(Int16 schrittID, Int16 mandant)
    {
      return UmlageSchrittItem.Create(this.Adapter, schrittID, mandant);
    }
    public UmlageSchrittItem GetItem(Int16 schrittID, Int16 mandant)
    {
      return UmlageSchrittItem.Fetch(this.Adapter, schrittID, mandant, false);
    }
    public UmlageSchrittItem GetItem(Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageSchrittItem.Fetch(this.Adapter, schrittID, mandant, uncommittedSnapshot);
    }

    public Boolean Delete(Int16 schrittID, Int16 mandant)
    {
      return UmlageSchrittItem.Delete(this.Adapter, schrittID, mandant);
    }

    public UmlageSchrittSet GetList(Int16 mandant)
    {
      return UmlageSchrittSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlageSchrittSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageSchrittSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Narrows by planID rather than schrittID, which is the key of UmlagePlanFactory; GetList(3,
    /// 1, true) asks for planID 3 in mandant 1 with the flag set.
    /// </summary>
    public UmlageSchrittSet GetList(Int16 planID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageSchrittSet.Fetch(this.Adapter, planID, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Carries the widest Umlage key, periode, zielkosten, schrittID and mandant, and Create, GetItem
  /// and Delete all take it in that order.
  /// </summary>
  public class UmlageZielkostenFactory : EntityFactory<UmlageZielkostenItem, UmlageZielkostenSet>
  {
    public UmlageZielkostenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public UmlageZielkostenItem Create(Int32 periode, String zielkosten, Int16 schrittID, Int16 mandant)
    {
      return UmlageZielkostenItem.Create(this.Adapter, periode, zielkosten, schrittID, mandant);
    }
    public UmlageZielkostenItem GetItem(Int32 periode, String zielkosten, Int16 schrittID, Int16 mandant)
    {
      return UmlageZielkostenItem.Fetch(this.Adapter, periode, zielkosten, schrittID, mandant, false);
    }
    public UmlageZielkostenItem GetItem(Int32 periode, String zielkosten, Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageZielkostenItem.Fetch(this.Adapter, periode, zielkosten, schrittID, mandant, uncommittedSnapshot);
    }

    public Boolean Delete(Int32 periode, String zielkosten, Int16 schrittID, Int16 mandant)
    {
      return UmlageZielkostenItem.Delete(this.Adapter, periode, zielkosten, schrittID, mandant);
    }

    public UmlageZielkostenSet GetList(Int16 mandant)
    {
      return UmlageZielkostenSet.Fetch(this.Adapter, mandant, false);
    }
    public UmlageZielkostenSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageZielkostenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// Lists by schrittID within mandant only; no overload here filters by periode or zielkosten.
    /// </summary>
    public UmlageZielkostenSet GetList(Int16 schrittID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return UmlageZielkostenSet.Fetch(this.Adapter, schrittID, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Uses a six-part key with mandant first, then the five Strings userName, app, token, resource
  /// and property. Because those five share a type, swapping any two still compiles and addresses a
  /// different row.
  /// </summary>
  public class USysAppConfigFactory : EntityFactory<USysAppConfigItem, USysAppConfigSet>
  {
    public USysAppConfigFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    /// <summary>
    /// Create, GetItem and Delete all share this exact parameter order.
    /// </summary>
    public USysAppConfigItem Create(Int16 mandant, String userName, String app, String token, String resource, String property)
    {
      return USysAppConfigItem.Create(this.Adapter, mandant, userName, app, token, resource, property);
    }
    public USysAppConfigItem GetItem(Int16 mandant, String userName, String app, String token, String resource, String property)
    {
      return USysAppConfigItem.Fetch(this.Adapter, mandant, userName, app, token, resource, property, false);
    }
    public USysAppConfigItem GetItem(Int16 mandant, String userName, String app, String token, String resource, String property, Boolean uncommittedSnapshot)
    {
      return USysAppConfigItem.Fetch(this.Adapter, mandant, userName, app, token, resource, property, uncommittedSnapshot);
    }

    public Boolean Delete(Int16 mandant, String userName, String app, String token, String resource, String property)
    {
      return USysAppConfigItem.Delete(this.Adapter, mandant, userName, app, token, resource, property);
    }

    /// <summary>
    /// Lists per mandant only; none of the five String key parts can serve as a filter through this
    /// factory.
    /// </summary>
    public USysAppConfigSet GetList(Int16 mandant)
    {
      return USysAppConfigSet.Fetch(this.Adapter, mandant, false);
    }
    public USysAppConfigSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return USysAppConfigSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by cubeID, oLClass, field and xMLMusterDimension, with no mandant in either the key or
  /// the list calls.
  /// </summary>
  public class USysBICorrelationFactory : EntityFactory<USysBICorrelationItem, USysBICorrelationSet>
  {
    public USysBICorrelationFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysBICorrelationItem Create(Int32 cubeID, String oLClass, String field, String xMLMusterDimension)
    {
      return USysBICorrelationItem.Create(this.Adapter, cubeID, oLClass, field, xMLMusterDimension);
    }
    public USysBICorrelationItem GetItem(Int32 cubeID, String oLClass, String field, String xMLMusterDimension)
    {
      return USysBICorrelationItem.Fetch(this.Adapter, cubeID, oLClass, field, xMLMusterDimension, false);
    }
    public USysBICorrelationItem GetItem(Int32 cubeID, String oLClass, String field, String xMLMusterDimension, Boolean uncommittedSnapshot)
    {
      return USysBICorrelationItem.Fetch(this.Adapter, cubeID, oLClass, field, xMLMusterDimension, uncommittedSnapshot);
    }

    public Boolean Delete(Int32 cubeID, String oLClass, String field, String xMLMusterDimension)
    {
      return USysBICorrelationItem.Delete(this.Adapter, cubeID, oLClass, field, xMLMusterDimension);
    }

    /// <summary>
    /// With no mandant or other argument, the only input Set.Fetch gets besides the adapter is the
    /// fixed false flag.
    /// </summary>
    public USysBICorrelationSet GetList()
    {
      return USysBICorrelationSet.Fetch(this.Adapter, false);
    }
    public USysBICorrelationSet GetList(Boolean uncommittedSnapshot)
    {
      return USysBICorrelationSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Has the same key and overloads as USysBICorrelationFactory but is backed by the
  /// USysBICubeClassField types, so switching factory changes only which Item and Set classes are
  /// called.
  /// </summary>
  public class USysBICubeClassFieldFactory : EntityFactory<USysBICubeClassFieldItem, USysBICubeClassFieldSet>
  {
    public USysBICubeClassFieldFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysBICubeClassFieldItem Create(Int32 cubeID, String oLClass, String field, String xMLMusterDimension)
    {
      return USysBICubeClassFieldItem.Create(this.Adapter, cubeID, oLClass, field, xMLMusterDimension);
    }
    public USysBICubeClassFieldItem GetItem(Int32 cubeID, String oLClass, String field, String xMLMusterDimension)
    {
      return USysBICubeClassFieldItem.Fetch(this.Adapter, cubeID, oLClass, field, xMLMusterDimension, false);
    }
    public USysBICubeClassFieldItem GetItem(Int32 cubeID, String oLClass, String field, String xMLMusterDimension, Boolean uncommittedSnapshot)
    {
      return USysBICubeClassFieldItem.Fetch(this.Adapter, cubeID, oLClass, field, xMLMusterDimension, uncommittedSnapshot);
    }

    public Boolean Delete(Int32 cubeID, String oLClass, String field, String xMLMusterDimension)
    {
      return USysBICubeClassFieldItem.Delete(this.Adapter, cubeID, oLClass, field, xMLMusterDimension);
    }

    public USysBICubeClassFieldSet GetList()
    {
      return USysBICubeClassFieldSet.Fetch(this.Adapter, false);
    }
    /// <summary>
    /// Forwards the caller's flag, while GetList() always passes false.
    /// </summary>
    public USysBICubeClassFieldSet GetList(Boolean uncommittedSnapshot)
    {
      return USysBICubeClassFieldSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by the single String table, and its lists take no filter.
  /// </summary>
  public class USysCatalogFactory : EntityFactory<USysCatalogItem, USysCatalogSet>
  {
    public USysCatalogFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    /// <summary>
    /// Passes table through as given, so a null or differently cased value reaches
    /// USysCatalogItem.Create unchanged.
    /// </summary>
    public USysCatalogItem Create(String table)
    {
      return USysCatalogItem.Create(this.Adapter, table);
    }
    public USysCatalogItem GetItem(String table)
    {
      return USysCatalogItem.Fetch(this.Adapter, table, false);
    }
    public USysCatalogItem GetItem(String table, Boolean uncommittedSnapshot)
    {
      return USysCatalogItem.Fetch(this.Adapter, table, uncommittedSnapshot);
    }

    public Boolean Delete(String table)
    {
      return USysCatalogItem.Delete(this.Adapter, table);
    }

    public USysCatalogSet GetList()
    {
      return USysCatalogSet.Fetch(this.Adapter, false);
    }
    public USysCatalogSet GetList(Boolean uncommittedSnapshot)
    {
      return USysCatalogSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by classValue and field; neither String is checked here before forwarding.
  /// </summary>
  public class USysClassFieldsFactory : EntityFactory<USysClassFieldsItem, USysClassFieldsSet>
  {
    public USysClassFieldsFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysClassFieldsItem Create(String classValue, String field)
    {
      return USysClassFieldsItem.Create(this.Adapter, classValue, field);
    }
    public USysClassFieldsItem GetItem(String classValue, String field)
    {
      return USysClassFieldsItem.Fetch(this.Adapter, classValue, field, false);
    }
    public USysClassFieldsItem GetItem(String classValue, String field, Boolean uncommittedSnapshot)
    {
      return USysClassFieldsItem.Fetch(this.Adapter, classValue, field, uncommittedSnapshot);
    }

    public Boolean Delete(String classValue, String field)
    {
      return USysClassFieldsItem.Delete(this.Adapter, classValue, field);
    }

    public USysClassFieldsSet GetList()
    {
      return USysClassFieldsSet.Fetch(this.Adapter, false);
    }
    public USysClassFieldsSet GetList(Boolean uncommittedSnapshot)
    {
      return USysClassFieldsSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Pairs the String classValue with an Int32 iD. Unlike UmlageProtokollDetailFactory, the iD is
  /// not used alone, and every call needs both parts.
  /// </summary>
  public class USysClassFieldsTabsFactory : EntityFactory<USysClassFieldsTabsItem, USysClassFieldsTabsSet>
  {
    public USysClassFieldsTabsFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysClassFieldsTabsItem Create(String classValue, Int32 iD)
    {
      return USysClassFieldsTabsItem.Create(this.Adapter, classValue, iD);
    }
    public USysClassFieldsTabsItem GetItem(String classValue, Int32 iD)
    {
      return USysClassFieldsTabsItem.Fetch(this.Adapter, classValue, iD, false);
    }
    public USysClassFieldsTabsItem GetItem(String classValue, Int32 iD, Boolean uncommittedSnapshot)
    {
      return USysClassFieldsTabsItem.Fetch(this.Adapter, classValue, iD, uncommittedSnapshot);
    }

    public Boolean Delete(String classValue, Int32 iD)
    {
      return USysClassFieldsTabsItem.Delete(this.Adapter, classValue, iD);
    }

    public USysClassFieldsTabsSet GetList()
    {
      return USysClassFieldsTabsSet.Fetch(this.Adapter, false);
    }
    public USysClassFieldsTabsSet GetList(Boolean uncommittedSnapshot)
    {
      return USysClassFieldsTabsSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by mandant, userName, classValue and key, but the lists narrow only by mandant, with no
  /// overload by userName or classValue.
  /// </summary>
  public class USysClassHistoryFactory : EntityFactory<USysClassHistoryItem, USysClassHistorySet>
  {
    public USysClassHistoryFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysClassHistoryItem Create(Int16 mandant, String userName, String classValue, String key)
    {
      return USysClassHistoryItem.Create(this.Adapter, mandant, userName, classValue, key);
    }
    public USysClassHistoryItem GetItem(Int16 mandant, String userName, String classValue, String key)
    {
      return USysClassHistoryItem.Fetch(this.Adapter, mandant, userName, classValue, key, false);
    }
    public USysClassHistoryItem GetItem(Int16 mandant, String userName, String classValue, String key, Boolean uncommittedSnapshot)
    {
      return USysClassHistoryItem.Fetch(this.Adapter, mandant, userName, classValue, key, uncommittedSnapshot);
    }

    /// <summary>
    /// Returns the Boolean from USysClassHistoryItem.Delete for the four-part key without looking
    /// the row up first.
    /// </summary>
    public Boolean Delete(Int16 mandant, String userName, String classValue, String key)
    {
      return USysClassHistoryItem.Delete(this.Adapter, mandant, userName, classValue, key);
    }

    public USysClassHistorySet GetList(Int16 mandant)
    {
      return USysClassHistorySet.Fetch(this.Adapter, mandant, false);
    }
    public USysClassHistorySet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return USysClassHistorySet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by classValue and groupName, and that groupName is the value
  /// USysClassLayoutControlsFactory's three-argument GetList takes second.
  /// </summary>
  public class USysClassLayoutControlGroupsFactory : EntityFactory<USysClassLayoutControlGroupsItem, USysClassLayoutControlGroupsSet>
  {
    public USysClassLayoutControlGroupsFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysClassLayoutControlGroupsItem Create(String classValue, String groupName)
    {
      return USysClassLayoutControlGroupsItem.Create(this.Adapter, classValue, groupName);
    }
    public USysClassLayoutControlGroupsItem GetItem(String classValue, String groupName)
    {
      return USysClassLayoutControlGroupsItem.Fetch(this.Adapter, classValue, groupName, false);
    }
    public USysClassLayoutControlGroupsItem GetItem(String classValue, String groupName, Boolean uncommittedSnapshot)
    {
      return USysClassLayoutControlGroupsItem.Fetch(this.Adapter, classValue, groupName, uncommittedSnapshot);
    }

    public Boolean Delete(String classValue, String groupName)
    {
      return USysClassLayoutControlGroupsItem.Delete(this.Adapter, classValue, groupName);
    }

    public USysClassLayoutControlGroupsSet GetList()
    {
      return USysClassLayoutControlGroupsSet.Fetch(this.Adapter, false);
    }
    public USysClassLayoutControlGroupsSet GetList(Boolean uncommittedSnapshot)
    {
      return USysClassLayoutControlGroupsSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
    /// <summary>
    /// Filters by classValue and defaultTab, where defaultTab is not part of the item key, so this
    /// list cannot be reproduced from GetItem calls alone.
    /// </summary>
    public USysClassLayoutControlGroupsSet GetList(String classValue, String defaultTab, Boolean uncommittedSnapshot)
    {
      return USysClassLayoutControlGroupsSet.Fetch(this.Adapter, classValue, defaultTab, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by classValue and controlName, while groupName is not part of the key but is the second
  /// filter of the three-argument GetList.
  /// </summary>
  public class USysClassLayoutControlsFactory : EntityFactory<USysClassLayoutControlsItem, USysClassLayoutControlsSet>
  {
    public USysClassLayoutControlsFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysClassLayoutControlsItem Create(String classValue, String controlName)
    {
      return USysClassLayoutControlsItem.Create(this.Adapter, classValue, controlName);
    }
    public USysClassLayoutControlsItem GetItem(String classValue, String controlName)
    {
      return USysClassLayoutControlsItem.Fetch(this.Adapter, classValue, controlName, false);
    }
    public USysClassLayoutControlsItem GetItem(String classValue, String controlName, Boolean uncommittedSnapshot)
    {
      return USysClassLayoutControlsItem.Fetch(this.Adapter, classValue, controlName, uncommittedSnapshot);
    }

    public Boolean Delete(String classValue, String controlName)
    {
      return USysClassLayoutControlsItem.Delete(this.Adapter, classValue, controlName);
    }

    public USysClassLayoutControlsSet GetList()
    {
      return USysClassLayoutControlsSet.Fetch(this.Adapter, false);
    }
    public USysClassLayoutControlsSet GetList(Boolean uncommittedSnapshot)
    {
      return USysClassLayoutControlsSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
    /// <summary>
    /// Both filters are Strings, so passing groupName before classValue compiles and asks for a
    /// different list.
    /// </summary>
    public USysClassLayoutControlsSet GetList(String classValue, String groupName, Boolean uncommittedSnapshot)
    {
      return USysClassLayoutControlsSet.Fetch(this.Adapter, classValue, groupName, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by classValue and pageName, and unlike the controls and groups factories it has only the
  /// unfiltered GetList pair.
  /// </summary>
  public class USysClassLayoutTabsFactory : EntityFactory<USysClassLayoutTabsItem, USysClassLayoutTabsSet>
  {
    public USysClassLayoutTabsFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public USysClassLayoutTabsItem Create(String classValue, String pageName)
    {
      return USysClassLayoutTabsItem.Create(this.Adapter, classValue, pageName);
    }
    public USysClassLayoutTabsItem GetItem(String classValue, String pageName)
    {
      return USysClassLayoutTabsItem.Fetch(this.Adapter, classValue, pageName, false);
    }
    public USysClassLayoutTabsItem GetItem(String classValue, String pageName, Boolean uncommittedSnapshot)
    {
      return USysClassLayoutTabsItem.Fetch(this.Adapter, classValue, pageName, uncommittedSnapshot);
    }

    public Boolean Delete(String classValue, String pageName)
    {
      return USysClassLayoutTabsItem.Delete(this.Adapter, classValue, pageName);
    }

    public USysClassLayoutTabsSet GetList()
    {
      return USysClassLayoutTabsSet.Fetch(this.Adapter, false);
    }
    public USysClassLayoutTabsSet GetList(Boolean uncommittedSnapshot)
    {
      return USysClassLayoutTabsSet.Fetch(this.Adapter, uncommittedSnapshot);
    }
  }
}
