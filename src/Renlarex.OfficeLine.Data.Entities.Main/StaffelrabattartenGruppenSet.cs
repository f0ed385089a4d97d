using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item collection implementation of the EntitySet 'StaffelrabattartenGruppenSet'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class StaffelrabattartenGruppenSet : EntitySet<StaffelrabattartenGruppenItem>
	{

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public StaffelrabattartenGruppenSet(): 
				base()
		{}

		#endregion

		#region Public Overrides Properties

		/// <summary>Concrete type definition property. Return type is EntityItem.EntityType</summary>
		public override Type EntityType
		{
			get { return typeof(StaffelrabattartenGruppenItem); }
		}

		#endregion
	
		#region Creation/Fetch methods

		/// <summary>Auto generated fetch set method</summary>
		public static StaffelrabattartenGruppenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every group assignment of one company, committed rows only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Auto generated fetch set snapshot method</summary>
		public static StaffelrabattartenGruppenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Mandant is the only filter, so assignments for every discount type of the company
			// are returned.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(StaffelrabattartenGruppenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static StaffelrabattartenGruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<StaffelrabattartenGruppenSet>(parameters); 
		}

		/// <summary>Auto generated search method to find a single item</summary>
		public StaffelrabattartenGruppenItem FindItem(int rabattID, string gruppe, int typ, short mandant)
		{
			// The search runs in memory over the items already loaded. All four key values must
			// match, and the first match is returned.
			PredicatePropertyCollection parameters = new PredicatePropertyCollection(); 
			parameters.AddEquals(StaffelrabattartenGruppenItem.RabattIDFieldID, rabattID);
			parameters.AddEquals(StaffelrabattartenGruppenItem.GruppeFieldID, gruppe);
			parameters.AddEquals(StaffelrabattartenGruppenItem.TypFieldID, typ);
			parameters.AddEquals(StaffelrabattartenGruppenItem.MandantFieldID, mandant);
			return FindFirst(parameters);
		}

		/// <summary>Auto generated fetch set method using specific tabelle fields</summary>
		public static StaffelrabattartenGruppenSet Fetch(IEntityAdapter adapter, int rabattID, short mandant, bool uncommittedSnapshot)
		{
			// Filters by RabattID and Mandant, giving all group assignments of one discount type.
			// StaffelrabattartenItem uses this to load its related groups.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Leaving out Gruppe and Typ here is what turns a single-row lookup into a
			// per-discount-type list.
			parameters.AddClauseParameter(StaffelrabattartenGruppenItem.RabattIDFieldID, rabattID);
			parameters.AddClauseParameter(StaffelrabattartenGruppenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		#endregion
	}
}
