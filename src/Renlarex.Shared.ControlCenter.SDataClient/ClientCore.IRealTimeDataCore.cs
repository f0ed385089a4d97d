/*
 * Reads and writes control center metadata items, groups, menu definitions and parts through
 * ServiceAdapter. Every call runs inside MetadataContext.Execute or ExecuteAsync with an
 * ApplicationContext. The synchronous methods and GetPartAsync by key build that context from the
 * caller's BackgroundContext, while the other async part methods take a context directly. The
 * synchronous methods assign the adapter's result to a local inside the lambda and return that
 * local, so they return null if the lambda never assigns it. Part lookup has two stages:
 * GetEffectivePartAsync loads the stored Part record, then passes its Type to the PartType switch
 * to fetch the type-specific definition, falling back to the stored record and its title.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Core.Expressions;
using Renlarex.Shared.RealTimeData.Common;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.RealTimeData.Common.Extensions;
using Renlarex.Shared.RealTimeData.Common.Hierarchy;
using Renlarex.Shared.SData.Client;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
	public partial class ClientCore : IRealTimeDataCore
	{
		/// <summary>
		/// Fetches a single Message by key from the Message resource of ControlCenterMetadata.
		/// </summary>
		public Message GetMessage(string key, BackgroundContext backgroundContext = BackgroundContext.NotAvailable)
		{
			// The same context goes into the identifier, the adapter call and Execute, so all
			// three work under one application context.
			var context = GetApplicationContext(backgroundContext);

			Message result = null;
			MetadataContext.Execute(s => result = ServiceAdapter.GetItem<Message>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "Message", key, null, context), context), context);
			return result;
		}

		/// <summary>
		/// Lists menu definitions, narrowed by the role field when it is set.
		/// </summary>
		public MenuDefinitionItems GetListDefinitions(bool includeSubPages, BackgroundContext backgroundContext = BackgroundContext.NotAvailable)
		{
			var context = GetApplicationContext(backgroundContext);
			var resourceStoreItemIdentifier = new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.MENU_DEFINITIONS);

			// A zero role adds no expression, so every menu definition is requested. A nonzero
			// role keeps only items whose V2Access.Role mixin shares at least one bit with it. For
			// example, with role 6 (binary 110), an item with role 2 passes because 2 & 6 = 2 > 0,
			// but an item with role 1 does not because 1 & 6 = 0.
			if (role != 0)
			{
				// Role is cast to long so that the bitwise result is compared against the long
				// constant 0L.
				resourceStoreItemIdentifier.Expression = Expression.Greater(Expression.BitwiseAnd(Expression.Property("$mixin:V2Access.Role"), Expression.Constant((long)role)), Expression.Constant(0L));
			}

			MenuDefinitionItems result = null;
			MetadataContext.Execute(s => result = ServiceAdapter.GetList<MenuDefinitionItems>(s, resourceStoreItemIdentifier, context), context);
			return result;
		}

		/// <summary>
		/// Lists every part group from the PartGroup resource, with no key and no filter.
		/// </summary>
		public Groups GetGroups(BackgroundContext backgroundContext = BackgroundContext.NotAvailable)
		{
			var context = GetApplicationContext(backgroundContext);

			Groups result = null;
			MetadataContext.Execute(s => result = ServiceAdapter.GetList<Groups>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "PartGroup", null, null, context), context), context);
			return result;
		}

		/// <summary>
		/// Follows the same pattern as GetGroups, but reads the ReportGroup resource.
		/// </summary>
		public Groups GetReportGroups(BackgroundContext backgroundContext = BackgroundContext.NotAvailable)
		{
			var context = GetApplicationContext(backgroundContext);

			Groups result = null;
			MetadataContext.Execute(s => result = ServiceAdapter.GetList<Groups>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportGroup", null, null, context), context), context);
			return result;
		}

        /// <summary>
        /// Follows the same pattern as GetGroups, but reads the LinkPartLinkGroup resource.
        /// </summary>
        public Groups GetLinkGroups(BackgroundContext backgroundContext = BackgroundContext.NotAvailable)
		{
			var context = GetApplicationContext(backgroundContext);

			Groups result = null;
			MetadataContext.Execute(s => result = ServiceAdapter.GetList<Groups>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "LinkPartLinkGroup", null, null, context), context), context);
			return result;
		}

        /// <summary>
        /// Fetches one group by key from the same PartGroup resource that GetGroups lists.
        /// </summary>
        public Group GetGroup(string groupKey, BackgroundContext backgroundContext = BackgroundContext.NotAvailable)
		{
			var context = GetApplicationContext(backgroundContext);
			Group result = null;

			MetadataContext.Execute(s => result = ServiceAdapter.GetItem<Group>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "PartGroup", groupKey, null, context), context), context);
			return result;
		}

        /// <summary>
        /// Posts the given part under key to resourceName, which defaults to the Part resource, and
        /// returns whatever the adapter gives back from that post.
        /// </summary>
        public Part InsertPart(Part part, string key, string resourceName = "Part", BackgroundContext backgroundContext = BackgroundContext.NotAvailable)
		{
			var context = GetApplicationContext(backgroundContext);
			Part result = null;

			MetadataContext.Execute(s => result = ServiceAdapter.PostItem(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", resourceName, key, null, context), part, context), context);
			return result;
        }

        /// <summary>
        /// Returns the stored Part record for partKey. Its identifier is built from only the
        /// resource names and the key, without the context argument that the other lookups pass to
        /// it.
        /// </summary>
        public Task<Part> GetPartAsync(string partKey, string configId, BackgroundContext backgroundContext = BackgroundContext.NotAvailable, CancellationToken cancellationToken = default(CancellationToken))
		{
			var context = GetApplicationContext(backgroundContext);

			return MetadataContext.ExecuteAsync(s => ServiceAdapter.GetItemAsync<Part>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.PART, partKey), context, cancellationToken), context, cancellationToken);
		}

        /// <summary>
        /// Loads the part specified by partKey and then its definition for the part's type.
        /// The stored title is used when the definition has no title of its own.
        /// </summary>
        public async Task<Part> GetEffectivePartAsync(string partKey, string configId, ApplicationContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            // The stored base record comes first because its Type decides which definition
            // resource is read next.
            var result = await MetadataContext.ExecuteAsync(s => ServiceAdapter.GetItemAsync<Part>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "Part", partKey, null, context), context, cancellationToken), context, cancellationToken).ConfigureAwait(false);

            // Without a stored record there is no Type to choose a definition by, so the lookup
            // ends here before the second call.
            if (result == null)
            {
                return null;
            }

            // Type is cast to PartType. A value that no switch case handles comes back as null and
            // falls through to the stored record.
            var partFromConfig = await GetPartAsync(partKey, (PartType)result.Type, configId, context, cancellationToken).ConfigureAwait(false);
            // When no definition is found, the stored record itself becomes the result.
            var part = partFromConfig ?? result;
            // A blank or whitespace definition title is replaced by the stored one. For example, a
            // definition title of "  " with a stored title of "Orders" yields "Orders". When part
            // is the stored record itself, this assigns its own title back.
            part.Title = string.IsNullOrWhiteSpace(part.Title) ? result.Title : part.Title;

            return part;
        }

        /// <summary>
        /// Maps each PartType to its concrete part class and metadata resource, then awaits the
        /// typed read and upcasts it with as Part, so callers receive a single base type.
        /// </summary>
        public Task<Part> GetPartAsync(string partKey, PartType partType, string configId, ApplicationContext context, CancellationToken cancellationToken = default(CancellationToken))
		{
			return MetadataContext.ExecuteAsync(async s =>
			    {
			       switch (partType)
			       {
			           case PartType.List:
			               return await ServiceAdapter.GetItemAsync<ListPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.LIST_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.Chart:
                               return await ServiceAdapter.GetItemAsync<ChartPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.CHART_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.Browser:
                               return await ServiceAdapter.GetItemAsync<BrowserPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.BROWSER_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.Link:
                               return await ServiceAdapter.GetItemAsync<LinkPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.LINK_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.MasterDetail:
                               return await ServiceAdapter.GetItemAsync<MasterDetailPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.MASTER_DETAIL_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.DataEdit:
                               return await ServiceAdapter.GetItemAsync<DataEditPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.DATA_EDIT_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.DataInfo:
                               return await ServiceAdapter.GetItemAsync<DataInfoPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.DATA_INFO_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.DataSearch:
                               return await ServiceAdapter.GetItemAsync<DataSearchPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.DATA_SEARCH_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.Tree:
                               return await ServiceAdapter.GetItemAsync<TreePart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.TREE_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.Selection:
                               return await ServiceAdapter.GetItemAsync<SelectionPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.SELECTION_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.Report:
                               return await ServiceAdapter.GetItemAsync<ReportPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.REPORT_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           // ReportList reads the same ReportPart class and REPORT_PART resource
                           // as Report.
                           case PartType.ReportList:
                               return await ServiceAdapter.GetItemAsync<ReportPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.REPORT_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.PivotGrid:
                               return await ServiceAdapter.GetItemAsync<PivotPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.PIVOT_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                           case PartType.MultiLevelDataEdit:
                               return await ServiceAdapter.GetItemAsync<MultiDataEditPart>(s, new ResourceStoreItemIdentifier(CommonResources.CONTROL_CENTER_METADATA, CommonResources.MULTI_DATA_EDIT_PART, partKey), context, cancellationToken).ConfigureAwait(false) as Part;
                       }
                       
                       // Any PartType that is not listed above yields null, which
                       // GetEffectivePartAsync treats as having no definition.
                       return null;
	               }, context, cancellationToken);
		}
	}
}
