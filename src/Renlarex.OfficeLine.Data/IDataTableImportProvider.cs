/*
 * Execute imports a table item from SourceDevice into TargetDevice, using import options, a batch
 * size and a notify interval. RowsImported is the import's event.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    public interface IDataTableImportProvider
    {
        IGenericDevice SourceDevice { get; set; }
        IGenericDevice TargetDevice { get; set; }
        void Execute(DataTableImportItem item, DataTableImportOptions options, int batchSize, int notifyAfter);
        void Close();

        event EventHandler<DataTableImportEventArgs> RowsImported;
    }
}
