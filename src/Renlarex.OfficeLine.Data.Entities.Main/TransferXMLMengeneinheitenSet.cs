/*
 * Loads and searches collections of TransferXMLMengeneinheitenItem rows. The Fetch overloads chain
 * from Mandant alone, to Mandant plus the snapshot flag in a QueryParameterList, to the adapter's
 * generic Fetch for this set type. FindItem searches a set that is already loaded, by OLCode and
 * Mandant.
 */
using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TransferXMLMengeneinheitenSet : EntitySet<TransferXMLMengeneinheitenItem>
	{
		public TransferXMLMengeneinheitenSet()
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
				// Reports TransferXMLMengeneinheitenItem as the element type, not the set type.
				return typeof(TransferXMLMengeneinheitenItem);
			}
		}
		//
		//*****************************************************
		//Fetch
		//*****************************************************
		//
		public static TransferXMLMengeneinheitenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		//
		public static TransferXMLMengeneinheitenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must match the item's MandantFieldID value, since this set does not use
			// the constant.
			p.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, p);
		}
		//
		public static TransferXMLMengeneinheitenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TransferXMLMengeneinheitenSet>(parameters);
		}
		//
		//*****************************************************
		// Find
		//*****************************************************
		//
		/// <summary>
		/// Searches the set for the item that matches the parameters.
		/// </summary>
		public TransferXMLMengeneinheitenItem FindItem(string oLCode,short mandant)
		{
			PredicatePropertyCollection props = new PredicatePropertyCollection();
			// Both conditions together form the item's key; the string literals must match the
			// item's property names.
			props.AddEquals("OLCode", oLCode);
			props.AddEquals("Mandant", mandant);

			// The hard cast throws if FindFirst returns an object of another type.
			return(TransferXMLMengeneinheitenItem) base.FindFirst(props);
		}
	}
}
