using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// Collection of required-material records for a client or for one order line.
	/// </summary>
	[Serializable]
	public class PpsFfMaterialSet : EntitySet<PpsFfMaterialItem>
    {
        #region Class Constructors
		/// <summary>
		/// Default constructor
		/// </summary>
		public PpsFfMaterialSet() :
			base()
		{
		}
		#endregion
        #region EntityItem Implementation
		/// <summary>
		/// Return the CLR type of items in this set
		/// </summary>
		/// <value>An EntityItemDescriptor for PpsFfMaterialItem</value>
		public override Type EntityType
		{
            get { return typeof(PpsFfMaterialItem); }
		}
		#endregion
		#region Public Static Fetch Methods
		/// <summary>
		/// Fetch a PpsFfMaterialSet containing all persisted instances of PpsFfMaterial
		/// </summary>
		/// <returns>Returns a populated instance of the collection</returns>
		public static PpsFfMaterialSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every record of the client with uncommittedSnapshot set to false.
			return PpsFfMaterialSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch a PpsFfMaterialSet containing all persisted instances of PpsFfMaterial
		/// </summary>
		/// <returns>Returns a populated instance of the collection</returns>
		public static PpsFfMaterialSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsFfMaterialItem.MandantFieldID, mandant);
			return PpsFfMaterialSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch a PpsFfMaterialSet using the given QueryParameterList
		/// </summary>
		/// <returns>Returns a populated instance of the collection</returns>
		public static PpsFfMaterialSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfMaterialSet>(parameters);
		}
        #endregion
		#region Public Find Methods
		/// <summary>
		/// Filters only the items already in memory and runs no query; the result can be null when
		/// nothing matches.
		/// </summary>
		public PpsFfMaterialItem FindItem(int belPosIDFa, short mandant, int vorPosID)
		{
			PredicatePropertyCollection parameters = new PredicatePropertyCollection();
			parameters.AddEquals(PpsFfMaterialItem.BelPosIDFaFieldID, belPosIDFa);
			parameters.AddEquals(PpsFfMaterialItem.MandantFieldID, mandant);
			parameters.AddEquals(PpsFfMaterialItem.VorPosIDFieldID, vorPosID);
			return this.FindFirst(parameters);
		}

		/// <summary>
		/// Same shape as the supplied-material set: VorPosID first, then Mandant; this is not the
		/// single-item key fetch.
		/// </summary>
		public static PpsFfMaterialSet Fetch(IEntityAdapter adapter, int vorPosID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Matches every material row of the order line, whatever its BelPosIDFa.
			parameters.AddClauseParameter(PpsFfMaterialItem.VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(PpsFfMaterialItem.MandantFieldID, mandant);
			return PpsFfMaterialSet.Fetch(adapter, parameters);
		}
		#endregion
    }
}
