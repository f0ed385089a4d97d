namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using Renlarex.Core.ComponentModel;   
   using System.ComponentModel;      
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   #region BuchungserfassungAbschlussSet
   /// <summary>
   /// Stellt eine strikt typisierte Sammlungsklasse dar, die BuchungserfassungAbschlussItem-Container enthält.
   /// </summary>
   [Serializable()]
   public class BuchungserfassungAbschlussSet : EntitySet<BuchungserfassungAbschlussItem>
   {
      #region Public Constructors
      /// <summary>
      /// Erstellt eine neue Instanz der BuchungserfassungAbschlussSet-Klasse.
      /// </summary>
      public BuchungserfassungAbschlussSet() {}
      #endregion
      
      #region Properties
      /// <inheritdoc />
      public override Type EntityType { get { return typeof(BuchungserfassungAbschlussItem); } }
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Ruft alle BuchungserfassungAbschlussItems mittels des sekundären Schlüssels ( secondary key ) ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>   
      /// <param name="mandant">Die Sekundärschlüssel-Komponente.</param>
      public static BuchungserfassungAbschlussSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
      { 
         // Loads all entries of one client, reading with the snapshot.
         return Fetch(adapter,mandant,false);
      }

      /// <summary>
      /// Ruft alle BuchungserfassungAbschlussItems mittels des sekundären Schlüssels ( secondary key ) ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>    
      /// <param name="mandant">Die Sekundärschlüssel-Komponente.</param>
      /// <param name="uncommittedSnapshot">Lesevorbgänge erfolgt ohne den Data-Snapshot( Selekt enthält WITH (NOLOCK) Option )</param>
      public static BuchungserfassungAbschlussSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
      {
        // Only Mandant is used as a clause, so every ID of that client is returned.
        QueryParameterList parameters = new QueryParameterList();
        parameters.UncommittedSnapshot = uncommittedSnapshot;
        // The field name is written as a literal here, while the item class uses a constant. Both
        // must stay equal to the column name.
        parameters.AddClauseParameter("Mandant",mandant);
        // Shares the parameter-based fetch path.
        return Fetch(adapter,parameters);
      }
      
      /// <summary>
      /// Ruft die angegebene Anzahl von BuchungserfassungAbschlussItems ab.
      /// </summary>
      public static BuchungserfassungAbschlussSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {
         // The adapter fills the set.
         return  adapter.Fetch<BuchungserfassungAbschlussSet>(parameters);
      }
     
      /// <summary>
      /// Sucht das BuchungserfassungAbschlussItem, dessen Schlüsselfelder mit den übergebenen Werten übereinstimmen.
      /// </summary>
      public BuchungserfassungAbschlussItem FindItem(System.Int32 iD
            , System.Int16 mandant
            )
      {
         // Both key parts must match, because IDs can repeat across clients.
         PredicatePropertyCollection parameters = new PredicatePropertyCollection();         
         parameters.AddEquals("ID", iD);
         parameters.AddEquals("Mandant", mandant);
         // Searches the loaded items only and returns the first match.
         return FindFirst(parameters);
      }      
      #endregion
   }
   #endregion         
}
