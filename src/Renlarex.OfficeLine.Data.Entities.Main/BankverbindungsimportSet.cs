namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using Renlarex.Core.ComponentModel;   
   using System.ComponentModel;      
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   #region BankverbindungsimportSet
   /// <summary>
   /// Stellt eine strikt typisierte Sammlungsklasse dar, die BankverbindungsimportItem-Container enthält.
   /// </summary>
   [Serializable()]
   public class BankverbindungsimportSet : EntitySet<BankverbindungsimportItem>
   {
      #region Public Constructors
      /// <summary>
      /// Erstellt eine neue Instanz der BankverbindungsimportSet-Klasse.
      /// </summary>
      public BankverbindungsimportSet() {}
      #endregion
      
      #region Properties
      /// <inheritdoc />
      public override Type EntityType { get { return typeof(BankverbindungsimportItem); } }
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Ruft alle BankverbindungsimportItems vom angegebenen Adapter ab.
      /// </summary>
      public static BankverbindungsimportSet Fetch(IEntityAdapter adapter)
      {                  
         // Loads every import definition, reading with the snapshot.
         return Fetch(adapter,false);
      }
      /// <summary>
      /// Ruft alle BankverbindungsimportItems vom angegebenen Adapter ab.
      /// </summary>
      public static BankverbindungsimportSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
      {                  
         // No clause parameter is added, so the whole table is requested.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
      
         // Goes through the parameter overload so all list fetches share one adapter path.
         return Fetch(adapter,parameters);
      }
      /// <summary>
      /// Ruft alle BankverbindungsimportItems vom angegebenen Adapter ab.
      /// </summary>
      public static BankverbindungsimportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {
         // The adapter builds the set from the given parameters.
         return  adapter.Fetch<BankverbindungsimportSet>(parameters);
      }
     
      /// <summary>
      /// Sucht das BankverbindungsimportItem, dessen Schlüsselfelder mit den übergebenen Werten übereinstimmen.
      /// </summary>
      public BankverbindungsimportItem FindItem(System.String importdefinition
            )
      {
         // Searches only the items already loaded in this set, not the database. Returns the first
         // item whose Importdefinition matches.
         return FindFirst("Importdefinition", importdefinition);
      }      
      #endregion
   }
   #endregion         
}
