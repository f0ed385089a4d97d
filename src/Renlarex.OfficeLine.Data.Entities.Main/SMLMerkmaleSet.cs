using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item collection implementation of the EntitySet 'SMLMerkmaleSet'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class SMLMerkmaleSet : EntitySet<SMLMerkmaleItem>
	{

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public SMLMerkmaleSet(): 
				base()
		{}

		#endregion

		#region Public Overrides Properties

		/// <summary>Concrete type definition property. Return type is EntityItem.EntityType</summary>
		public override Type EntityType
		{
			get { return typeof(SMLMerkmaleItem); }
		}

		#endregion
	
		#region Creation/Fetch methods

		/// <summary>Auto generated fetch set method</summary>
		public static SMLMerkmaleSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads all characteristics of one company from committed data.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Auto generated fetch set snapshot method</summary>
		public static SMLMerkmaleSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Mandant is the only filter, so every characteristic of the company is loaded.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SMLMerkmaleItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static SMLMerkmaleSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SMLMerkmaleSet>(parameters); 
		}

		/// <summary>Auto generated search method to find a single item</summary>
		public SMLMerkmaleItem FindItem(string merkmal, short mandant, int merkmalID)
		{
			// FindItem checks only the items already held in this set. All three key values must
			// match, and the first hit is returned.
			PredicatePropertyCollection parameters = new PredicatePropertyCollection(); 
			parameters.AddEquals(SMLMerkmaleItem.MerkmalFieldID, merkmal);
			parameters.AddEquals(SMLMerkmaleItem.MandantFieldID, mandant);
			parameters.AddEquals(SMLMerkmaleItem.MerkmalIDFieldID, merkmalID);
			return FindFirst(parameters);
		}
		#endregion
	}
}
