namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;
	
	/// <summary>EntitySet of Benutzer_DMS_Trefferlisten_Spalten</summary>
	[Serializable()]
	public class DMSTrefferlisteSpaltenSet : EntitySet<DMSTrefferlisteSpaltenItem>
	{
		#region Constructors

		/// <summary>
		/// Empty set; filled through Fetch.
		/// </summary>
		public DMSTrefferlisteSpaltenSet() : base() {}
		#endregion

		/// <summary>
		/// <para>Gets the type of the contained Entities.</para>
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(DMSTrefferlisteSpaltenItem); }
		}

		#region Fetch
		
		/// <summary>
		/// <para>Loads a complete <see cref="DMSTrefferlisteSpaltenSet"/> collection of <see cref="DMSTrefferlisteSpaltenItem"/>.</para>
		/// </summary>
		public static DMSTrefferlisteSpaltenSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter)
		{
			// The default overload reads committed data only.
			return Fetch(adapter, false);
		}
		/// <summary>
		/// <para>Loads a complete <see cref="DMSTrefferlisteSpaltenSet"/> collection of <see cref="DMSTrefferlisteSpaltenItem"/>.</para>
		/// </summary>
		public static DMSTrefferlisteSpaltenSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			// No clause parameters are added, so every row of the table is loaded for all users.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads a <see cref="DMSTrefferlisteSpaltenSet"/> by using a list of <paramref name="parameters"/>.
		/// </summary>
		public static DMSTrefferlisteSpaltenSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Use this overload with a filter to load settings for a single user only.
			return adapter.Fetch<DMSTrefferlisteSpaltenSet>(parameters);
		}
		#endregion Fetch

		#region FindItem

		/// <summary>
		/// <para>Finds an Instance of <see cref="DMSTrefferlisteSpaltenItem"/> in the contained Items of this <see cref="DMSTrefferlisteSpaltenSet"/>.</para>
		/// </summary>
		public DMSTrefferlisteSpaltenItem FindItem(System.Int32 erpArchivID, System.String oLUser, System.Int32 documentTypeId, System.String dMSID, System.String erpName)
		{
			// Searches only items already loaded in this set.
			var fields = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.ErpArchivIDFieldID, erpArchivID);
			// String keys are compared in memory here, which may differ from how the database
			// compares them.
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.OLUserFieldID, oLUser);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.DocumentTypeIdFieldID, documentTypeId);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.DMSIDFieldID, dMSID);
			fields.AddEquals(global::Renlarex.OfficeLine.Data.Entities.Main.DMSTrefferlisteSpaltenItem.ErpNameFieldID, erpName);
			
			// Returns the first of the five-field matches.
			return FindFirst(fields);
		}
		#endregion FindItem

	}
}
