using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Schema;
using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Ermöglicht das Importieren von Datensätzen einer Tabelle in eine andere Tabelle, wobei die Datenbankart unabhängig ist.
    /// </summary>
    public class DataTableImport : IDisposable
    {
        /// <summary>
        /// Settings and credentials are used only when no device was passed in. Initialize then
        /// creates and opens the devices from them.
        /// </summary>
        private DataSourceSettings _sourceSettings;
        private NamePasswordCredential _sourceCredentials;

        private DataSourceSettings _targetSettings;
        private NamePasswordCredential _targetCredentials;

        private IGenericDevice _sourceDevice;
        /// <summary>
        /// These flags record that a device was created here, so that Dispose releases only devices
        /// this class owns. Devices passed in from outside stay open.
        /// </summary>
        private bool _sourceDeviceInternalCreated;
        private IGenericDevice _targetDevice;
        private bool _targetDeviceInternalCreated;

        /// <summary>
        /// Initialization runs once, on the first call to Execute. Later calls reuse the same
        /// provider and devices.
        /// </summary>
        private bool _isInitialized;
        private bool _disposed;
        private IDataTableImportProvider _tableImportProvider;

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImport"/> class.
        /// </summary>
        /// <param name="sourceDevice">Die Datenquelle.</param>
        /// <param name="targetDevice">Das Ziel.</param>
        public DataTableImport(IGenericDevice sourceDevice, IGenericDevice targetDevice)
        {
            // Both devices are required. With this constructor the settings and credentials stay
            // null, and Initialize skips device creation.
            if (sourceDevice == null)
            {
                throw DataExceptionManager.ArgumentNull("sourceDevice");
            }
            if (targetDevice == null)
            {
                throw DataExceptionManager.ArgumentNull("targetDevice");
            }
            _sourceDevice = sourceDevice;
            _targetDevice = targetDevice;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImport"/> class.
        /// </summary>
        /// <param name="sourceSettings">Einstellungen der Datenquelle.</param>
        /// <param name="sourceCredentials">Anmeldung an der Datenquelle.</param>
        /// <param name="targetSettings">Einstellungen du Ziel.</param>
        /// <param name="targetCredentials">Anmeldung am Ziel.</param>
        public DataTableImport(DataSourceSettings sourceSettings, NamePasswordCredential sourceCredentials,
            DataSourceSettings targetSettings, NamePasswordCredential targetCredentials)
        {
            if (sourceSettings == null)
            {
                throw DataExceptionManager.ArgumentNull("sourceSettings");
            }
            // Casting to object compares references directly, so any == operator overload defined
            // on NamePasswordCredential is bypassed.
            if ((object)sourceCredentials == null)
            {
                throw DataExceptionManager.ArgumentNull("sourceCredentials");
            }
            if (targetSettings == null)
            {
                throw DataExceptionManager.ArgumentNull("targetSettings");
            }
            if ((object)targetCredentials == null)
            {
                throw DataExceptionManager.ArgumentNull("targetCredentials");
            }
            // No connection is opened here. Devices are opened lazily in Initialize, so connection
            // errors only surface on the first call to Execute.
            _sourceSettings = sourceSettings;
            _sourceCredentials = sourceCredentials;
            _targetSettings = targetSettings;
            _targetCredentials = targetCredentials;
        }

        /// <summary>
        /// Exportiert die Datensätze einer Tabelle in eine andere Tabelle in der Reihenfolge, wie 
        /// diese aus der Datenquelle gelesen wird.
        /// </summary>
        /// <param name="item">Quelle Tabelle Ziel Tabelle.</param>
        /// <param name="options">Import Optionen.</param>
        /// <param name="batchSize">Batch Größe auf dem Ziel.</param>
        public void Execute(DataTableImportItem item, DataTableImportOptions options, int batchSize)
        {
            // A notifyAfter of 0 means no RowsImported events are raised for this run.
            Execute(item, options, batchSize, 0);
        }

        /// <summary>
        /// Exportiert die Datensätze einer Tabelle in eine andere Tabelle in der Reihenfolge, wie 
        /// diese aus der Datenquelle gelesen wird.
        /// </summary>
        /// <param name="item">Quelle Tabelle Ziel Tabelle.</param>
        /// <param name="options">Import Optionen.</param>
        public void Execute(DataTableImportItem item, DataTableImportOptions options)
        {
            Execute(item, options, 0, 0);
        }

        /// <summary>
        /// Exportiert die Datensätze einer Tabelle in eine andere Tabelle in der Reihenfolge, wie 
        /// diese aus der Datenquelle gelesen wird.
        /// </summary>
        /// <param name="item">Quelle Tabelle Ziel Tabelle.</param>
        /// <param name="options">Import Optionen.</param>
        /// <param name="batchSize">Batch Größe auf dem Ziel.</param>
        /// <param name="notifyAfter">Übertragene Datensätze Ereignis nach jedem angegebenen Datensätze.</param>
        public void Execute(DataTableImportItem item, DataTableImportOptions options, int batchSize, int notifyAfter)
        {
            if (item == null)
            {
                throw DataExceptionManager.ArgumentNull("item");
            }

            // Initialization happens before AdjustFields because AdjustFields reads schema
            // information from both devices.
            if (!_isInitialized)
            {
                Initialize();
            }
            // AdjustFields may overwrite item.SourceFields. The caller's item is changed, and
            // later runs with the same item keep the adjusted list.
            AdjustFields(item, options);

            // The handler is attached only for this run, so the outer event fires only when
            // notifyAfter is positive.
            if (notifyAfter > 0)
            {
                _tableImportProvider.RowsImported += new EventHandler<DataTableImportEventArgs>(_tableImportProvider_RowsImported);
            }
            // If this call throws, the detach below is skipped and the handler stays subscribed. A
            // later run with notifyAfter > 0 would then attach it a second time, raising each
            // event twice.
            _tableImportProvider.Execute(item, options, batchSize, notifyAfter);
            if (notifyAfter > 0)
            {
                // A new delegate for the same instance method compares equal, so this removes the
                // handler added above.
                _tableImportProvider.RowsImported -= new EventHandler<DataTableImportEventArgs>(_tableImportProvider_RowsImported);
            }
        }

        /// <summary>
        /// This forwards the provider's event so that subscribers see this object as the sender.
        /// </summary>
        private void _tableImportProvider_RowsImported(object sender, DataTableImportEventArgs e)
        {
            RaiseRowsImported(e);
        }

        /// <summary>
        /// Ereignis nach einer übertragen Anzahl an Datensätze.
        /// </summary>
        public event EventHandler<DataTableImportEventArgs> RowsImported;
        /// <summary>
        /// Null means no one is subscribed to RowsImported.
        /// </summary>
        private void RaiseRowsImported(DataTableImportEventArgs e)
        {
            if (RowsImported != null)
            {
                RowsImported(this, e);
            }
        }


        /// <summary>
        /// Devices passed to the constructor are used as they are. Only missing ones are created
        /// from settings and opened here.
        /// </summary>
        private void Initialize()
        {
            if (_sourceDevice == null)
            {
                _sourceDevice = OpenDevice(_sourceSettings, _sourceCredentials);
                _sourceDeviceInternalCreated = true;
            }
            if (_targetDevice == null)
            {
                _targetDevice = OpenDevice(_targetSettings, _targetCredentials);
                _targetDeviceInternalCreated = true;
            }
            // The provider factory is chosen by the target device, so the target's database system
            // decides how rows are written.
            _tableImportProvider = ProviderFactories.GetProviderFactory(_targetDevice).CreateDataTableImportProvider();
            _tableImportProvider.SourceDevice = _sourceDevice;
            _tableImportProvider.TargetDevice = _targetDevice;

            _isInitialized = true;
        }

        /// <summary>
        /// A device that fails to open is released before the error is passed on.
        /// </summary>
        private static IGenericDevice OpenDevice(DataSourceSettings settings, NamePasswordCredential credentials)
        {
            var device = new GenericDevice(settings, new DataConnectionSettings(), DeviceBehavior.None);
            try
            {
                device.Open(credentials);
            }
            catch
            {
                device.Dispose();
                throw;
            }
            return device;
        }


        private void AdjustFields(DataTableImportItem item, DataTableImportOptions options)
        {
            // If no field list is given, or if AdjustFields is set, the list is worked out here.
            // An explicit list without that flag is used as it stands.
            bool reorder = ((options & DataTableImportOptions.AdjustFields) == DataTableImportOptions.AdjustFields);
            if (item.SourceFields != null && !reorder)
                return;

            List<string> sourceList = new List<string>();

            // Alle ursprünglichen Felder
            ITableInfo baseTableInfo = _sourceDevice.SchemaInfoProvider.GetTableInfo(item.SourceTableName);

            if (item.SourceFields == null)
            {
                // Aus Tabelle lesen
                foreach (ColumnInfo columnInfo in baseTableInfo.Columns)
                {
                    // Row-version columns are left out because the database generates their values
                    // itself, so they cannot be copied into the target.
                    if (!columnInfo.IsRowVersion)
                    {
                        sourceList.Add(columnInfo.BaseColumnName);
                    }
                }
                // Without reordering, all source columns except row versions are used even if the
                // target lacks some of them.
                if (!reorder)
                {
                    SetSourceFields(item, sourceList);
                    return;
                }
            }
            else
            {
                // Von Item
                foreach (string sourceFieldName in item.SourceFields)
                {
                    ColumnInfo columnInfo = baseTableInfo.Columns.TryGetItem(sourceFieldName);
                    if (columnInfo == null)
                    {
                        // A requested field that is missing from the source table stops the import
                        // before any row is copied.
                        throw new ArgumentOutOfRangeException(sourceFieldName);
                    }

                    if (!columnInfo.IsRowVersion)
                    {
                        sourceList.Add(columnInfo.BaseColumnName);
                    }
                }
            }


            // Nur die zusammenpassenden hinzufügen. 
            // Destination ist master!
            ITableInfo destinationTableInfo = _targetDevice.SchemaInfoProvider.GetTableInfo(item.TargetTableName);
            List<string> destinationList = new List<string>();

            // Only columns that exist in the target are kept, in source order, and the name is
            // taken with the target's spelling. An empty result gives an empty field array.
            foreach (string sourceFieldName in sourceList)
            {
                if (destinationTableInfo.Columns.Contains(sourceFieldName))
                {
                    destinationList.Add(destinationTableInfo.Columns[sourceFieldName].Name);
                }
            }
            SetSourceFields(item, destinationList);

        }

        /// <summary>
        /// This replaces the item's field list with a new array. The list passed in is not stored
        /// on the item.
        /// </summary>
        private static void SetSourceFields(DataTableImportItem item, List<string> newFieldList)
        {
            string[] sourceFieldArray = new string[newFieldList.Count];
            newFieldList.CopyTo(sourceFieldArray);
            item.SourceFields = sourceFieldArray;
        }

        #region IDisposable Members


        /// <summary>
        /// Dispose-Pattern: Given Dispose pattern, we need first to declare a protected 
        /// virtual Dispose method
        /// </summary>
        /// <param name="disposing">disposing</param>
        protected virtual void Dispose(bool disposing)
        {

            // The _disposed flag makes repeated calls do nothing. The disposing argument is not
            // checked, so the same cleanup runs in either case.
            if (!_disposed)
            {
                // The provider is closed before the devices it uses are disposed.
                if (_tableImportProvider != null)
                {
                    _tableImportProvider.Close();
                }

                if (_sourceDeviceInternalCreated && _sourceDevice != null)
                {
                    _sourceDevice.Dispose();
                }

                if (_targetDeviceInternalCreated && _targetDevice != null)
                {
                    _targetDevice.Dispose();
                }

                _disposed = true;
            }

        }

        /// <summary>
        /// Dispose-Pattern: IDisposable usage
        /// </summary>
        public void Dispose()
        {
            // Dispose-Pattern: the call to the virtual method with a Boolean
            // - true only from IDisposable.Dispose
            // - false form a Finalize. 
            Dispose(true);
            // SuppressFinalize has no effect here, since this class declares no finalizer.
            GC.SuppressFinalize(this);
        }

        #endregion
    }
}
