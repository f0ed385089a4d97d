/*
 * Holds a collection of IntrastatMeldungItem records. The Fetch overloads default
 * uncommittedSnapshot to false, add one clause pairing "Mandant" with the given value, and pass
 * the list to the adapter. FindItem delegates to FindFirst with the field name "ID".
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
   [Serializable]
   public class IntrastatMeldungSet : EntitySet<IntrastatMeldungItem> {
      public IntrastatMeldungSet()
      {
      }

      public override Type EntityType
      {
         get { return typeof( IntrastatMeldungItem ); }
      }

      public static IntrastatMeldungSet Fetch( IEntityAdapter adapter, Int16 mandant )
      {
         return Fetch( adapter, mandant, false );
      }

      /// <summary>
      /// Passing true sets the snapshot flag on the same list that carries the Mandant clause, and
      /// that list is all the adapter receives.
      /// </summary>
      public static IntrastatMeldungSet Fetch( IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot )
      {
         var parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         parameters.AddClauseParameter( "Mandant", mandant );
         return Fetch( adapter, parameters );
      }

      public static IntrastatMeldungSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
      {
         return adapter.Fetch<IntrastatMeldungSet>( parameters );
      }

      public IntrastatMeldungItem FindItem( Int32 iD )
      {
         return FindFirst( "ID", iD );
      }
   }
}
