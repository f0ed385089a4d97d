namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using Renlarex.Core.ComponentModel;   
   using System.ComponentModel;      
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   #region BedarfverursachertypenSet
   /// <summary>
   /// Stellt eine strikt typisierte Sammlungsklasse dar, die BedarfverursachertypenItem-Container enthält.
   /// </summary>
   [Serializable()]
   public class BedarfverursachertypenSet : EntitySet<BedarfverursachertypenItem>
   {
      #region Public Constructors
      /// <summary>
      /// Erstellt eine neue Instanz der BedarfverursachertypenSet-Klasse.
      /// </summary>
      public BedarfverursachertypenSet() {}
      #endregion
      
      #region Properties
      /// <inheritdoc />
      public override Type EntityType { get { return typeof(BedarfverursachertypenItem); } }
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Ruft alle BedarfverursachertypenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BedarfverursachertypenSet Fetch(IEntityAdapter adapter)
      {                  
         // Loads all demand originator types, reading with the snapshot.
         return Fetch(adapter,false);
      }
      /// <summary>
      /// Ruft alle BedarfverursachertypenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BedarfverursachertypenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
      {                  
         // No clause is added, so the whole table is requested.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
      
         // Shares the parameter-based fetch path.
         return Fetch(adapter,parameters);
      }
      /// <summary>
      /// Ruft alle BedarfverursachertypenItems vom angegebenen Adapter ab.
      /// </summary>
      public static BedarfverursachertypenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {
         // The adapter fills the set.
         return  adapter.Fetch<BedarfverursachertypenSet>(parameters);
      }
     
      /// <summary>
      /// Sucht das BedarfverursachertypenItem, dessen Schlüsselfelder mit den übergebenen Werten übereinstimmen.
      /// </summary>
      public BedarfverursachertypenItem FindItem(System.Int16 verursacherTyp
            )
      {
         // Searches the loaded items only and returns the first with the given type.
         return FindFirst("VerursacherTyp", verursacherTyp);
      }      
      #endregion
   }
   #endregion         
}
