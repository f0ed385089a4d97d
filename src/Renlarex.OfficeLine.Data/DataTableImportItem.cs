namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Import Objekt.
    /// </summary>
    public class DataTableImportItem
    {
        /// <summary>
        /// All fields are optional. A null SourceFields lets DataTableImport fill the list from the
        /// table schemas.
        /// </summary>
        private string _sourceTableName;
        private string _sourceClause;
        private string[] _sourceFields;
        private string _customSourceQuery;

        private string _targetTableName;

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImportItem"/> class.
        /// </summary>
        public DataTableImportItem()
        {
        }


        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImportItem"/> class.
        /// </summary>
        /// <param name="sourceTableName">Die zuvertwendene Tabelle für den Import.</param>
        /// <param name="targetTableName">Zeil Tabellen Name.</param>
        public DataTableImportItem(string sourceTableName, string targetTableName)
            : this(sourceTableName, targetTableName, null, null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImportItem"/> class.
        /// </summary>
        /// <param name="sourceTableName">Die zuvertwendene Tabelle für den Import.</param>
        /// <param name="targetTableName">Zeil Tabellen Name.</param>
        /// <param name="sourceClause">Filter für den Import (OHNE WHERE!).</param>
        public DataTableImportItem(string sourceTableName, string targetTableName, string sourceClause)
            : this(sourceTableName, targetTableName, sourceClause, null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataTableImportItem"/> class.
        /// </summary>
        /// <param name="sourceTableName">Die zuvertwendene Tabelle für den Import.</param>
        /// <param name="targetTableName">Zeil Tabellen Name.</param>
        /// <param name="sourceClause">Filter für den Import (OHNE WHERE!).</param>
        /// <param name="sourceFields">Die Feldnamen welche der Quelle entsprechen.</param>
        public DataTableImportItem(string sourceTableName, string targetTableName, string sourceClause, string[] sourceFields)
        {
            _sourceTableName = sourceTableName;
            _targetTableName = targetTableName;
            // The clause is a bare condition; the keyword WHERE is not part of it.
            _sourceClause = sourceClause;
            // The array is stored as given, not copied. DataTableImport may replace it during
            // AdjustFields.
            _sourceFields = sourceFields;
        }

        /// <summary>
        /// Die zuvertwendene Tabelle für den Import.
        /// </summary>
        public string SourceTableName
        {
            get { return _sourceTableName; }
            set { _sourceTableName = value; }
        }

        /// <summary>
        /// Die Bedingung für den Import (OHNE WHERE!).
        /// </summary>
        public string SourceClause
        {
            get { return _sourceClause; }
            set { _sourceClause = value; }
        }

        /// <summary>
        /// Die Feldnamen welche der Quelle entsprechen.
        /// </summary>
        public string[] SourceFields
        {
            // This list may be overwritten by DataTableImport.Execute, which stores the adjusted
            // list of matching columns here.
            get { return _sourceFields; }
            set { _sourceFields = value; }
        }


        /// <summary>
        /// SQL-Abfrage, welche zum Kopieren verwendet wird. Existiert diese nicht wird diese zur Laufzeit erzeugt.
        /// </summary>
        public string CustomSourceQuery
        {
            // Nothing in DataTableImport reads this property. Only the import provider receives
            // the item and can use it.
            get { return _customSourceQuery; }
            set { _customSourceQuery = value; }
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
