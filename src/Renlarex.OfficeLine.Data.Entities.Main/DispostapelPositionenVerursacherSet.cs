/*
 * Holds a collection of DispostapelPositionenVerursacherItem rows and loads it through an
 * IEntityAdapter. The Mandant overloads build a QueryParameterList and pass it to the
 * parameter-list overload, which hands the query to the adapter. FindItem does no query at all: it
 * matches the six key fields against items already in the set, the same six that the item type
 * uses to fetch and delete a single row.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;
	
	/// <summary>EntitySet of Dispositionsstapelposition Verursachertyp</summary>
	[Serializable()]
	public class DispostapelPositionenVerursacherSet : EntitySet<DispostapelPositionenVerursacherItem>
	{
		#region Constructors

		public DispostapelPositionenVerursacherSet() : base() {}
		#endregion

		/// <summary>
		/// <para>Gets the type of the contained Entities.</para>
		/// </summary>
		public override Type EntityType
		{
			// Reports the contained item type, not the set type, matching the generic argument of
			// the base EntitySet.
			get { return typeof(DispostapelPositionenVerursacherItem); }
		}

		#region Fetch
		
		/// <summary>
		/// <para>Loads a <see cref="DispostapelPositionenVerursacherSet"/> collection of <see cref="DispostapelPositionenVerursacherItem"/>.</para>
		/// </summary>
		public static DispostapelPositionenVerursacherSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 mandant)
		{
			// Callers that omit the flag get UncommittedSnapshot set to false.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// <para>Loads a <see cref="DispostapelPositionenVerursacherSet"/> collection of <see cref="DispostapelPositionenVerursacherItem"/>.</para>
		/// </summary>
		public static DispostapelPositionenVerursacherSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot)
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			// The flag travels inside the parameter list, so the adapter sees it together with the
			// clauses.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Mandant is the only clause, so every row for that Mandant comes back whatever its
			// other key fields hold.
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.MandantFieldID, mandant);
			
			// Both Mandant overloads end here, so adapter access happens in one place.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads a <see cref="DispostapelPositionenVerursacherSet"/> by using a list of <paramref name="parameters"/>.
		/// </summary>
		public static DispostapelPositionenVerursacherSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<DispostapelPositionenVerursacherSet>(parameters);
		}
		#endregion Fetch

		#region FindItem

		/// <summary>
		/// <para>Finds an Instance of <see cref="DispostapelPositionenVerursacherItem"/> in the contained Items of this <see cref="DispostapelPositionenVerursacherSet"/>.</para>
		/// </summary>
		public DispostapelPositionenVerursacherItem FindItem(System.Int16 dispositionsart, System.Int32 dispoPosID, System.Int16 verursachertyp, System.Int32 verursacherID, System.Int32 verursacherSubID, System.Int16 mandant)
		{
			// Only items already loaded into this set are searched, so a row that exists in the
			// database but was not fetched is not found.
			var fields = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			// All six equality predicates must match, in the same key order the item constructor
			// takes.
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.DispositionsartFieldID, dispositionsart);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.DispoPosIDFieldID, dispoPosID);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.VerursachertypFieldID, verursachertyp);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.VerursacherIDFieldID, verursacherID);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.VerursacherSubIDFieldID, verursacherSubID);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.MandantFieldID, mandant);
			
			// If several items match, only the first is returned.
			return FindFirst(fields);
		}
		#endregion FindItem

	}
}
