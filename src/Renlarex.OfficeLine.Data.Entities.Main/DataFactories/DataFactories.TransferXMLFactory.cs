/*
 * Four factories expose create, single-row fetch, delete and list calls for the TransferXML entity
 * types. Each call passes its arguments, together with the Adapter held by the EntityFactory base,
 * to a static method: Create, Fetch or Delete on the matching Item class, or Fetch on the matching
 * Set class. No factory keeps state of its own; the adapter given to the constructor is the only
 * shared piece, and every method reaches it through this.Adapter. Each overload without a Boolean
 * fills in false for uncommittedSnapshot, so GetItem(7, 1) and GetItem(7, 1, false) make the same
 * Fetch call. The factories add no checks, so null strings and failures come back however the Item
 * and Set methods handle them.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Single TransferXMLItem rows are keyed by schemaID plus mandant, while the list calls narrow
  /// only by mandant.
  /// </summary>
  public class TransferXMLFactory : EntityFactory<TransferXMLItem, TransferXMLSet>
  {
    /// <summary>
    /// The adapter is handed to the base constructor untouched, and every method below reads it
    /// back through this.Adapter instead of keeping its own copy.
    /// </summary>
    public TransferXMLFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    /// <summary>
    /// The key order here matches Fetch and Delete, with schemaID first and mandant second.
    /// </summary>
    public TransferXMLItem Create(Int32 schemaID, Int16 mandant)
    {
      return TransferXMLItem.Create(this.Adapter, schemaID, mandant);
    }
    public TransferXMLItem GetItem(Int32 schemaID, Int16 mandant)
    {
      return TransferXMLItem.Fetch(this.Adapter, schemaID, mandant, false);
    }
    public TransferXMLItem GetItem(Int32 schemaID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLItem.Fetch(this.Adapter, schemaID, mandant, uncommittedSnapshot);
    }

    /// <summary>
    /// Returns whatever Boolean TransferXMLItem.Delete reports for the schemaID and mandant pair;
    /// the factory does no lookup before it.
    /// </summary>
    public Boolean Delete(Int32 schemaID, Int16 mandant)
    {
      return TransferXMLItem.Delete(this.Adapter, schemaID, mandant);
    }

    public TransferXMLSet GetList(Int16 mandant)
    {
      return TransferXMLSet.Fetch(this.Adapter, mandant, false);
    }
    public TransferXMLSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Follows the same forwarding as TransferXMLFactory but is keyed by the String oLCode with
  /// mandant, and oLCode is passed through without trimming or null checks.
  /// </summary>
  public class TransferXMLMengeneinheitenFactory : EntityFactory<TransferXMLMengeneinheitenItem, TransferXMLMengeneinheitenSet>
  {
    public TransferXMLMengeneinheitenFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public TransferXMLMengeneinheitenItem Create(String oLCode, Int16 mandant)
    {
      return TransferXMLMengeneinheitenItem.Create(this.Adapter, oLCode, mandant);
    }
    public TransferXMLMengeneinheitenItem GetItem(String oLCode, Int16 mandant)
    {
      return TransferXMLMengeneinheitenItem.Fetch(this.Adapter, oLCode, mandant, false);
    }
    public TransferXMLMengeneinheitenItem GetItem(String oLCode, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLMengeneinheitenItem.Fetch(this.Adapter, oLCode, mandant, uncommittedSnapshot);
    }

    public Boolean Delete(String oLCode, Int16 mandant)
    {
      return TransferXMLMengeneinheitenItem.Delete(this.Adapter, oLCode, mandant);
    }

    public TransferXMLMengeneinheitenSet GetList(Int16 mandant)
    {
      return TransferXMLMengeneinheitenSet.Fetch(this.Adapter, mandant, false);
    }
    public TransferXMLMengeneinheitenSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLMengeneinheitenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Items need all six key parts, schemaID, mandant, belegart, entitaet, bereich and attributname,
  /// in that same order for Create, GetItem and Delete.
  /// </summary>
  public class TransferXMLSchemaFactory : EntityFactory<TransferXMLSchemaItem, TransferXMLSchemaSet>
  {
    public TransferXMLSchemaFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public TransferXMLSchemaItem Create(Int32 schemaID, Int16 mandant, Int16 belegart, String entitaet, Int16 bereich, String attributname)
    {
      return TransferXMLSchemaItem.Create(this.Adapter, schemaID, mandant, belegart, entitaet, bereich, attributname);
    }
    public TransferXMLSchemaItem GetItem(Int32 schemaID, Int16 mandant, Int16 belegart, String entitaet, Int16 bereich, String attributname)
    {
      return TransferXMLSchemaItem.Fetch(this.Adapter, schemaID, mandant, belegart, entitaet, bereich, attributname, false);
    }
    public TransferXMLSchemaItem GetItem(Int32 schemaID, Int16 mandant, Int16 belegart, String entitaet, Int16 bereich, String attributname, Boolean uncommittedSnapshot)
    {
      return TransferXMLSchemaItem.Fetch(this.Adapter, schemaID, mandant, belegart, entitaet, bereich, attributname, uncommittedSnapshot);
    }

    public Boolean Delete(Int32 schemaID, Int16 mandant, Int16 belegart, String entitaet, Int16 bereich, String attributname)
    {
      return TransferXMLSchemaItem.Delete(this.Adapter, schemaID, mandant, belegart, entitaet, bereich, attributname);
    }

    public TransferXMLSchemaSet GetList(Int16 mandant)
    {
      return TransferXMLSchemaSet.Fetch(this.Adapter, mandant, false);
    }
    public TransferXMLSchemaSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLSchemaSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
    /// <summary>
    /// This is the only list overload here that narrows by schemaID, and it has no two-argument
    /// form, so the caller always states uncommittedSnapshot; with schemaID 4 and mandant 1 it
    /// calls TransferXMLSchemaSet.Fetch(Adapter, 4, 1, flag).
    /// </summary>
    public TransferXMLSchemaSet GetList(Int32 schemaID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLSchemaSet.Fetch(this.Adapter, schemaID, mandant, uncommittedSnapshot);
    }
  }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
  /// Keyed by streamID with mandant; otherwise it forwards exactly like TransferXMLFactory.
  /// </summary>
  public class TransferXMLStreamsFactory : EntityFactory<TransferXMLStreamsItem, TransferXMLStreamsSet>
  {
    public TransferXMLStreamsFactory(IEntityAdapter adapter)
      : base(adapter)
    {
    }

    public TransferXMLStreamsItem Create(Int32 streamID, Int16 mandant)
    {
      return TransferXMLStreamsItem.Create(this.Adapter, streamID, mandant);
    }
    public TransferXMLStreamsItem GetItem(Int32 streamID, Int16 mandant)
    {
      return TransferXMLStreamsItem.Fetch(this.Adapter, streamID, mandant, false);
    }
    public TransferXMLStreamsItem GetItem(Int32 streamID, Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLStreamsItem.Fetch(this.Adapter, streamID, mandant, uncommittedSnapshot);
    }

    public Boolean Delete(Int32 streamID, Int16 mandant)
    {
      return TransferXMLStreamsItem.Delete(this.Adapter, streamID, mandant);
    }

    public TransferXMLStreamsSet GetList(Int16 mandant)
    {
      return TransferXMLStreamsSet.Fetch(this.Adapter, mandant, false);
    }
    public TransferXMLStreamsSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
    {
      return TransferXMLStreamsSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
    }
  }
}
