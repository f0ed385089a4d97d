using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item collection implementation of the EntitySet 'SMLMerkmaleAuspraegungenSet'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class SMLMerkmaleAuspraegungenSet : EntitySet<SMLMerkmaleAuspraegungenItem>
	{

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public SMLMerkmaleAuspraegungenSet(): 
				base()
		{}

		#endregion

		#region Public Overrides Properties

		/// <summary>Concrete type definition property. Return type is EntityItem.EntityType</summary>
		public override Type EntityType
		{
			get { return typeof(SMLMerkmaleAuspraegungenItem); }
		}

		#endregion
	
		#region Creation/Fetch methods

		/// <summary>Auto generated fetch set method</summary>
		public static SMLMerkmaleAuspraegungenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Fetches all characteristic values for a company, committed rows only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Auto generated fetch set snapshot method</summary>
		public static SMLMerkmaleAuspraegungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Only Mandant filters this query. Narrower selections need the overload that takes a
			// parameter list.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SMLMerkmaleAuspraegungenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static SMLMerkmaleAuspraegungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SMLMerkmaleAuspraegungenSet>(parameters); 
		}

		/// <summary>Auto generated search method to find a single item</summary>
		public SMLMerkmaleAuspraegungenItem FindItem(string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant)
		{
			// The search runs in memory over the loaded items and sends no database query.
			PredicatePropertyCollection parameters = new PredicatePropertyCollection(); 
			parameters.AddEquals(SMLMerkmaleAuspraegungenItem.MerkmalFieldID, merkmal);
			parameters.AddEquals(SMLMerkmaleAuspraegungenItem.MerkmalIDFieldID, merkmalID);
			parameters.AddEquals(SMLMerkmaleAuspraegungenItem.AuspraegungFieldID, auspraegung);
			parameters.AddEquals(SMLMerkmaleAuspraegungenItem.TypFieldID, typ);
			parameters.AddEquals(SMLMerkmaleAuspraegungenItem.KlasseFieldID, klasse);
			parameters.AddEquals(SMLMerkmaleAuspraegungenItem.MandantFieldID, mandant);
			// All six key values must be equal to match. The first match in the set's order is
			// returned.
			return FindFirst(parameters);
		}
		#endregion
	}
}
