namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using Renlarex.Core.ComponentModel;   
   using System.ComponentModel;      
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   #region BankverbindungsimportSpaltenSet
   /// <summary>
   /// Stellt eine strikt typisierte Sammlungsklasse dar, die BankverbindungsimportSpaltenItem-Container enthält.
   /// </summary>
   [Serializable()]
   public class BankverbindungsimportSpaltenSet : EntitySet<BankverbindungsimportSpaltenItem>
   {
      #region Public Constructors
      /// <summary>
      /// Erstellt eine neue Instanz der BankverbindungsimportSpaltenSet-Klasse.
      /// </summary>
      public BankverbindungsimportSpaltenSet() {}
      #endregion
      
      #region Properties
      /// <inheritdoc />
      public override Type EntityType { get { return typeof(BankverbindungsimportSpaltenItem); } }
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Ruft alle BankverbindungsimportSpaltenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BankverbindungsimportSpaltenSet Fetch(IEntityAdapter adapter)
      {                  
         // Loads every column entry of every definition. Use the per-definition overload to narrow
         // the result.
         return Fetch(adapter,false);
      }
      /// <summary>
      /// Ruft alle BankverbindungsimportSpaltenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BankverbindungsimportSpaltenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
      {                  
         // No clause is added, so no filter is applied.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
      
         // Shares the single parameter-based fetch path.
         return Fetch(adapter,parameters);
      }
      /// <summary>
      /// Ruft alle BankverbindungsimportSpaltenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BankverbindungsimportSpaltenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {
         // The adapter fills the set from the given parameters.
         return  adapter.Fetch<BankverbindungsimportSpaltenSet>(parameters);
      }
     
      /// <summary>
      /// Sucht das BankverbindungsimportSpaltenItem, dessen Schlüsselfelder mit den übergebenen Werten übereinstimmen.
      /// </summary>
      public BankverbindungsimportSpaltenItem FindItem(System.String importdefinition
            , System.Int16 spalte
            )
      {
         // Both key parts must match. One definition can hold many columns, so a definition match
         // alone is not enough.
         PredicatePropertyCollection parameters = new PredicatePropertyCollection();         
         parameters.AddEquals("Importdefinition", importdefinition);
         parameters.AddEquals("Spalte", spalte);
         // Searches only what is already loaded and returns the first match.
         return FindFirst(parameters);
      }      
      #endregion
      #region Internal Methods
      /// <summary>
      /// Ruft alle BankverbindungsimportSpaltenItems ab.
      /// </summary>
      public static BankverbindungsimportSpaltenSet Fetch(IEntityAdapter adapter, string importdefinition, bool uncommittedSnapshot)
      {
         // Used by BankverbindungsimportItem to load the columns of one definition.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;	
         // The filter is on the definition only, so every column of that definition is returned.
         parameters.AddClauseParameter("Importdefinition",importdefinition);
         // Goes through the shared parameter overload.
         return Fetch ( adapter, parameters);
      }      
      #endregion
   }
   #endregion         
}
