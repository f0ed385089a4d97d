using System;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Core;
using Renlarex.Core.ObjectModel;
using Renlarex.Shared.RealTimeData.Common;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.ServiceModel;
#if !SILVERLIGHT
using System.Windows;
#endif

namespace Renlarex.Shared.ControlCenter.SDataClient {
    public partial class ClientCore : IRealTimeDataCore {
        public async Task<Part> GetPartTypedAsync(string partKey, PartType partType, string configId, ApplicationContext context, CancellationToken cancellationToken) {
            Part result = null;
            var key = partKey;
            await ExecuteAsync(context, async s => {
                switch (partType) {
                    case PartType.ListPart: {
                            result = await ServiceAdapter.GetItemAsync<ListPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ListPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.ChartPart: {
                            result = await ServiceAdapter.GetItemAsync<ChartPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ChartPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.BrowserPart: {
                            result = await ServiceAdapter.GetItemAsync<BrowserPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "BrowserPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.LinkPart: {
                            result = await ServiceAdapter.GetItemAsync<LinkPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "LinkPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.MasterDetailPart: {
                            result = await ServiceAdapter.GetItemAsync<MasterDetailPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "MasterDetailPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.DataEditPart: {
                            result = await ServiceAdapter.GetItemAsync<DataEditPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "DataEditPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.DataInfoPart: {
                            result = await ServiceAdapter.GetItemAsync<DataInfoPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "DataInfoPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.DataSearchPart: {
                            result = await ServiceAdapter.GetItemAsync<DataSearchPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "DataSearchPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.TreePart: {
                            result = await ServiceAdapter.GetItemAsync<TreePart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "TreePart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.SelectionPart: {
                            result = await ServiceAdapter.GetItemAsync<SelectionPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "SelectionPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.ReportPart: {
                            result = await ServiceAdapter.GetItemAsync<ReportPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.PivotPart: {
                            result = await ServiceAdapter.GetItemAsync<PivotPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "PivotPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.MultiDataEditPart: {
                            result = await ServiceAdapter.GetItemAsync<MultiDataEditPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "MultiDataEditPart", key, null, context), context, cancellationToken).ConfigureAwait(false);
                            break;
                        }
                    case PartType.Unknown:
                        throw new Exception(string.Format("Der Typ des Parts '{0}' wurde nicht definiert.", partKey));
                    default:
                        throw new Exception(string.Format("Der Typ des Parts '{0}' ist unbekannt.", partKey));
                }
                AddEnviromentRevisionAnnotation<Part>(result, s);
            }).ConfigureAwait(false);
            return result;
        }
    }
}
