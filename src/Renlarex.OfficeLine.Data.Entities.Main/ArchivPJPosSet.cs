using System;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region <base namespace="Renlarex.OfficeLine.Data.Entities.Main" />

	#region ArchivPJPosSet Class

	/// <summary>
	/// Represents a archiv p j pos set in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJPosSet : EntitySet<ArchivPJPosItem>
	{
		#region Constructors
		
		/// <summary>
		/// ArchivPJPosSet constructor.
		/// </summary>
		public ArchivPJPosSet ()
		{
		}
		#endregion Constructors

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJPosItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJPosItem);}
		}

		#endregion

		#region Public Methods

		#region Fetch

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJPosSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return ArchivPJPosSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJPosSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client alone, so the set holds every archived position of that
			// client.
			parameters.AddClauseParameter(ArchivPJPosItem.MandantFieldID, mandant);
			return ArchivPJPosSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJPosSet>(parameters);
		}
		#endregion Fetch

		#region Find

		/// <summary>
		/// Finds an item with the given values.
		/// </summary>
		public ArchivPJPosItem FindItem(Int32 aenderungsNr, Int32 belPosID, Int32 erfassungstyp, Int16 mandant)
		{	
			// Matches on four fields; the positions are keyed by change number, position, capture
			// type and client.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(ArchivPJPosItem.AenderungsNrFieldID, aenderungsNr);
			predicates.AddEquals(ArchivPJPosItem.BelPosIDFieldID, belPosID);
			predicates.AddEquals(ArchivPJPosItem.ErfassungstypFieldID, erfassungstyp);
			predicates.AddEquals(ArchivPJPosItem.MandantFieldID, mandant);
			// Searches only items already loaded in this set and returns the first match, without
			// querying the database.
			return this.FindFirst(predicates);
		}

		#endregion Find

		#endregion Public Methods
	}

	#endregion ArchivPJPosSet Class

	#endregion
}
