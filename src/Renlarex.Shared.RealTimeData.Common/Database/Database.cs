/*
 * Data containers for a query-validation exchange. ValidateQuery pairs a request, which holds a
 * name, a statement, a ReadContent flag and named parameters, with a response that holds columns,
 * clause strings, TOP and DISTINCT settings, a message, optional content bytes and a validation
 * state. Every value is stored under a key equal to its property name, and object values are
 * stored as named children. Both request and response copy their Name into KeyValue, so the name
 * also serves as the container key. TableInfoCollection is a set of TableInfo items.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
    /// <summary>
    /// Set of TableInfo items whose ToString reports the count.
    /// </summary>
    [Serializable]
    public class TableInfoCollection : DataContainerSet<TableInfo>
    {
        public TableInfoCollection()
        {
        }

        public TableInfoCollection(IDataContainerElement element)
            : base(element)
        {
        }

        public override string ToString()
        {
            return string.Format("TableInfoCollection: Count={0}", Count);
        }
    }

    /// <summary>
    /// Request and response are read without a factory, so either one can be null until it is
    /// assigned.
    /// </summary>
    [Serializable]
    public class ValidateQuery : DataContainer
    {
        public ValidateQuery() { }

        public ValidateQuery(IDataContainerElement container)
            : base(container) { }

        public ValidateQueryRequest request
        {
            get
            {
                return GetChild<ValidateQueryRequest>("request");
            }
            set
            {
                SetChild(value, "request");
            }
        }

        public ValidateQueryResponse response
        {
            get
            {
                return GetChild<ValidateQueryResponse>("response");
            }
            set
            {
                SetChild(value, "response");
            }
        }
    }

    [Serializable]
    public class ValidateQueryRequest : DataContainer
    {
        public ValidateQueryRequest() { }

        public ValidateQueryRequest(IDataContainerElement container)
            : base(container) { }


        public string Name
        {
            get
            {
                return GetValue<string>("Name");
            }
            set
            {
                // Writes the stored value first and then KeyValue, so the name and the container
                // key stay equal whenever Name is set through this property.
                this["Name"] = value;
                this.KeyValue = value;
            }
        }

        public string Statement
        {
            get
            {
                return GetValue<string>("Statement");
            }
            set
            {
                this["Statement"] = value;
            }
        }

        public bool ReadContent
        {
            get
            {
                return GetValue<bool>("ReadContent");
            }
            set
            {
                this["ReadContent"] = value;
            }
        }

        /// <summary>
        /// Created on first read when absent, so callers can add parameters without assigning a
        /// collection first.
        /// </summary>
        public NamedParameters NamedParameters
        {
            get
            {
                return GetChild("NamedParameters", () => new NamedParameters());
            }
            set
            {
                SetChild(value, "NamedParameters");
            }
        }
    }

    [Serializable]
    public class ValidateQueryResponse : DataContainer
    {
        public ValidateQueryResponse() { }

        public ValidateQueryResponse(IDataContainerElement container)
            : base(container) { }


        public string Name
        {
            get
            {
                return GetValue<string>("Name");
            }
            set
            {
                // Same pairing as the request: the name is also written to KeyValue.
                this["Name"] = value;
                this.KeyValue = value;
            }
        }

        public ColumnInfoCollection Columns
        {
            get
            {
                // Created on first read when absent, so the collection is never null through this
                // getter.
                return GetChild("Columns", () => new ColumnInfoCollection());
            }
            set
            {
                SetChild(value, "Columns");
            }
        }


        /// <summary>
        /// Goes through the Columns getter, so the first call creates the collection if none is
        /// stored.
        /// </summary>
        public void AddColumn(ColumnInfo columnInfo)
        {
            this.Columns.Add(columnInfo);
        }

        public string FromClause
        {
            get
            {
                return GetValue<string>("FromClause");
            }
            set
            {
                this["FromClause"] = value;
            }
        }

        public string WhereClause
        {
            get
            {
                return GetValue<string>("WhereClause");
            }
            set
            {
                this["WhereClause"] = value;
            }
        }

        public string HavingClause
        {
            get
            {
                return GetValue<string>("HavingClause");
            }
            set
            {
                this["HavingClause"] = value;
            }
        }

        public string GroupByClause
        {
            get
            {
                return GetValue<string>("GroupByClause");
            }
            set
            {
                this["GroupByClause"] = value;
            }
        }

        public string OrderByClause
        {
            get
            {
                return GetValue<string>("OrderByClause");
            }
            set
            {
                this["OrderByClause"] = value;
            }
        }

        /// <summary>
        /// HasTop, HasTopPercent and TopValue are stored as three separate values, and nothing in
        /// this class keeps them consistent with each other.
        /// </summary>
        public bool HasTop
        {
            get
            {
                return GetValue<bool>("HasTop");
            }
            set
            {
                this["HasTop"] = value;
            }
        }

        public bool HasTopPercent
        {
            get
            {
                return GetValue<bool>("HasTopPercent");
            }
            set
            {
                this["HasTopPercent"] = value;
            }
        }

        public int TopValue
        {
            get
            {
                return GetValue<int>("TopValue");
            }
            set
            {
                this["TopValue"] = value;
            }
        }

        public bool HasDistinct
        {
            get
            {
                return GetValue<bool>("HasDistinct");
            }
            set
            {
                this["HasDistinct"] = value;
            }
        }

        /// <summary>
        /// The stored key is the literal string used in this getter and setter, so renaming the
        /// property without changing that string keeps the old stored name.
        /// </summary>
        public string ExprssionTree
        {
            get
            {
                return GetValue<string>("ExprssionTree");
            }
            set
            {
                this["ExprssionTree"] = value;
            }
        }

        public string Message
        {
            get
            {
                return GetValue<string>("Message");
            }
            set
            {
                this["Message"] = value;
            }
        }

        public byte[] Content
        {
            get
            {
                return GetValue<byte[]>("Content");
            }
            set
            {
                this["Content"] = value;
            }
        }

        /// <summary>
        /// The state is stored as a plain value with no check against Message or the other response
        /// fields.
        /// </summary>
        public ValidationStateEnum ValidationState
        {
            get
            {
                return GetValue<ValidationStateEnum>("ValidationState");
            }
            set
            {
                this["ValidationState"] = value;
            }
        }
    }
}
