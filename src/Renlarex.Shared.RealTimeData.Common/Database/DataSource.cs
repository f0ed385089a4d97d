/*
 * Two enums: a data-source kind numbered Other=0 to Global=3, and a Serializable update
 * constraint.
 */
using System;
#region Using


#endregion

namespace Renlarex.Shared.RealTimeData.Common.Database
{
    public enum DataSourceType
    {
        Other,
        Main,
        Application,
        Global
    }

    [Serializable]
    public enum DataUpdateConstraint
    {
        NotUpdateable,
        ByPrimaryKey,
        ByRowVersion
    }
}
