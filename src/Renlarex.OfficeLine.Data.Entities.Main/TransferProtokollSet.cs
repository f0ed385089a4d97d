/*
 * Loads and searches collections of TransferProtokollItem rows. The Fetch overloads chain from
 * Mandant alone, to Mandant plus the snapshot flag packed into a QueryParameterList, to the
 * adapter's generic Fetch for the set type. FindItem searches an already loaded set in memory by
 * the item's four key values.
 */
using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TransferProtokollSet : EntitySet<TransferProtokollItem>
	{
		public TransferProtokollSet()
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
				// Reports the element type TransferProtokollItem, not TransferProtokollSet.
				return typeof(TransferProtokollItem);
			}
		}
		//
		//*****************************************************
		//Fetch
		//*****************************************************
		//
		public static TransferProtokollSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		//
		public static TransferProtokollSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must equal TransferProtokollItem.MandantFieldID; the item's own Fetch
			// uses the constant, while this set spells the name out.
			p.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, p);
		}
		//
		public static TransferProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TransferProtokollSet>(parameters);
		}
		//
		//*****************************************************
		// Find
		//*****************************************************
		//
		/// <summary>
		/// Searches the set for the item that matches the parameters.
		/// </summary>
		public TransferProtokollItem FindItem(short mandant,int downloadID,int streamID,int belID)
		{
			PredicatePropertyCollection props = new PredicatePropertyCollection();
			// Together the four equality conditions are the item's full key, given as string
			// property names that must match TransferProtokollItem.
			props.AddEquals("Mandant", mandant);
			props.AddEquals("DownloadID", downloadID);
			props.AddEquals("StreamID", streamID);
			props.AddEquals("BelID", belID);

			// The hard cast throws if FindFirst returns an object of another type.
			return(TransferProtokollItem) base.FindFirst(props);
		}
	}
}
