namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;
	
	/// <summary>EntitySet of DMSDocumentLink</summary>
	[Serializable()]
	public class DMSDocumentLinkSet : EntitySet<DMSDocumentLinkItem>
	{
		#region Constructors

		/// <summary>
		/// Empty set; filled through Fetch.
		/// </summary>
		public DMSDocumentLinkSet() : base() {}
		#endregion

		/// <summary>
		/// <para>Gets the type of the contained Entities.</para>
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(DMSDocumentLinkItem); }
		}

		#region Fetch
		
		/// <summary>
		/// <para>Loads a <see cref="DMSDocumentLinkSet"/> collection of <see cref="DMSDocumentLinkItem"/>.</para>
		/// </summary>
		public static DMSDocumentLinkSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 mandant)
		{
			// The default overload reads committed data only.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// <para>Loads a <see cref="DMSDocumentLinkSet"/> collection of <see cref="DMSDocumentLinkItem"/>.</para>
		/// </summary>
		public static DMSDocumentLinkSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot)
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// A tenant filter on a nullable column; links stored with no Mandant do not match any
			// value passed here.
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DMSDocumentLinkItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads a <see cref="DMSDocumentLinkSet"/> by using a list of <paramref name="parameters"/>.
		/// </summary>
		public static DMSDocumentLinkSet Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// No FindItem exists on this set, so lookups over loaded links must use the base
			// collection's own searches.
			return adapter.Fetch<DMSDocumentLinkSet>(parameters);
		}
		#endregion Fetch
	}
}
