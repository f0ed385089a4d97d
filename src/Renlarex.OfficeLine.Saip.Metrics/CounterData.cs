/*
 * Counts how often each string identifier is reported and exports the counts as rows of a DataSet
 * table or as XML elements. IdToCount adds one to an identifier's count, SetIdWithCount overwrites
 * it, and both pass through private helpers that update the shared dictionary under one lock.
 * WriteTable and WriteXml read that dictionary without taking the lock and produce nothing while
 * it is empty. ReadXml fills the same dictionary from Entry elements. Dispose clears the
 * dictionary and sets it to null, so any later member that touches it throws a
 * NullReferenceException.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using System.Xml.Serialization;
using System.Data;

using Renlarex.Shared.Saip;
using System.Xml.Schema;

namespace Renlarex.OfficeLine.Saip.Metrics
{
    [Serializable]
    public sealed class CounterData : ICounterData
    {
        #region Constructor

        public CounterData()
        {
            // Each instance gets a new identifier, which WriteXml emits as the ID attribute; the
            // session stays empty until a caller sets SessionId.
            _id = Guid.NewGuid();
            _sessionId = Guid.Empty;
            _name = "Office Line Metric ID-Counter";
            _version = "1.0";

            _dict = new Dictionary<string, uint>();
            _lockObject = new object();
        }

        #endregion

        #region Private Variables

        private Guid _id;
        private Guid _sessionId;
        private string _name;
        private string _version;
        private Dictionary<string, uint> _dict;
        private object _lockObject;

        /// <summary>
        /// A single static value shared by every instance; it is written to the Type column and
        /// Type attribute.
        /// </summary>
        private static Guid _type = new Guid("E07C6FBE-F764-4803-8DB0-571863D0AC6B");

        #endregion

        #region Public Properties

        public static Guid TypeGuid
        {
            get { return _type; }
        }

        public Guid Id
        {
            get { return _id; }
        }

        public Guid Type
        {
            get { return _type; }
        }

        public Guid SessionId
        {
            get { return _sessionId; }
            set { _sessionId = value; }
        }

        public string Name
        {
            get { return _name; }
        }

        public string Version
        {
            get { return _version; }
        }

        #endregion

        #region IMetricBase Members

        public void Initialize()
        {
        }

        public void WriteTable(DataSet data)
        {
            // An empty counter adds no table, so the DataSet may lack an OLMetricCounter table
            // afterwards.
            if (_dict.Count == 0)
            {
                return;
            }

            // Each row gets a fresh LocalID, so writing the same counter twice yields distinct
            // rows for the same keys.
            DataTable dt = CreateDataTable();
            foreach (KeyValuePair<string, uint> item in _dict)
            {
                dt.Rows.Add(new object[] 
                             { 
                                 Guid.NewGuid(), 
                                 _type, 
                                 this._sessionId, 
                                 item.Key, 
                                 item.Value 
                             });
            }

            // A table of the same name may already exist, for example from another counter, so
            // rows are merged into it rather than added as a second table.
            if (data.Tables.Contains(dt.TableName))
            {
                data.Merge(dt);
            }
            else
            {
                data.Tables.Add(dt);
            }
        }

        #endregion

        #region ICounterData Members

        public string IdToCount
        {
            set
            {
                // Null or empty identifiers are ignored and never counted.
                if (!string.IsNullOrEmpty(value))
                {
                    WriteToDictionary(value);
                }
                
            }
        }

        public Dictionary<string, uint> Metrics
        {
            // Returns the internal dictionary itself, not a copy, so changes made through it
            // bypass the lock.
            get { return _dict; }
        }

        /// <summary>
        /// Replaces any existing count: after counting "a" three times, SetIdWithCount("a", 1)
        /// leaves "a" at 1.
        /// </summary>
        public void SetIdWithCount(string id, uint count)
        {
            if (!string.IsNullOrEmpty(id))
            {
                WriteToDictionary(id, count);
            }
        }

        #endregion

        #region IXmlSerializable Members

        public XmlSchema GetSchema()
        {
            return null;
        }

        public void ReadXml(XmlReader reader)
        {
            // The ID attribute is read only when the reader starts on the Metric element;
            // otherwise the constructor's new identifier stays.
            if (reader.Name == "Metric" && reader.HasAttributes)
            {
                _id = new Guid(reader.GetAttribute("ID"));
            }

            // Reads until the reader is exhausted, taking every Entry element that follows.
            while (reader.Read())
            {
                if ((reader.Name == "Entry") && reader.HasAttributes)
                {
                    // Add throws if a key already exists, including a key counted before ReadXml,
                    // and uint.Parse throws on a missing or non-numeric Value.
                    _dict.Add(reader.GetAttribute("Key"), uint.Parse(reader.GetAttribute("Value")));
                }
            }
        }

        public void WriteXml(XmlWriter writer)
        {
            // An empty counter writes no Metric element at all.
            if (_dict.Count == 0)
            {
                return;
            }

            writer.WriteStartElement("Metric");
            writer.WriteAttributeString("ID", _id.ToString());
            writer.WriteAttributeString("Type", _type.ToString());

            foreach (KeyValuePair<string, uint> item in _dict)
            {
                writer.WriteStartElement("Entry");
                writer.WriteAttributeString("Key", item.Key);
                writer.WriteAttributeString("Value", item.Value.ToString());
                writer.WriteEndElement();
            }

            writer.WriteEndElement();
        }

        #endregion

        #region IDisposable Members

        public void Dispose()
        {
            _dict.Clear();
            _dict = null;

            GC.SuppressFinalize(this);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Adds one to an existing count or starts a new identifier at 1; the lock covers the
        /// lookup, the increment and the add.
        /// </summary>
        private void WriteToDictionary(string id)
        {
            lock (_lockObject)
            {
                if (_dict.ContainsKey(id))
                {
                    _dict[id]++;
                }
                else
                {
                    _dict.Add(id, 1);
                }
            }
        }

        /// <summary>
        /// Same locking pattern as the single-argument overload, but assigns the given count
        /// instead of incrementing.
        /// </summary>
        private void WriteToDictionary(string id, uint count)
        {
            lock (_lockObject)
            {
                if (_dict.ContainsKey(id))
                {
                    _dict[id] = count;
                }
                else
                {
                    _dict.Add(id, count);
                }
            }
        }

        /// <summary>
        /// Columns match the row layout built in WriteTable: local row id, type, session, key and
        /// count.
        /// </summary>
        private DataTable CreateDataTable()
        {
            DataTable dt = new DataTable("OLMetricCounter");
            dt.Columns.Add(new DataColumn("LocalID", typeof(Guid)));
            dt.Columns.Add(new DataColumn("Type", typeof(Guid)));
            dt.Columns.Add(new DataColumn("Session", typeof(Guid)));
            dt.Columns.Add(new DataColumn("DataKey", typeof(string)));
            dt.Columns.Add(new DataColumn("DataValue", typeof(uint)));
            return dt;
        }

        #endregion
    }
}
