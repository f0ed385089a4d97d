/*
 * Holds a collection of IntrastatMeldungPositionenItem records. The static Fetch overloads build a
 * parameter list, by default with a single Mandant clause and uncommittedSnapshot false, and hand
 * it to the adapter. FindItem returns what FindFirst yields for the ID field and the given value.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
   [Serializable]
   public class IntrastatMeldungPositionenSet : EntitySet<IntrastatMeldungPositionenItem> {
      public IntrastatMeldungPositionenSet()
      {
      }

      public override Type EntityType
      {
         get { return typeof( IntrastatMeldungPositionenItem ); }
      }

      public static IntrastatMeldungPositionenSet Fetch( IEntityAdapter adapter, Int16 mandant )
      {
         return Fetch( adapter, mandant, false );
      }

      public static IntrastatMeldungPositionenSet Fetch( IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot )
      {
         var parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         // The literal "Mandant" equals MandantFieldID on the item type, so it targets the same
         // field.
         parameters.AddClauseParameter( "Mandant", mandant );
         return Fetch( adapter, parameters );
      }

      public static IntrastatMeldungPositionenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
      {
         return adapter.Fetch<IntrastatMeldungPositionenSet>( parameters );
      }

      public IntrastatMeldungPositionenItem FindItem( Int32 iD )
      {
         // Uses the literal "ID", which matches IDFieldID on the item type.
         return FindFirst( "ID", iD );
      }
   }
}
