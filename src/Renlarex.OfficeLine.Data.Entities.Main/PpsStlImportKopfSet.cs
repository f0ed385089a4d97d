using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Collection class for handling lists of PpsStlImportKopfItem instances.
  /// <seealso cref="PpsStlImportKopfItem"/>
  /// </summary>
  [Serializable]
  public class PpsStlImportKopfSet : EntitySet<PpsStlImportKopfItem>
  {
    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_KOPF</c>.
    /// </summary>
    public PpsStlImportKopfSet()
    {
    }
  
    /// <summary>
    /// Returns the type of the records stored in this set (PpsStlImportKopfItem).
    /// </summary>
    public override Type EntityType
    {
      get
      {
        return typeof(PpsStlImportKopfItem);
      }
    }
    
    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportKopfSet</c> class for the given adapter and Mandant values.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="mandant">the Mandant value to filter the data</param>
    /// <returns>a new instance of the <c>PpsStlImportKopfSet</c> class</returns>
    public static PpsStlImportKopfSet Fetch(IEntityAdapter adapter, short mandant)
    {
      // This defaults to committed data only.
      return Fetch(adapter, mandant, false);
    }

    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportKopfSet</c> class for the given adapter and Mandant values which perhaps includes uncommitted data.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="mandant">the Mandant value to filter the data</param>
    /// <param name="uncommittedSnapshot">a flag to include uncommitted pending data</param>
    /// <returns>a new instance of the <c>PpsStlImportKopfSet</c> class</returns>
    public static PpsStlImportKopfSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList(); 
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // The literal "Mandant" has to stay equal to PpsStlImportKopfItem.MandantFieldID. The result
      // holds every header of that Mandant.
      parameters.AddClauseParameter("Mandant", mandant);
      return Fetch(adapter, parameters);
    }
  
    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportKopfSet</c> class by using the passes parameters.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="parameters">the applied filter criteria in the where clause</param>
    /// <returns>a new instance of the <c>PpsStlImportKopfSet</c> class</returns>
    public static PpsStlImportKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      // All filtering is left to the parameters passed in. An empty list adds no clause.
      return adapter.Fetch<PpsStlImportKopfSet>(parameters);
    }
    
    /// <summary>
    /// Finds the first occurrence (as an PpsStlImportKopfItem instance) of filter criteria over the primary key fields of the <c>PpsStlImportKopfItem</c> class.
    /// </summary>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>first occurrence of <c>PpsStlImportKopfItem</c> or null if not found</returns>    
    public PpsStlImportKopfItem FindItem(int importTan, short mandant)
    {
      // This searches only the items already loaded into this set and does not query the database.
      // It returns null when nothing matches.
      PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
      filterProperties.AddEquals(PpsStlImportKopfItem.ImportTanFieldID, importTan);
      // Both key fields are compared, so headers with the same ImportTan under another Mandant are
      // not matched.
      filterProperties.AddEquals(PpsStlImportKopfItem.MandantFieldID, mandant);
      return FindFirst(filterProperties);
    }    
  }
}
