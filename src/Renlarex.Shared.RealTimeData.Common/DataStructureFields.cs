/*
 * A typed set of structure fields whose text form gives the count and the field names separated by
 * commas, e.g. fields A and B give DataStructureFields: Count=2, A, B.
 */
using System;
using System.Linq;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class DataStructureFields : DataContainerSet<DataStructureField>
    {
        public DataStructureFields() { }

        public DataStructureFields(IDataContainerElement element)
            : base(element) { }

        public override string ToString()
        {
            string fields = String.Empty;

            // An empty set leaves the name list empty, giving Count=0 with nothing after the
            // comma.
            if (this.FirstOrDefault() != null)
            {
                foreach (DataStructureField field in this)
                {
                    if (!String.IsNullOrEmpty(fields))
                    {
                        fields += ", ";
                    }
                    fields += field.Name;
                }
            }

            return String.Format("DataStructureFields: Count={0}, {1}", Count, fields);
        }
    }
}
