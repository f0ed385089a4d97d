using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a collection of StatEKItem items.
	/// </summary>
	[Serializable]
	public class StatEKSet : EntitySet<StatEKItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKSet"/> class.
		/// </summary>
		public StatEKSet() : base()
		{
		}
		
		/// <summary>
		/// Die Type-Information der Items des Sets.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof( StatEKItem ); }
		}
		
		/// <summary>
		/// Liest StatEKSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatEKSet Fetch( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}
				/// <summary>
		/// Liest StatEKSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatEKSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Only Mandant is filtered, so every posting line of the company is loaded at
				// once.
				fetchParameters.AddClauseParameter( StatEKItem.MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		/// <summary>
		/// Liest StatEKSet-Objekt.
		/// </summary>
		public static StatEKSet Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatEKSet>( parameters );
		}
		
		/// <summary>
		/// Liefert ein StatEKItem-Objekt anhand eines oder mehrerer Filterkriterien.
		/// </summary>
		public StatEKItem FindItem( int belPosId, short mandant )
		{   
			// FindItem searches the loaded items only, matching BelPosId and Mandant.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals( StatEKItem.BelPosIdFieldID, belPosId );
			predicateProperties.AddEquals( StatEKItem.MandantFieldID, mandant );
				
			// FindFirst returns the first match among the loaded items.
			return FindFirst( predicateProperties );
		}
	}
}
