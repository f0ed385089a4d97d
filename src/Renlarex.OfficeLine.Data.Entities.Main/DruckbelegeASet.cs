namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;
	
	/// <summary>EntitySet of Druckbelege_A</summary>
	[Serializable()]
	public class DruckbelegeASet : EntitySet<DruckbelegeAItem>
	{
		#region Constructors

		/// <summary>
		/// Empty set; filled through Fetch.
		/// </summary>
		public DruckbelegeASet() : base() {}
		#endregion

		/// <summary>
		/// <para>Gets the type of the contained Entities.</para>
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(DruckbelegeAItem); }
		}

		#region Fetch
		
		/// <summary>
		/// <para>Loads a complete <see cref="DruckbelegeASet"/> collection of <see cref="DruckbelegeAItem"/>.</para>
		/// </summary>
		public static DruckbelegeASet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter)
		{
			// The default overload reads committed data only.
			return Fetch(adapter, false);
		}
		/// <summary>
		/// <para>Loads a complete <see cref="DruckbelegeASet"/> collection of <see cref="DruckbelegeAItem"/>.</para>
		/// </summary>
		public static DruckbelegeASet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			// No filter is added, so the whole table is loaded; this entity has no tenant column.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads a <see cref="DruckbelegeASet"/> by using a list of <paramref name="parameters"/>.
		/// </summary>
		public static DruckbelegeASet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Pass a filtered parameter list here to limit the rows loaded.
			return adapter.Fetch<DruckbelegeASet>(parameters);
		}
		#endregion Fetch

		#region FindItem

		/// <summary>
		/// <para>Finds an Instance of <see cref="DruckbelegeAItem"/> in the contained Items of this <see cref="DruckbelegeASet"/>.</para>
		/// </summary>
		public DruckbelegeAItem FindItem(System.Int16 druckbeleg, System.Int16 typ)
		{
			// Searches loaded items only.
			var fields = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			// The same Druckbeleg, Typ key order as Fetch and Delete.
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DruckbelegeAItem.DruckbelegFieldID, druckbeleg);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DruckbelegeAItem.TypFieldID, typ);
			
			// Returns the first item whose two key fields both match.
			return FindFirst(fields);
		}
		#endregion FindItem

	}
}
