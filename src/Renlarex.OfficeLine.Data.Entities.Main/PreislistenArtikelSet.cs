using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of price rows, fetched by tenant, by article variant or by list.
	/// </summary>
	[Serializable]
	public class PreislistenArtikelSet : EntitySet<PreislistenArtikelItem>
	{
		public PreislistenArtikelSet()
		{
		}

		/// <summary>
		/// The type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(PreislistenArtikelItem); }
		}

		/// <summary>
		/// Fetch the PreislistenArtikelSet for the specified Mandant.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		public static PreislistenArtikelSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch the PreislistenArtikelSet for the specified Mandant.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="mandant">Mandant.</param>
		/// <param name="uncommittedSnapshot">Flag that indicates if the snapshot read level is uncommitted.</param>
		public static PreislistenArtikelSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter(PreislistenArtikelItem.MandantFieldID, mandant);

			return Fetch(adapter, qp);
		}

		/// <summary>
		/// Fetch PreislistenArtikelSet with parameters.
		/// </summary>
		/// <param name="adapter">IEntityAdapter instance.</param>
		/// <param name="parameters">Parameter list.</param>
		/// <remarks>
		/// Use QueryParameterList:AddClauseParameter to set query parameters
		/// </remarks>
		/// <example>
		/// <b>C#</b>
		/// <code>
		/// QueryParameterList tmpList = new QueryParameterList();
		/// tmpList.AddClauseParameter("Mandant", 2);
		/// PreislistenArtikelSet tmpSet = PreislistenArtikelSet.Fetch(adapter, tmpList);
		/// </code>
		/// 
		/// </example>
		public static PreislistenArtikelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PreislistenArtikelSet>(parameters);
		}

		/// <summary>
		/// Searches only rows already loaded in this set, not the store, and returns the first
		/// match on ID.
		/// </summary>
		public PreislistenArtikelItem FindItem(int iD)
		{
			return this.FindFirst(PreislistenArtikelItem.IDFieldID, iD);
		}

		/// <summary>
		/// All three clauses are combined, so a variant's prices are found across every list of
		/// that tenant; the names are literals that must match the item's field constants.
		/// </summary>
		public static PreislistenArtikelSet FetchByArtikelVarianten( IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
			{
				QueryParameterList qp = new QueryParameterList();
				qp.UncommittedSnapshot = uncommittedSnapshot;
				qp.AddClauseParameter("Artikelnummer", artikelnummer);
				qp.AddClauseParameter("Mandant", mandant);
				qp.AddClauseParameter("AuspraegungID", auspraegungID);

				return Fetch(adapter, qp);
			}
			/// <summary>
			/// Used by PreislistenItem to load a list's rows lazily; Mandant and ListeID together
			/// select the rows the list pushed its keys into.
			/// </summary>
			public static PreislistenArtikelSet FetchByPreislisten( IEntityAdapter adapter, short mandant, int listeID, bool uncommittedSnapshot)
			{
				QueryParameterList qp = new QueryParameterList();
				qp.UncommittedSnapshot = uncommittedSnapshot;
				qp.AddClauseParameter("Mandant", mandant);
				qp.AddClauseParameter("ListeID", listeID);

				return Fetch(adapter, qp);
			}
	}
}
