/*
 * Sets up four service client contexts in parallel and provides helpers used by the rest of
 * ClientCore. InitAsync creates the data, references, metadata and master data contexts at the
 * same time, and all of them share two static semaphores. Reporting and blob storage setup then
 * start in the background without being awaited. TreeDragDrop converts rows into binary byte
 * arrays for the service call and rebuilds rows from the bytes that come back. The other helpers
 * compare contexts, build part instance keys, map part types to resource names, and convert data
 * containers to and from XML using the master data contract.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Core.Settings;
using Renlarex.Core.Tools;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.Shared.RealTimeData.Common;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Serialization;
using Renlarex.Shared.SData.Url;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    public partial class ClientCore : IRealTimeDataCore
    {
        #region Limit concurrent request
        /// <summary>
        /// This field is static, so every ClientCore instance in the process shares it. It is
        /// handed to each client context created in InitAsync, so together those contexts never
        /// exceed the configured number of parallel app server requests.
        /// </summary>
        private static readonly SemaphoreSlim _syncQueue =
           new SemaphoreSlim(LocalConfigSettings.MaxSyncAppServerRequestsParallel);

        /// <summary>
        /// This second shared queue is also passed to every context, and its size comes from the
        /// same configuration setting.
        /// </summary>
        private static readonly SemaphoreSlim _asyncQueue =
           new SemaphoreSlim(LocalConfigSettings.MaxSyncAppServerRequestsParallel);
        #endregion

        #region ClientCore async methods

        /// <summary>
        /// Completes once all four contexts are assigned; the reporting and blob storage setup it
        /// starts may still be running afterwards.
        /// </summary>
        public async Task InitAsync([NotNull] ApplicationContext context)
        {
            if (context == null) throw new ArgumentNullException(nameof(context));
            // Writes to the caller's context object rather than a clone, producing an id like
            // "<guid>_InitAsync".
            context.CorrelationId = $"{Guid.NewGuid().ToString()}_{nameof(InitAsync)}";

            // Each factory assigns one context field, so the four creations can run concurrently
            // without touching each other's state.
            var createContexts = new Func<Task>[]
            {
                async () =>
                {
                    _dataContext = await ClientContext.CreateClientContextAsync("ControlCenterData", context, ClientCore._syncQueue, ClientCore._asyncQueue).ConfigureAwait(false);

                    // Started only after the data context exists, and not awaited, so InitAsync
                    // does not wait for reporting; any failure goes to VoidAwaitLogError labelled
                    // "Init Reporting".
                    Task.Run(async () =>
                    {
                        await InitReportingAsync(context);
                    }).VoidAwaitLogError("Init Reporting");
                },
                async () =>
                {
                    _referencesContext = await ClientContext.CreateClientContextAsync("DataReferences", context, ClientCore._syncQueue, ClientCore._asyncQueue).ConfigureAwait(false);
                },
                async () =>
                {
                    _metadataContext = await ClientContext.CreateClientContextAsync("ControlCenterMetadata", context, ClientCore._syncQueue, ClientCore._asyncQueue).ConfigureAwait(false);
                },
                async () =>
                {
                    _masterDataContext = await ClientContext.CreateClientContextAsync("MasterData", context, ClientCore._syncQueue, ClientCore._asyncQueue).ConfigureAwait(false);
                }
            };

            // Task.WhenAll waits for every factory to finish; if any of them throws, the await
            // rethrows that exception and blob storage setup is skipped.
            await Task.WhenAll(createContexts.Select(create => create())).ConfigureAwait(false);
            #region Init Clientcore related items

            // Runs only after all four contexts are assigned, and InitAsync returns without
            // waiting for it.
            Task.Run(()=>InitBlobStorage(context)).VoidAwaitLogError("Init BlobStorage");

            #endregion Init Clientcore related items
        }

        #endregion ClientCore async methods

        /// <summary>
        /// Returns null when the request or its source rows are missing, or when the service
        /// returns no container.
        /// </summary>
        public TreeDragDropResponse TreeDragDrop(TreeDragDropRequest treeDragDropRequest, ApplicationContext context)
        {
            TreeDragDropResponse response = null;
            if (treeDragDropRequest == null) { return null; }
            if (treeDragDropRequest.SourceRows == null) { return null; }

            // The same serializer instance encodes the request rows and decodes the response rows.
            var serializer = new DataContainerBinarySerializer();
            if (treeDragDropRequest.SourceRows != null)
            {
                using (var source = new MemoryStream())
                {
                    // The request carries rows as bytes, so each row set is written to a stream
                    // and copied out with ToArray.
                    serializer.WriteToStream(treeDragDropRequest.SourceRows, source);
                    source.Seek(0, SeekOrigin.Begin);
                    treeDragDropRequest.Source = source.ToArray();
                }
            }

            // A target row is optional; without one, Target stays as it was.
            if (treeDragDropRequest.TargetRow != null)
            {
                using (var target = new MemoryStream())
                {
                    serializer.WriteToStream(treeDragDropRequest.TargetRow, target);
                    target.Seek(0, SeekOrigin.Begin);
                    treeDragDropRequest.Target = target.ToArray();
                }
            }

            // The delegate assigns the captured response variable, which is why the method returns
            // it after Execute.
            DataContext.Execute(
               delegate (SDataContract s)
               {
                   DataContainer resultContainer =
                       ServiceAdapter.ExecuteServiceOperation<TreeDragDropRequest, DataContainer>(s,
                           "TreeDragDrop", treeDragDropRequest, context);
                   if (resultContainer != null)
                   {
                       response = new TreeDragDropResponse(resultContainer);
                       // A null or empty byte array leaves SourceRows unset rather than creating
                       // an empty set.
                       if (response.Source != null && response.Source.Length > 0)
                       {
                           using (var istr = new MemoryStream(response.Source))
                           {
                               // The cast assumes the source bytes hold a DataContainerSet; any
                               // other type throws InvalidCastException.
                               response.SourceRows =
                                   new RowSet(
                                       (DataContainerSet) serializer.ReadFromStream(istr));
                           }
                       }
                       if (response.Target != null && response.Target.Length > 0)
                       {
                           using (var itatr = new MemoryStream(response.Target))
                           {
                               response.TargetRow =
                                   new Row((DataContainer) serializer.ReadFromStream(itatr));
                           }
                       }
                   }
               },
               context
            );

            return response;
        }

        #region PartInstances Helpers

        /// <summary>
        /// Checks the contexts in a fixed order and returns true at the first one that does not
        /// match; false only when all four match.
        /// </summary>
        private bool IsContextChanged(ApplicationContext context)
        {
            if (!MetadataContext.IsContextEqual(context)) { return true; }
            if (!DataContext.IsContextEqual(context)) { return true; }
            if (!ReferencesContext.IsContextEqual(context)) { return true; }
            if (!MasterDataContext.IsContextEqual(context)) { return true; }


            return false;
        }

        /// <summary>
        /// Two revisions are equal when their metadata schema version strings match exactly; two
        /// null versions also count as equal.
        /// </summary>
        private class SchemaEnviromentRevision : IEnviromentRevision, ICloneable
        {
            private readonly string _metadataSchemaVersion;

            public SchemaEnviromentRevision(string metadataSchema)
            {
                _metadataSchemaVersion = metadataSchema;
            }

            protected bool Equals(SchemaEnviromentRevision other)
            {
                return string.Equals(_metadataSchemaVersion, other._metadataSchemaVersion);
            }

            public override bool Equals(object obj)
            {
                if (ReferenceEquals(null, obj)) return false;
                if (ReferenceEquals(this, obj)) return true;
                // Requires exactly the same runtime type, so an instance of a derived class never
                // equals a base instance.
                if (obj.GetType() != this.GetType()) return false;
                return Equals((SchemaEnviromentRevision)obj);
            }

            public override int GetHashCode()
            {
                // Returns 0 for a null version, which keeps the hash consistent with Equals
                // treating two nulls as equal.
                return _metadataSchemaVersion != null ? _metadataSchemaVersion.GetHashCode() : 0;
            }

            public object Clone()
            {
                return this;
            }

            public override string ToString()
            {
                return string.Format("MetadataSchemaVersion: {0}", _metadataSchemaVersion);
            }
        }

        /// <summary>
        /// Example: ("Sales", "42") gives "Sales:42", while ("Sales", null) or ("Sales", "") gives
        /// "Sales:".
        /// </summary>
        private static string CreatePartInstanceKey(string partKey, string configId)
        {
            var configIdValue = !string.IsNullOrEmpty(configId) ? configId : string.Empty;
            return string.Join(":", partKey, configIdValue);
        }

        #endregion PartInstances Helpers

        /// <summary>
        /// Clones the context first, so the caller's object keeps its own correlation id; the clone
        /// gets a new "&lt;guid&gt;_&lt;correlationContext&gt;" id.
        /// </summary>
        private ApplicationContext PrepareContext([NotNull] ApplicationContext context, string correlationContext)
        {
            if (context == null) { throw new ArgumentNullException(nameof(context)); }

            context = context.Clone();
            context.CorrelationId = Guid.NewGuid().ToString() + "_" + correlationContext;
            return context;
        }

        /// <summary>
        /// Any enum value without a case, including ones added later, throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        private string GetResourceNameByPartType(PartType partType)
        {
            switch (partType)
            {
                case PartType.Undefined:
                    return "Part";
                case PartType.List:
                    return "ListPart";
                case PartType.Chart:
                    return "ChartPart";
                case PartType.Browser:
                    return "BrowserPart";
                case PartType.Link:
                    return "LinkPart";
                case PartType.MasterDetail:
                    return "MasterDetailPart";
                case PartType.DataEdit:
                    return "DataEditPart";
                case PartType.DataInfo:
                    return "DataInfoPart";
                case PartType.DataSearch:
                    return "DataSearchPart";
                case PartType.Tree:
                    return "TreePart";
                case PartType.Selection:
                    return "SelectionPart";
                case PartType.Pivot:
                    return "PivotPart";
                case PartType.MultiDataEdit:
                    return "MultiDataEditPart";
                default:
                    throw new ArgumentOutOfRangeException($"PartType '{partType}' is not supported.");
            }
        }
        #region Reporting


        /// <summary>
        /// Returns a MemoryStream rewound to position 0 that the caller must dispose; returns null
        /// for null data.
        /// </summary>
        public Stream DataContainerToXML(Renlarex.Core.Data.DataContainer data, string resourcename)
        {
            if (data == null) return null;
            var serializer = new ResourceContainerXmlEntrySerializer();
            var settings = BuildSerializationSettings(resourcename);
            var ms = new MemoryStream();
            serializer.WriteToStream(data, ms, settings);
            ms.Seek(0, SeekOrigin.Begin);
            return ms;
        }
        public DataContainer DataContainerFromXML(string xmlString, string resourcename)
        {
            if (string.IsNullOrEmpty(xmlString))
                return null;

            // XML parsers turn CR LF pairs into a single LF, so writing them as character
            // references keeps the original line breaks in the values.
            xmlString = xmlString.Replace("\r\n", "&#13;&#10;");
            var serializer = new ResourceContainerXmlEntrySerializer();
            var settings = BuildSerializationSettings(resourcename);
            var ms = new MemoryStream();
            // The string is encoded as UTF-8 before the serializer reads it back from the start of
            // the stream.
            var buffer = System.Text.Encoding.UTF8.GetBytes(xmlString);
            ms.Write(buffer, 0, buffer.Length);
            ms.Seek(0, SeekOrigin.Begin);
            return (DataContainer)serializer.ReadFromStream(ms, settings);

        }

        /// <summary>
        /// Uses the master data contract and looks up the resource by its plural name; a fixed
        /// dataset URI is parsed to supply the dataset argument.
        /// </summary>
        private SerializationSettings BuildSerializationSettings(string resourcename)
        {
            var dataset = SDataUri.FromUriWithoutSageAPIDataset(new System.Uri("https://localhost:7777/sdata/ol/cc/-/Dummy('1')?include=$children"));
            var serializationSettings = new SerializationSettings(
                MasterDataContext.Service.ContractDefinition,
                 MasterDataContext.Service.ContractDefinition.ResourceDefinitions.TryGetByPluralName(resourcename),
                 dataset);
            // Deep serialization is switched on so that child data is included, not only the
            // top-level container.
            serializationSettings.SetOption(SerializationOptions.Deep, true);
            return serializationSettings;
        }
        #endregion

        /// <summary>
        /// Passes the key, name and default straight to the remote registry query and returns its
        /// result unchanged.
        /// </summary>
        public static object GetExtendedSettings(string key, string name, object defaultValue)
        {
            return ConfigurationAccess.RemoteRegistry.QueryValue(key, name, defaultValue);
        }

    }
}
