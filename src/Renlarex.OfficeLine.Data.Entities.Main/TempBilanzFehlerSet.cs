using System;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
	{
	/// <summary>
	/// The <see cref="TempBilanzFehlerSet" /> represents a set of <see cref="TempBilanzFehlerItem"/> objects.
	/// </summary>
	/// <remarks>
	/// The entity set class is one of the core infrastructure classes of the Renlarex.OfficeLine.Data.Entities business object framework.<br/>
	/// An entity item class represents a single record of a data set. An entity set class contains an enumeration of such records.
	/// </remarks>
    [Serializable]
    public class TempBilanzFehlerSet : EntitySet<TempBilanzFehlerItem>
	   {
		#region constructors

	    #region public TempBilanzFehlerSet()

	    /// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzFehlerSet"/> class.
		/// </summary>
        public TempBilanzFehlerSet()
           {
           }

	    #endregion

		#endregion

		#region public override Type EntityType

	    /// <summary>
		/// Gets the Type object corresponding to this entity.
		/// </summary>
		public override Type EntityType
	       {
		   get { return typeof( TempBilanzFehlerItem ); }
	       }

	    #endregion

		#region public static TempBilanzFehlerSet Fetch(IEntityAdapter adapter ...)

	    /// <summary>
	    /// Fetches a <see cref="TempBilanzFehlerSet"/> from the data source.
	    /// </summary>
	    /// <param name="adapter">The entity adapter.</param>
	    /// <param name="mandant">The value of the field "Mandant".</param>
		public static TempBilanzFehlerSet Fetch( IEntityAdapter adapter, short mandant )
           {
           // Defaults to a normal read without an uncommitted snapshot.
           return Fetch( adapter, mandant, false );
           }

	    /// <summary>
	    /// Fetches a <see cref="TempBilanzFehlerSet"/> from the data source.
	    /// </summary>
	    /// <param name="adapter">The entity adapter.</param>
	    /// <param name="mandant">The value of the field "Mandant".</param>
        /// <param name="uncommittedSnapshot">Determines whether or not to use an uncommitted snapshot on a transaction isolation level supporting this feature, e.g. Microsoft SQL Server SNAPSHOT transation mode.</param>
	    public static TempBilanzFehlerSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
           {
           QueryParameterList parameters = new QueryParameterList();

		   parameters.UncommittedSnapshot = uncommittedSnapshot;
           // Restricts the result to a single Mandant; records of any other Mandant, or with an
           // empty Mandant, are left out.
           parameters.AddClauseParameter( "Mandant", mandant );
           return Fetch( adapter, parameters );
           }

		/// <summary>
		/// Fetches a <see cref="TempBilanzFehlerSet"/> from the data source.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		public static TempBilanzFehlerSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		   {
		   // Passes the parameters to the adapter unchanged; any filter and snapshot choice must
		   // already be set on them.
		   return adapter.Fetch<TempBilanzFehlerSet>( parameters );
		   }
		#endregion
	   }
	}
