/*
 * Set of MasterDetailRecordJoin elements whose ToString renders all of its joins as one condition
 * text.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// List of <see cref="MasterDetailRecordJoin"/>.
    /// </summary>
    [Serializable]
    public class MasterDetailRecordJoins : DataContainerSet<MasterDetailRecordJoin>
    {
        #region Constructors and Destructors

        public MasterDetailRecordJoins()
        {
        }

        public MasterDetailRecordJoins(IDataContainerElement element)
            : base(element)
        {
        }

        #endregion

        #region Methods

        public override string ToString()
        {
            // An empty set yields an empty string. Otherwise " AND " goes before every join text
            // but the first, e.g. "MasterKey 'A' / DetailKey 'B' AND MasterKey 'C' / DetailKey
            // 'D'".
            string text = string.Empty;
            foreach (MasterDetailRecordJoin join in this)
            {
                if (!string.IsNullOrEmpty(text))
                {
                    text += " AND ";
                }

                text = text + join;
            }

            return text;
        }

        #endregion
    }
}
