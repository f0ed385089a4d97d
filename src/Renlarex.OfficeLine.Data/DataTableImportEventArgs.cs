using System;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Importereignisparameter.
    /// </summary>
    public class DataTableImportEventArgs : EventArgs
    {
        /// <summary>
        /// RowCount is the value the import provider reports when it raises the event. The settable
        /// properties let a handler change the values.
        /// </summary>
        private int _rowCount;
        private string _targetTableName;

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImportEventArgs"/> class.
        /// </summary>
        public DataTableImportEventArgs()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImportEventArgs"/> class.
        /// </summary>
        /// <param name="rowCount">Anzahl der übertragenen Datensätze.</param>
        /// <param name="targetTableName">Name der Zieltabelle.</param>
        public DataTableImportEventArgs(int rowCount, string targetTableName)
        {
            _rowCount = rowCount;
            _targetTableName = targetTableName;
        }

        /// <summary>
        /// Anzahl der übertragenen Datensätze.
        /// </summary>
        public int RowCount
        {
            get { return _rowCount; }
            set { _rowCount = value; }
        }

        /// <summary>
        /// Name der Zieltabelle.
        /// </summary>
        public string TargetTableName
        {
            get { return _targetTableName; }
            set { _targetTableName = value; }
        }
    }
}
