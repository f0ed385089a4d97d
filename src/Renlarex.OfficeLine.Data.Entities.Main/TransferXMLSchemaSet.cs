/*
 * Loads and searches collections of TransferXMLSchemaItem rows, either for a whole Mandant or for
 * the children of one TransferXMLItem. The Mandant overloads and the parent overload each fill a
 * QueryParameterList and funnel into the list overload, which calls the adapter's generic Fetch
 * for this set type. TransferXMLItem.GetRelatedTransferXMLSchema uses the parent overload.
 * FindItem searches an already loaded set by the full six-part key.
 */
using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TransferXMLSchemaSet : EntitySet<TransferXMLSchemaItem>
	{
		public TransferXMLSchemaSet()
		{
		}
		//
		//************************************************************
		//DependingProperties
		//************************************************************
		//
		public override Type EntityType
		{
			get
			{
				// Reports the element type TransferXMLSchemaItem.
				return typeof(TransferXMLSchemaItem);
			}
		}
		//
		//*****************************************************
		//Fetch
		//*****************************************************
		//
		public static TransferXMLSchemaSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		//
		public static TransferXMLSchemaSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only clause here, so the set spans every schema of that Mandant.
			p.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, p);
		}
		//
		public static TransferXMLSchemaSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TransferXMLSchemaSet>(parameters);
		}
		//
		//*****************************************************
		// Find
		//*****************************************************
		//
		/// <summary>
		/// Searches the set for the item that matches the parameters.
		/// </summary>
		public TransferXMLSchemaItem FindItem(int schemaID,short mandant,short belegart,string entitaet,short bereich,string attributname)
		{
			PredicatePropertyCollection props = new PredicatePropertyCollection();
			// The six string names must match the TransferXMLSchemaItem property names; together
			// they form its full key.
			props.AddEquals("SchemaID", schemaID);
			props.AddEquals("Mandant", mandant);
			props.AddEquals("Belegart", belegart);
			props.AddEquals("Entitaet", entitaet);
			props.AddEquals("Bereich", bereich);
			props.AddEquals("Attributname", attributname);

			// The hard cast throws if FindFirst returns an object of another type.
			return(TransferXMLSchemaItem) base.FindFirst(props);
		}

		//
		//**************************************************************
		//FetchByParent
		//**************************************************************
		//
		/// <summary>
		/// Fetch all items with parent SchemaID and parent Mandant.
		/// </summary>
		/// <param name="schemaID"> The SchemaID of the parent.</param>
		/// <param name="mandant"> The Mandant of the parent.</param>
		/// <returns> A subset that references the requesting items.</returns>
		///
		public static TransferXMLSchemaSet Fetch(IEntityAdapter adapter, int schemaID, short mandant, bool uncommittedSnapshot)
		{
			// This overload differs from the Mandant overloads by arity and has no shorter form
			// that defaults the flag, so callers must state the snapshot flag. SchemaID 5 and
			// Mandant 1 give two clause parameters, SchemaID 5 and Mandant 1, which select the
			// children of that one parent.
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter("SchemaID", schemaID);
			p.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, p);
		}
	}
}
