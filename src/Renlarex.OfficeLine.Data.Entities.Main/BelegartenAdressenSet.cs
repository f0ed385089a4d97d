namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using Renlarex.Core.ComponentModel;   
   using System.ComponentModel;      
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   #region BelegartenAdressenSet
   /// <summary>
   /// Stellt eine strikt typisierte Sammlungsklasse dar, die BelegartenAdressenItem-Container enthält.
   /// </summary>
   [Serializable()]
   public class BelegartenAdressenSet : EntitySet<BelegartenAdressenItem>
   {
      #region Public Constructors
      /// <summary>
      /// Erstellt eine neue Instanz der BelegartenAdressenSet-Klasse.
      /// </summary>
      public BelegartenAdressenSet() {}
      #endregion
      
      #region Properties
      /// <inheritdoc />
      public override Type EntityType { get { return typeof(BelegartenAdressenItem); } }
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Ruft alle BelegartenAdressenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BelegartenAdressenSet Fetch(IEntityAdapter adapter)
      {                  
         // Loads all address kinds, reading with the snapshot.
         return Fetch(adapter,false);
      }
      /// <summary>
      /// Ruft alle BelegartenAdressenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BelegartenAdressenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
      {                  
         // No clause is added, so the whole table is requested.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
      
         // Shares the parameter-based fetch path.
         return Fetch(adapter,parameters);
      }
      /// <summary>
      /// Ruft alle BelegartenAdressenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BelegartenAdressenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {
         // The adapter fills the set.
         return  adapter.Fetch<BelegartenAdressenSet>(parameters);
      }
     
      /// <summary>
      /// Sucht das BelegartenAdressenItem, dessen Schlüsselfelder mit den übergebenen Werten übereinstimmen.
      /// </summary>
      public BelegartenAdressenItem FindItem(System.Int16 kennzeichen
            )
      {
         // Searches the loaded items only and returns the first match.
         return FindFirst("Kennzeichen", kennzeichen);
      }      
      #endregion
   }
   #endregion         
}
