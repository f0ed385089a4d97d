/*
 * Loads and searches collections of TextbausteineItem rows. The static Fetch overloads narrow down
 * step by step. The Mandant-only form passes false for the snapshot flag, the flag form packs both
 * values into a QueryParameterList, and the list form hands that list to the adapter's generic
 * Fetch. FindItem then looks inside a set that is already loaded, with no new query.
 */
using System;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TextbausteineSet : EntitySet<TextbausteineItem>
	{
		public TextbausteineSet()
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
				// Reports the element type TextbausteineItem, not the set type, so code asking
				// this set what it holds gets the item class.
				return typeof(TextbausteineItem);
			}
		}
		//
		//*****************************************************
		//Fetch
		//*****************************************************
		//
		public static TextbausteineSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		//
		public static TextbausteineSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, p);
		}
		//
		public static TextbausteineSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TextbausteineSet>(parameters);
		}
		//
		//*****************************************************
		// Find
		//*****************************************************
		//
		/// <summary>
		/// Searches the set for the item that matches the parameters.
		/// </summary>
		public TextbausteineItem FindItem(string textbaustein,string sprache,short klasse,short mandant)
		{
			// Each value is added as an equality condition under a property name given as a string
			// literal, and these must spell the TextbausteineItem names exactly.
			PredicatePropertyCollection props = new PredicatePropertyCollection();
			props.AddEquals("Textbaustein", textbaustein);
			props.AddEquals("Sprache", sprache);
			props.AddEquals("Klasse", klasse);
			props.AddEquals("Mandant", mandant);

			// The hard cast throws if FindFirst hands back an object of another type.
			return(TextbausteineItem) base.FindFirst(props);
		}
	}
}
