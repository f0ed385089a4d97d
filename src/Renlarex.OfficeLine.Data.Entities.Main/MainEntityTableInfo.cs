/*
 * Declares part of a partial class that provides entity and table info and keeps its state in
 * static fields.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;
    
    using Renlarex.OfficeLine.Data.Schema;
    using Renlarex.OfficeLine.Data;

    
        
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Static, so one reference is shared by the whole class.
        /// </summary>
        private static MainEntityTableInfo _instance;
        /// <summary>
        /// A single static lookup from string keys to GetInfoDelegate values.
        /// </summary>
        private static Dictionary<String, GetInfoDelegate> _entityInfoMapping; 
    }
}
