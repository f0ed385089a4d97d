using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// Collection of supplied-material records, loaded by client or by order line.
	/// </summary>
	[Serializable]
	public class PpsFfMatBeigestelltSet : EntitySet<PpsFfMatBeigestelltItem>
    {
        #region Class Constructors
		/// <summary>
		/// Default constructor
		/// </summary>
		public PpsFfMatBeigestelltSet() :
			base()
		{
		}
		#endregion
        #region EntityItem Implementation
		/// <summary>
		/// Return the CLR type of items in this set
		/// </summary>
		/// <value>An EntityItemDescriptor for PpsFfMatBeigestelltItem</value>
		public override Type EntityType
		{
            // Gives the element type the adapter uses to map rows into this set.
            get { return typeof(PpsFfMatBeigestelltItem); }
		}
		#endregion
		#region Public Static Fetch Methods
		/// <summary>
		/// Fetch a PpsFfMatBeigestelltSet containing all persisted instances of PpsFfMatBeigestelle
		/// </summary>
		/// <returns>Returns a populated instance of the collection</returns>
		public static PpsFfMatBeigestelltSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every record of the client with uncommittedSnapshot set to false.
			return PpsFfMatBeigestelltSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch a PpsFfMatBeigestelltSet containing all persisted instances of PpsFfMatBeigestelle
		/// </summary>
		/// <returns>Returns a populated instance of the collection</returns>
		public static PpsFfMatBeigestelltSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client is filtered on, so an empty set means the client has no rows at all.
			parameters.AddClauseParameter(PpsFfMatBeigestelltItem.MandantFieldID, mandant);
			return PpsFfMatBeigestelltSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch a PpsFfMatBeigestelltSet using the given QueryParameterList
		/// </summary>
		/// <returns>Returns a populated instance of the collection</returns>
		public static PpsFfMatBeigestelltSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfMatBeigestelltSet>(parameters);
		}
        #endregion
		#region Public Find Methods
		/// <summary>
		/// Searches only the items already loaded in this set and runs no query; the result can be
		/// null when no item matches.
		/// </summary>
		public PpsFfMatBeigestelltItem FindItem(int beistellId, short mandant)
		{
			PredicatePropertyCollection parameters = new PredicatePropertyCollection();
			parameters.AddEquals(PpsFfMatBeigestelltItem.BeistellIdFieldID, beistellId);
			parameters.AddEquals(PpsFfMatBeigestelltItem.MandantFieldID, mandant);
			return this.FindFirst(parameters);
		}

		/// <summary>
		/// Order-line overload: its parameter types differ from the all-records overload only by
		/// the leading int, so check the argument order at call sites.
		/// </summary>
		public static PpsFfMatBeigestelltSet Fetch(IEntityAdapter adapter, int vorPosID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on VorPosID plus Mandant, so one order line can return many rows.
			parameters.AddClauseParameter(PpsFfMatBeigestelltItem.VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(PpsFfMatBeigestelltItem.MandantFieldID, mandant);
			return PpsFfMatBeigestelltSet.Fetch(adapter, parameters);
		}
		#endregion
    }
}
