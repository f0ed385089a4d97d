using Renlarex.Core.Tools;
using System;
using System.Globalization;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Liesst Werte unabhängig vom Datenbank-System aus einer Tabelle aus.
    /// </summary>
    public class GenericDataLookup : IDataLookup
    {
        /// <summary>
        /// Every query this class issues runs through this connection, and each call opens and
        /// disposes its own reader. The class holds no other state between calls.
        /// </summary>
        private IGenericConnection _genericConnection;

        /// <summary>
        /// Initializes a new instance of the <see cref="GenericDataLookup"/> class.
        /// </summary>
        /// <param name="genericConnection">Die für den Zugriff auf die Datenbank zuständige IGenericConnection.</param>
        public GenericDataLookup(IGenericConnection genericConnection)
        {
            // The argument is not checked for null here. A null connection only fails on the first
            // lookup, when ExecuteReader or Device is used.
            _genericConnection = genericConnection;
        }

        #region IDataLookup members

        #region Generic

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der Wert von defaultValue zurückgegeben.</returns>
        public object GetValue(string column, string tableName, string whereClause, object defaultValue)
        {
            // Passing true limits the query to TOP 1, so when several rows match, the row that
            // comes back first is the one used. Without an ORDER BY in the filter, the database
            // chooses which row that is.
            object value = ReadValue(column, tableName, whereClause, true);

            // Only "no row returned" produces null here. A row whose column holds a database NULL
            // comes back as whatever the reader yields for it, so the default is not used in that
            // case.
            return (value == null) ? defaultValue : value;
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird null zurück geggeben.</returns>
        public object GetValue(string column, string tableName, string whereClause)
        {
            // A null default means a missing row and a found value cannot be told apart by the
            // caller unless the value itself is never null.
            return GetValue(column, tableName, whereClause, null);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird null zurück geggeben.</returns>
        public object GetValue(string column, string tableName)
        {
            // A null filter is treated like an empty one. ReadValue adds no WHERE keyword, so this
            // reads the first row of the whole table.
            return GetValue(column, tableName, null, null);
        }

        #endregion Generic

        #region GetString

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in eine Zeichenfolge um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in eine Zeichenfolge umgewandelt.</returns>
        public string GetString(string column, string tableName, string whereClause, string defaultValue)
        {
            // This uses the same TOP 1 read as GetValue. The conversion below runs only when a row
            // was actually returned.
            object value = ReadValue(column, tableName, whereClause, true);

            // The default is returned unconverted. A database NULL from an existing row still goes
            // through ConversionHelper.ToString, so what it produces for that input decides the
            // result.
            return (value == null) ? defaultValue : ConversionHelper.ToString(value);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in eine Zeichenfolge um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird String.Empty zurück geggeben.
        /// Der Rückgabewert wird in eine Zeichenfolge umgewandelt.</returns>
        public string GetString(string column, string tableName, string whereClause)
        {
            // String.Empty, not null, is the fallback here. Callers therefore cannot use null to
            // detect a missing row through this overload.
            return GetString(column, tableName, whereClause, String.Empty);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in eine Zeichenfolge um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird String.Empty zurück geggeben.
        /// Der Rückgabewert ist in eine Zeichenfolge umgewandelt.</returns>
        public string GetString(string column, string tableName)
        {
            return GetString(column, tableName, null, String.Empty);
        }

        #endregion GetString

        #region GetInt

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in eine 16 Bit-Ganzzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der 
        /// Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in eine 16 Bit-Ganzzahl umgewandelt.</returns>
        public short GetInt16(string column, string tableName, string whereClause, short defaultValue)
        {
            // The value read is converted to a 16-bit integer only if a row exists. Whether an
            // out-of-range value overflows or throws depends on ConversionHelper.ToInt16.
            object value = ReadValue(column, tableName, whereClause, true);

            // A found value of 0 and a missing row both yield 0 when the default is 0, so the two
            // cases look the same to the caller.
            return (value == null) ? defaultValue : ConversionHelper.ToInt16(value);
        }


        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in eine 16 Bit-Ganzzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in eine 16 Bit-Ganzzahl umgewandelt.</returns>
        public short GetInt16(string column, string tableName, string whereClause)
        {
            return GetInt16(column, tableName, whereClause, 0);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in eine 16 Bit-Ganzzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in eine 16 Bit-Ganzzahl umgewandelt.</returns>
        public short GetInt16(string column, string tableName)
        {
            return GetInt16(column, tableName, null, 0);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in eine 32 Bit-Ganzzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der Wert von 
        /// defaultValue zurückgegeben.
        /// Der Rückgabewert wird in eine 32 Bit-Ganzzahl umgewandelt.</returns>
        public int GetInt32(string column, string tableName, string whereClause, int defaultValue)
        {
            // The read and fallback rules are the same as in GetInt16: TOP 1 read, default only
            // when no row is returned.
            object value = ReadValue(column, tableName, whereClause, true);

            return (value == null) ? defaultValue : ConversionHelper.ToInt32(value);
        }


        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in eine 32 Bit-Ganzzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in eine 32 Bit-Ganzzahl umgewandelt.</returns>
        public int GetInt32(string column, string tableName, string whereClause)
        {
            return GetInt32(column, tableName, whereClause, 0);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in eine 32 Bit-Ganzzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in eine 32 Bit-Ganzzahl umgewandelt.</returns>
        public int GetInt32(string column, string tableName)
        {
            return GetInt32(column, tableName, null, 0);
        }

        #endregion GetInt

        #region GetDecimal

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Fixkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der 
        /// Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in eine Fixkommazahl umgewandelt.</returns>
        public FixDigitsNumber GetFixDigitsNumber(string column, string tableName, string whereClause, FixDigitsNumber defaultValue)
        {
            // A missing row yields the given default unchanged. A present value is converted by
            // ConversionHelper.ToFixDigitsNumber.
            object value = ReadValue(column, tableName, whereClause, true);

            return (value == null) ? defaultValue : ConversionHelper.ToFixDigitsNumber(value);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in eine Fixkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in eine Fixkommazahl umgewandelt.</returns>
        public FixDigitsNumber GetFixDigitsNumber(string column, string tableName, string whereClause)
        {
            // The decimal literal 0m is passed where a FixDigitsNumber is expected. This compiles
            // only because FixDigitsNumber accepts an implicit conversion from decimal.
            return GetFixDigitsNumber(column, tableName, whereClause, 0m);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in eine Fixkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in eine Fixkommazahl umgewandelt.</returns>
        public FixDigitsNumber GetFixDigitsNumber(string column, string tableName)
        {
            return GetFixDigitsNumber(column, tableName, null, 0m);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Dezimalzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der 
        /// Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in eine Dezimalzahl umgewandelt.</returns>
        public decimal GetDecimal(string column, string tableName, string whereClause, decimal defaultValue)
        {
            // Same pattern as the other typed getters: TOP 1 read, default when no row is
            // returned, conversion otherwise.
            object value = ReadValue(column, tableName, whereClause, true);

            return (value == null) ? defaultValue : ConversionHelper.ToDecimal(value);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Dezimalzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in einer Dezimalzahl umgewandelt.</returns>
        public decimal GetDecimal(string column, string tableName, string whereClause)
        {
            return GetDecimal(column, tableName, whereClause, 0m);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in ein Dezimalzahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0 zurück geggeben.
        /// Der Rückgabewert ist in eine Dezimalzahl umgewandelt.</returns>
        public decimal GetDecimal(string column, string tableName)
        {
            return GetDecimal(column, tableName, null, 0m);
        }

        #endregion GetDecimal

        #region GetSingle

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Gleitkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der 
        /// Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in eine Gleitkommazahl umgewandelt.</returns>
        public float GetSingle(string column, string tableName, string whereClause, float defaultValue)
        {
            // Same pattern: the default only when no row is returned; otherwise the value is
            // converted with ConversionHelper.ToSingle.
            object value = ReadValue(column, tableName, whereClause, true);

            return (value == null) ? defaultValue : ConversionHelper.ToSingle(value);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Gleitkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0,0F zurück geggeben.
        /// Der Rückgabewert ist in einer Gleitkommazahl umgewandelt.</returns>
        public float GetSingle(string column, string tableName, string whereClause)
        {
            return GetSingle(column, tableName, whereClause, 0.0F);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in ein Gleitkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0,0F zurück geggeben.
        /// Der Rückgabewert ist in eine Gleitkommazahl umgewandelt.</returns>
        public float GetSingle(string column, string tableName)
        {
            return GetSingle(column, tableName, null, 0.0F);
        }

        #endregion GetSingle

        #region GetDouble

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Gleitkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der 
        /// Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in eine Gleitkommazahl umgewandelt.</returns>
        public double GetDouble(string column, string tableName, string whereClause, double defaultValue)
        {
            object value = ReadValue(column, tableName, whereClause, true);

            return (value == null) ? defaultValue : ConversionHelper.ToDouble(value);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Gleitkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0,0 zurück geggeben.
        /// Der Rückgabewert ist in einer Gleitkommazahl umgewandelt.</returns>
        public double GetDouble(string column, string tableName, string whereClause)
        {
            return GetDouble(column, tableName, whereClause, 0.0);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in ein Gleitkommazahl um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird 0,0 zurück geggeben.
        /// Der Rückgabewert ist in eine Gleitkommazahl umgewandelt.</returns>
        public double GetDouble(string column, string tableName)
        {
            return GetDouble(column, tableName, null, 0.0);
        }

        #endregion GetDouble

        #region GetBoolean

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Wahrheitswert um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der 
        /// Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in einen Wahrheitswert umgewandelt.</returns>
        public bool GetBoolean(string column, string tableName, string whereClause, bool defaultValue)
        {
            // A missing row returns the default, false in the shorter overloads. So "no row" and
            // "stored false" give the same answer there.
            object value = ReadValue(column, tableName, whereClause, true);

            return (value == null) ? defaultValue : ConversionHelper.ToBoolean(value);
        }


        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Wahrheitswert um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird false zurück geggeben.
        /// Der Rückgabewert ist in einen Wahrheitswert umgewandelt.</returns>
        public bool GetBoolean(string column, string tableName, string whereClause)
        {
            return GetBoolean(column, tableName, whereClause, false);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in einen Wahrheitswert um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird false zurück geggeben.
        /// Der Rückgabewert ist in einen Wahrheitswert umgewandelt.</returns>
        public bool GetBoolean(string column, string tableName)
        {
            return GetBoolean(column, tableName, null, false);
        }

        #endregion GetBoolean

        #region GetDateTime

        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Datum um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <param name="defaultValue">Ein Standardwert der zurück gegegeben wird sollten keine Treffer
        /// die den Filter entsprechen vorhanden sein.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird der 
        /// Wert von defaultValue zurückgegeben.
        /// Der Rückgabewert wird in ein Datum umgewandelt.</returns>
        public DateTime GetDateTime(string column, string tableName, string whereClause, DateTime defaultValue)
        {
            // A missing row yields the default. The shorter overloads use DateTimeHelper.NullDate
            // as that default, so callers should compare against it rather than DateTime.MinValue.
            object value = ReadValue(column, tableName, whereClause, true);

            return (value == null) ? defaultValue : ConversionHelper.ToDateTime(value);
        }


        /// <summary>
        /// Liest einen Wert aus der angegebenen Tabele mit optionaler Filterung und angegebenem Spaltennamen aus und
        /// wandelt diesen in ein Datum um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <param name="whereClause">Ein SQL-konformer Filter für die Tabelle.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird das Nulldatum zurück geggeben.
        /// Der Rückgabewert ist in einen Datum umgewandelt.</returns>
        public DateTime GetDateTime(string column, string tableName, string whereClause)
        {
            return GetDateTime(column, tableName, whereClause, DateTimeHelper.NullDate);
        }

        /// <summary>
        /// Liest einen Wert aus der angegebenen Spalte einer Tabele aus und
        /// wandelt diesen in einen Datum um.
        /// </summary>
        /// <param name="column">Ein gültiger Spaltenname aus dem angegebenen Table</param>
        /// <param name="tableName">Der Name der Tabelle aus dem ein Wert gelesen werden soll.</param>
        /// <returns>Erster Wert, der die Filterung entspricht. Falls nicht gefunden wird das Nulldatum zurück geggeben.
        /// Der Rückgabewert ist in einen Datum umgewandelt.</returns>
        public DateTime GetDateTime(string column, string tableName)
        {
            return GetDateTime(column, tableName, null, DateTimeHelper.NullDate);
        }

        #endregion GetDateTime

        #region Counts

        /// <summary>
        /// Anzahl in einer Tabelle
        /// </summary>
        /// <param name="tableName">Tabellenname</param>
        /// <returns>Anzahl der Zeilen in Tabelle</returns>
        public int RowCount(string tableName)
        {
            // String.Empty and null behave the same in ReadValue: both produce a query without a
            // WHERE clause.
            return RowCount(tableName, String.Empty);
        }

        /// <summary>
        /// Anzahl in einer Tabelle gemäß der übergeben Bedingung
        /// </summary>
        /// <param name="tableName">Tabellename</param>
        /// <param name="whereClause">Bedingung</param>
        /// <returns>Anzahl der Zeilen, die der Bedingung entsprechen</returns>
        public int RowCount(string tableName, string whereClause)
        {
            // TOP is switched off because an aggregate always returns exactly one row, even for an
            // empty table. So the count is 0, never a missing value.
            return ConversionHelper.ToInt32(ReadValue("Count(*) AS Anzahl", tableName, whereClause, false));
        }

        /// <summary>
        /// Prüft, ob ein bestimmter Wert bereits vergeben/vorhanden ist.
        /// </summary>
        /// <param name="column">Spalte</param>
        /// <param name="tableName">Tabelle</param>
        /// <returns>true, wenn ein Wert vorhanden ist.</returns>
        public bool RowExists(string column, string tableName)
        {
            // An empty filter makes this ask whether the table has any row at all. The column
            // still goes to the query provider unchanged.
            return RowExists(column, tableName, string.Empty);
        }

        /// <summary>
        /// Prüft, ob ein bestimmter Wert bereits vergeben/vorhanden ist.
        /// </summary>
        /// <param name="column">Spalte</param>
        /// <param name="tableName">Tabelle</param>
        /// <param name="whereClause">Bedingung</param>
        /// <returns>true, wenn ein Wert vorhanden ist.</returns>
        public bool RowExists(string column, string tableName, string whereClause)
        {
            // Callers pass the bare condition. The keyword is prefixed here, so a filter that
            // already starts with WHERE would produce "WHERE WHERE".
            if (!String.IsNullOrEmpty(whereClause))
            {
                whereClause = "WHERE " + whereClause;
            }
            // Datenbankabhängiger Zugriff
            string commandText = _genericConnection.Device.QueryProvider.CreateRowExistQuery(column, tableName, whereClause);
            using (IGenericReader reader = _genericConnection.ExecuteReader(commandText))
            {
                // HasRows answers the question without calling Read(). The reader is disposed
                // right after, whatever the result.
                return reader.HasRows;
            }
        }

        #endregion Counts

        #region Math

        /// <summary>
        /// Summenfunktion in einer Tabelle für die angegebene Spalte
        /// </summary>
        /// <param name="column">Spaltenname</param>
        /// <param name="tableName">Tabellenname</param>
        /// <returns>Summe der Angegebenen Spalte.</returns>
        public decimal Sum(string column, string tableName)
        {
            // With no filter, this sums the column over the whole table.
            return Sum(column, tableName, String.Empty);
        }

        /// <summary>
        /// Summenfunktion in einer Tabelle für die angegebene Spalte
        /// </summary>
        /// <param name="column">Spaltenname</param>
        /// <param name="tableName">Tabellenname</param>
        /// <param name="whereClause">Bedingung</param>
        /// <returns>Summe der Angegebenen Spalte.</returns>
        public decimal Sum(string column, string tableName, string whereClause)
        {
            // The column text is inserted into Sum() unchanged, so expressions also work. With no
            // matching rows, SQL SUM yields NULL rather than 0, and the result then depends on how
            // ConversionHelper.ToDecimal handles that.
            return ConversionHelper.ToDecimal(ReadValue(String.Format(CultureInfo.InvariantCulture,"Sum({0})", column), tableName, whereClause, false));
        }

        /// <summary>
        /// Maxfunktion in einer Tabelle für die angegebene Spalte
        /// </summary>
        /// <param name="column">Spaltenname</param>
        /// <param name="tableName">Tabellenname</param>
        /// <returns>Maximum der Angegebenen Spalte.</returns>
        public decimal Max(string column, string tableName)
        {
            // With no filter, this takes the maximum over the whole table.
            return Max(column, tableName, String.Empty);
        }

        /// <summary>
        /// Maxfunktion in einer Tabelle für die angegebene Spalte
        /// </summary>
        /// <param name="column">Spaltenname</param>
        /// <param name="tableName">Tabellenname</param>
        /// <param name="whereClause">Bedingung</param>
        /// <returns>Maximum der Angegebenen Spalte.</returns>
        public decimal Max(string column, string tableName, string whereClause)
        {
            // Like Sum, MAX over zero rows yields NULL. The decimal result then depends on how
            // ConversionHelper.ToDecimal converts it.
            return ConversionHelper.ToDecimal(ReadValue(String.Format(CultureInfo.InvariantCulture, "Max({0})", column), tableName, whereClause, false));
        }

        #endregion Math

        #endregion IDataLookup members

        #region internal methods

        /// <summary>
        /// This builds the SELECT by plain string formatting. Column, table and filter are inserted
        /// verbatim, so they must already be valid SQL for the target database.
        /// </summary>
        private object ReadValue(string column, string tableName, string whereClause, bool useTopClause)
        {
            // A null or empty filter leaves the last placeholder empty. The query then ends with a
            // trailing space, which is harmless.
            if (!String.IsNullOrEmpty(whereClause))
            {
                whereClause = "WHERE " + whereClause;
            }
            // Example: column "Name", table "Kunden", filter "Nr = 5" with TOP gives "SELECT TOP 1
            // Name FROM Kunden WHERE Nr = 5". The TOP syntax is written directly here rather than
            // taken from the query provider.
            string commandText = String.Format(CultureInfo.InvariantCulture, "SELECT {0}{1} FROM {2} {3}", (useTopClause) ? "TOP 1 " : String.Empty, column, tableName, whereClause);

            // SingleResult tells the reader that only the first result set is needed.
            using (IGenericReader reader = _genericConnection.ExecuteReader(commandText, GenericReaderBehaviour.SingleResult))
            {
                // Only the first column of the first row is returned. null means that no row was
                // returned.
                return (reader.Read()) ? reader.GetValue(0) : null;
            }
        }

        #endregion internal methods
    }
}
