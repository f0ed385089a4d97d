/*
 * Loads and searches collections of TempBilanzKontenNachweisItem through an IEntityAdapter. The
 * Fetch overloads narrow step by step: a Mandant value alone, then a snapshot flag, then a
 * QueryParameterList that is handed to the adapter. FindItem then picks one item out of a loaded
 * set by its six key values.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempBilanzKontenNachweisSet : EntitySet<TempBilanzKontenNachweisItem>
	{
		public TempBilanzKontenNachweisSet()
		{
		}

		public override Type EntityType 
		{
			get
			{ 
				return typeof(TempBilanzKontenNachweisItem); 
			}
		}

 
		public static TempBilanzKontenNachweisSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter,mandant,false);
		}

		/// <summary>
		/// The snapshot flag and the Mandant clause go into one QueryParameterList, so the set is
		/// filtered by Mandant only; the other five key values are matched later by FindItem.
		/// </summary>
		public static TempBilanzKontenNachweisSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			
			parameters.AddClauseParameter("Mandant", mandant);
			

			return Fetch(adapter, parameters);
		}

		public static TempBilanzKontenNachweisSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// The adapter's result is cast to this set type, so a null result comes back as null
			// and an object of any other type throws InvalidCastException.
			return (TempBilanzKontenNachweisSet)adapter.Fetch<TempBilanzKontenNachweisSet>(parameters);
		}

		/// <summary>
		/// Builds one equality predicate per key value, with the field names written here as
		/// literals, and returns whatever FindFirst yields for them.
		/// </summary>
		public TempBilanzKontenNachweisItem FindItem(int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			PredicatePropertyCollection propertyPredicates = new PredicatePropertyCollection();
			
			
			
			propertyPredicates.AddEquals("ConnID", connID);
			
			
			propertyPredicates.AddEquals("PositionID", positionID);
			
			
			propertyPredicates.AddEquals("Bericht", bericht);
			
			
			propertyPredicates.AddEquals("SaKto", saKto);
			
			
			propertyPredicates.AddEquals("Mandant", mandant);
			
			
			propertyPredicates.AddEquals("FormelID", formelID);
			

			return this.FindFirst(propertyPredicates);
		}

    } // class
} //namespace
