/*
 * Holds system values as string key/value pairs for one metric and emits them in two forms: as
 * rows of an OLMetricsSystem table added to or merged into a DataSet, and as a Metric element with
 * one Entry child per pair. Values come in through the indexer or through ReadXml, which also
 * restores the ID. Each instance gets a fresh ID, while the type GUID is shared by all instances.
 * The session ID stays empty until set, and WriteTable stamps rows with whatever session is set at
 * that moment, so SessionId must be assigned first.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Renlarex.Shared.Saip;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.OfficeLine.Saip.Metrics
{
    /// <summary>
    /// Klasse die Systemwerte wie CPU-Typ, BIOS-Version, Kernelversion usw. enthält.
    /// </summary>
    [Serializable]
    public sealed class SystemData : ISystemData
    {

        /// <summary>
        /// Shared by every instance; returned by both TypeGuid and Type, and written as the Type
        /// attribute and Type column.
        /// </summary>
        private static Guid _type = new Guid("98905048-269E-4D19-A151-46F59CA8C819");

        #region Constructors

        public SystemData()
        {
            // Each new instance gets its own ID; ReadXml may overwrite it with the ID stored in
            // the XML.
            this._id = Guid.NewGuid();
            this._sessionId = Guid.Empty;
            this._name = "Office Line Metric System Information";
            this._version = "1.0";

            _dict = new Dictionary<string, string>();
        }

        #endregion

        #region Type

        /// <summary>
        /// GUID für Typ SystemData ("98905048-269E-4D19-A151-46F59CA8C819").
        /// </summary>
        public static Guid TypeGuid
        {
            get { return _type; }
        }
        
        #endregion

        #region Propertys

        public Guid Id
        {
            get { return this._id; }
        }

        public Guid Type
        {
            get { return SystemData._type; }
        }

        public Guid SessionId
        {
            get { return this._sessionId; }
            set { this._sessionId = value; }
        }

        public string Name
        {
            get { return this._name; }
        }

        public string Version
        {
            get { return this._version; }
        }

        #endregion

        #region Methods

        public void Initialize()
        {
        }
        public void WriteTable(DataSet data)
        {
            // With no entries, nothing is added to the DataSet, not even an empty table.
            if (this._dict.Count == 0)
                return;

            DataTable dt = CreateDataTable();
            foreach (KeyValuePair<string, string> kvp in this._dict)
            {
                // Values follow the column order of CreateDataTable: a fresh LocalID per row, the
                // shared type, the current session, then key and value.
                dt.Rows.Add(Guid.NewGuid(), SystemData._type, this._sessionId, kvp.Key, kvp.Value);
            }

            // A table of the same name already in the DataSet receives these rows through Merge;
            // since the table defines no primary key, they are appended rather than matched.
            if (data.Tables.Contains(dt.TableName))
            {
                data.Merge(dt);
            }
            else
            {
                data.Tables.Add(dt);
            }

        }

        public string this[string id]
        {
            get
            {
                // A missing key yields null instead of throwing.
                if (this._dict.ContainsKey(id))
                    return this._dict[id];

                return null;
            }

            set
            {
                // Assigning to an existing key overwrites its value, so the indexer never fails on
                // a duplicate key.
                if (this._dict.ContainsKey(id))
                    this._dict[id] = value;

                else
                    this._dict.Add(id, value);
            }

        }

        public XmlSchema GetSchema()
        {
            return null;
        }

        /// <summary>
        /// Einlesen der Daten aus XML.
        /// </summary>
        /// <param name="reader">XmlReader</param>
        public void ReadXml(XmlReader reader)
        {
            // The ID is taken only when the reader is already on a Metric element with attributes;
            // otherwise the current ID is kept.
            if ((reader.Name == "Metric") && reader.HasAttributes)
            {
                this._id = new Guid(reader.GetAttribute("ID"));
            }

            // Reads node by node until the reader ends; each Entry with attributes adds its pair,
            // and a key already present makes Dictionary.Add throw.
            while (reader.Read())
            {
                if (reader.Name == "Entry" & reader.HasAttributes)
                    this._dict.Add(reader.GetAttribute("Key"), reader.GetAttribute("Value"));

            }
        }

        /// <summary>
        /// Schreiben der Daten als Xml.
        /// </summary>
        /// <param name="writer">XmlWriter</param>
        public void WriteXml(XmlWriter writer)
        {
            // An empty instance writes no Metric element at all, so its ID and type are not
            // written either.
            if (this._dict.Count == 0)
                return;

            writer.WriteStartElement("Metric");
            writer.WriteAttributeString("ID", this.Id.ToString());
            writer.WriteAttributeString("Type", this.Type.ToString());

            foreach (KeyValuePair<string, string> kvp in this._dict)
            {
                writer.WriteStartElement("Entry");
                writer.WriteAttributeString("Key", kvp.Key);
                writer.WriteAttributeString("Value", kvp.Value);
                writer.WriteEndElement();
            }

            writer.WriteEndElement();
        }

        public void Dispose()
        {
            // Clears and drops the entries; afterwards Contains returns false for every key.
            this._dict.Clear();
            this._dict = null;

            GC.SuppressFinalize(this);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Erstellen der Tabelle für mögliche Ablage in die Datenbank.
        /// </summary>
        /// <returns>DataTable OLMetricsSystem zur Ablage im DataSet (Cache).</returns>
        private DataTable CreateDataTable()
        {
            // This table name is what WriteTable checks to choose between merging and adding.
            DataTable dt = new DataTable("OLMetricsSystem");

            dt.Columns.Add(new DataColumn("LocalID", typeof(Guid)));
            dt.Columns.Add(new DataColumn("Type", typeof(Guid)));
            dt.Columns.Add(new DataColumn("Session", typeof(Guid)));
            dt.Columns.Add(new DataColumn("DataKey", typeof(string)));
            dt.Columns.Add(new DataColumn("DataValue", typeof(string)));

            return dt;
        }

        #endregion

        public bool Contains(string key)
        {
            // Covers the state after Dispose, when the dictionary has been set to null.
            if (this._dict == null)
                return false;

            return this._dict.ContainsKey(key);
        }

        #region Private Fields

        private Guid _id;
        private Guid _sessionId;
        private string _name;
        private string _version;

        private Dictionary<string, string> _dict;

        #endregion

    }
}
