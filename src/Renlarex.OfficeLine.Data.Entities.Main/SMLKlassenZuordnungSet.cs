using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item collection implementation of the EntitySet 'SMLKlassenZuordnungSet'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class SMLKlassenZuordnungSet : EntitySet<SMLKlassenZuordnungItem>
	{

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public SMLKlassenZuordnungSet(): 
				base()
		{}

		#endregion

		#region Public Overrides Properties

		/// <summary>Concrete type definition property. Return type is EntityItem.EntityType</summary>
		public override Type EntityType
		{
			get { return typeof(SMLKlassenZuordnungItem); }
		}

		#endregion
	
		#region Creation/Fetch methods

		/// <summary>Auto generated fetch set method</summary>
		public static SMLKlassenZuordnungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every assignment of one company, with committed data only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Auto generated fetch set snapshot method</summary>
		public static SMLKlassenZuordnungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Mandant is the only clause, so the result can be large for a company with many
			// assignments.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SMLKlassenZuordnungItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static SMLKlassenZuordnungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The parameter list is passed through unchanged. Callers building their own list
			// decide the filter and the snapshot mode.
			return adapter.Fetch<SMLKlassenZuordnungSet>(parameters); 
		}

		/// <summary>Auto generated search method to find a single item</summary>
		public SMLKlassenZuordnungItem FindItem(string classValue, string klasse, string zuordnung, short mandant)
		{
			// FindItem searches only the items already in this set and sends no query. Items that
			// were never fetched are not found.
			PredicatePropertyCollection parameters = new PredicatePropertyCollection(); 
			parameters.AddEquals(SMLKlassenZuordnungItem.ClassValueFieldID, classValue);
			parameters.AddEquals(SMLKlassenZuordnungItem.KlasseFieldID, klasse);
			parameters.AddEquals(SMLKlassenZuordnungItem.ZuordnungFieldID, zuordnung);
			parameters.AddEquals(SMLKlassenZuordnungItem.MandantFieldID, mandant);
			// All four key values must match. FindFirst returns the first hit, so the order of the
			// set decides which item wins if duplicates exist.
			return FindFirst(parameters);
		}
		#endregion
	}
}
