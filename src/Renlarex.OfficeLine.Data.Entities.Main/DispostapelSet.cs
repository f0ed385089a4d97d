namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;
	
	/// <summary>EntitySet of Dispositionsstapel</summary>
	[Serializable()]
	public class DispostapelSet : EntitySet<DispostapelItem>
	{
		#region Constructors

		/// <summary>
		/// Empty set; filled through Fetch.
		/// </summary>
		public DispostapelSet() : base() {}
		#endregion

		/// <summary>
		/// <para>Gets the type of the contained Entities.</para>
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(DispostapelItem); }
		}

		#region Fetch
		
		/// <summary>
		/// <para>Loads a <see cref="DispostapelSet"/> collection of <see cref="DispostapelItem"/>.</para>
		/// </summary>
		public static DispostapelSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 mandant)
		{
			// The default overload reads committed data only.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// <para>Loads a <see cref="DispostapelSet"/> collection of <see cref="DispostapelItem"/>.</para>
		/// </summary>
		public static DispostapelSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot)
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters by tenant only, so all stacks of that Mandant are returned.
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads a <see cref="DispostapelSet"/> by using a list of <paramref name="parameters"/>.
		/// </summary>
		public static DispostapelSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<DispostapelSet>(parameters);
		}
		#endregion Fetch

		#region FindItem

		/// <summary>
		/// <para>Finds an Instance of <see cref="DispostapelItem"/> in the contained Items of this <see cref="DispostapelSet"/>.</para>
		/// </summary>
		public DispostapelItem FindItem(System.String stapelkennung, System.Int16 stapeltyp, System.Int16 mandant)
		{
			// Searches loaded items only, with no database access.
			var fields = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			// Stapelkennung, Stapeltyp and Mandant together form the lookup key; all three must
			// match.
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelItem.StapelkennungFieldID, stapelkennung);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelItem.StapeltypFieldID, stapeltyp);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelItem.MandantFieldID, mandant);
			
			// Returns the first matching item; it finds nothing if the row was not part of the
			// loaded set.
			return FindFirst(fields);
		}
		#endregion FindItem

	}
}
