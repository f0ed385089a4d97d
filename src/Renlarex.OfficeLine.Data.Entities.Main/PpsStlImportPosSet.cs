using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Collection class for handling lists of PpsStlImportPosItem instances.
  /// <seealso cref="PpsStlImportPosItem"/>
  /// </summary>
  [Serializable]
  public class PpsStlImportPosSet : EntitySet<PpsStlImportPosItem>
  {
    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_POS</c>.
    /// </summary>
    public PpsStlImportPosSet()
    {
    }
  
    /// <summary>
    /// Returns the type of the records stored in this set (PpsStlImportPosItem).
    /// </summary>
    public override Type EntityType
    {
      get
      {
        return typeof(PpsStlImportPosItem);
      }
    }
    
    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportPosSet</c> class for the given adapter, ImportTan and Mandant values.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">the ImportTan value to filter the data</param>
    /// <param name="mandant">the Mandant value to filter the data</param>
    /// <returns>a new instance of the <c>PpsStlImportPosSet</c> class</returns>
    public static PpsStlImportPosSet Fetch(IEntityAdapter adapter, int importTan, short mandant)
    {
      // This defaults to committed data only. The header's navigation property calls this
      // overload.
      return Fetch(adapter, importTan, mandant, false);
    }

    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportPosSet</c> class for the given adapter, ImportTan and Mandant values which perhaps includes uncommitted data.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">the ImportTan value to filter the data</param>
    /// <param name="mandant">the Mandant value to filter the data</param>
    /// <param name="uncommittedSnapshot">a flag to include uncommitted pending data</param>
    /// <returns>a new instance of the <c>PpsStlImportPosSet</c> class</returns>
    public static PpsStlImportPosSet Fetch(IEntityAdapter adapter, int importTan, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList(); 
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // The literals "ImportTan" and "Mandant" have to stay equal to the field constants of
      // PpsStlImportPosItem. The result holds every position of one header.
      parameters.AddClauseParameter("ImportTan", importTan);
      parameters.AddClauseParameter("Mandant", mandant);
      return Fetch(adapter, parameters);
    }
  
    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportPosSet</c> class by using the passes parameters.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="parameters">the applied filter criteria in the where clause</param>
    /// <returns>a new instance of the <c>PpsStlImportPosSet</c> class</returns>
    public static PpsStlImportPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      // Filtering comes only from the parameters passed in. An empty list adds no clause.
      return adapter.Fetch<PpsStlImportPosSet>(parameters);
    }
    
    /// <summary>
    /// Finds the first occurrence (as an PpsStlImportPosItem instance) of filter criteria over the primary key fields of the <c>PpsStlImportPosItem</c> class.
    /// </summary>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="importPosTan">field value for ImportPosTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>first occurrence of <c>PpsStlImportPosItem</c> or null if not found</returns>    
    public PpsStlImportPosItem FindItem(int importTan, int importPosTan, short mandant)
    {
      // This searches only the items already loaded in this set, with no database access. It
      // returns null when nothing matches.
      PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
      filterProperties.AddEquals(PpsStlImportPosItem.ImportTanFieldID, importTan);
      filterProperties.AddEquals(PpsStlImportPosItem.ImportPosTanFieldID, importPosTan);
      // All three key fields are compared, so equal position numbers under other headers or
      // another Mandant are not matched.
      filterProperties.AddEquals(PpsStlImportPosItem.MandantFieldID, mandant);
      return FindFirst(filterProperties);
    }    
  }
}
