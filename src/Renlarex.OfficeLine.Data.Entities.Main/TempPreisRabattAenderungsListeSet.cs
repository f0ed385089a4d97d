using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities.Main;


namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// The generated typed set used to represent a collection of  
	///  <see cref="TempPreisRabattAenderungsListeItem" /> row instances.
	/// </summary>
	/// <remarks>
	/// This class defined the data visible to the business entity layer.
	/// It contains a strongly typed entity collection of TempPreisRabattAenderungsListeItems and is a 
	/// data transport object (DTO). Data Adapter layer/classes are supposed to fill the data to adapt into this 
	/// typed structure.
	/// </remarks>
	/// <seealso cref="TempPreisRabattAenderungsListeItem" />
	[Serializable]
	public class TempPreisRabattAenderungsListeSet : EntitySet<TempPreisRabattAenderungsListeItem> 
	{	
		public TempPreisRabattAenderungsListeSet()
		{
			
		}
		
		/// <summary>
		/// Type of an entity this entity set can contain.
		/// </summary>
		public override System.Type EntityType {
			// The base set uses this type to decide which rows it can hold; it must stay in step
			// with the generic argument.
			get { return typeof(TempPreisRabattAenderungsListeItem); }
		}

		/// <summary>
		/// Convenience handler to retrieve a strongly typed TempPreisRabattAenderungsListeSet.
		/// This is the recommended way to retrieve items via an EntityAdapter.
		/// </summary>
		/// <param name="adapter">A IEntityAdapter instance</param>
		/// <param name="mandant">Match the Mandant column</param>
		/// <returns>A strongly typed TempPreisRabattAenderungsListeSet</returns>
		public static TempPreisRabattAenderungsListeSet Fetch (IEntityAdapter adapter, short mandant) 
		{
			// Defaults to committed data only, so callers of this overload never see pending
			// changes.
			return Fetch( adapter, mandant, false );
		}
		/// <summary>
		/// Convenience handler to retrieve a strongly typed TempPreisRabattAenderungsListeSet.
		/// This is the recommended way to retrieve items via an EntityAdapter.
		/// </summary>
		/// <param name="adapter">A IEntityAdapter instance</param>
		/// <param name="mandant">Match the Mandant column</param>
		/// <param name="uncommittedSnapshot">Indicates whether changes that have not been committed should be captured</param>
		/// <returns>A strongly typed TempPreisRabattAenderungsListeSet</returns>
		public static TempPreisRabattAenderungsListeSet Fetch (IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) 
		{
			QueryParameterList _params = new QueryParameterList();
			// This flag only travels with the parameter list; whether uncommitted changes are
			// actually read is up to the adapter that executes the query.
			_params.UncommittedSnapshot = uncommittedSnapshot;
		
			// The clause name must match the Mandant column name exactly, since it is passed as a
			// string and not checked at compile time.
			_params.AddClauseParameter( @"Mandant", mandant );
			
			return Fetch( adapter, _params );
		}
		
		/// <summary>
		/// Generalized interface handler to retrieve a strongly typed TempPreisRabattAenderungsListeSet.
		/// This is the recommended way to retrieve items via an EntityAdapter.
		/// </summary>
		/// <param name="adapter">A IEntityAdapter instance</param>
		/// <param name="parameters">The query parameters</param>
		/// <returns>A strongly typed TempPreisRabattAenderungsListeSet</returns>		
		public static TempPreisRabattAenderungsListeSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All Fetch overloads end here, so any filtering beyond the Mandant clause has to be
			// added to the parameter list before this call.
			return adapter.Fetch<TempPreisRabattAenderungsListeSet>( parameters );
		}


		/// <summary>
		/// Returns the  first <see cref="TempPreisRabattAenderungsListeItem" /> instance with matching primary key column values.
		/// </summary>
		/// <param name="iD">Match the ID column</param>
		/// <param name="connID">Match the ConnID column</param>
		/// <returns>The matching item or null</returns>
		public TempPreisRabattAenderungsListeItem FindItem(int iD, int connID) 
		{
			PredicatePropertyCollection _clauses = new PredicatePropertyCollection();
				
			// The property names are strings and must match the primary key columns, or no row
			// will ever match.
			_clauses.AddEquals("ID", iD);
			_clauses.AddEquals("ConnID", connID);
			// FindFirst returns only the first match, so if duplicate ID and ConnID pairs exist in
			// the set, later ones are never returned. The as cast yields null both when nothing
			// matches and when the match is not a TempPreisRabattAenderungsListeItem.
			return base.FindFirst( _clauses );
		}
	}
}
