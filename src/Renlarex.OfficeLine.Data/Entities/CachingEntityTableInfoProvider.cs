/*
 * Memoizes another table-info provider, keyed by the entity type's simple Name. On the first
 * request for a name, it asks the wrapped provider, runs every registered enhancer over the
 * returned info in the order they were added, and stores it. Later requests return that same
 * cached instance without enhancing it again. Enhancers added after a name is cached never touch
 * that cached entry.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities
{
    public class CachingEntityTableInfoProvider : IEntityTableInfoProvider
    {
        private SimpleObjectCache<ITableInfo> _cache;
        private IEntityTableInfoProvider _realEntityTableInfoProvider;
        private List<IEntityTableInfoEnhancer> _entityTableInfoEnhancerList;

        public CachingEntityTableInfoProvider(IEntityTableInfoProvider realEntityTableInfoProvider)
        {
            _cache = new SimpleObjectCache<ITableInfo>();
            _realEntityTableInfoProvider = realEntityTableInfoProvider;
        }

        public void AddTableInfoEnhancer(IEntityTableInfoEnhancer entityTableInfoEnhancer)
        {
            // The list is created on first use; while it is null, GetTableInfo skips the enhancer
            // loop.
            if (_entityTableInfoEnhancerList == null)
            {
                _entityTableInfoEnhancerList = new List<IEntityTableInfoEnhancer>();
            }
            _entityTableInfoEnhancerList.Add(entityTableInfoEnhancer);
        }

        public ITableInfo GetTableInfo(Type entityType)
        {
            ITableInfo tableInfo;
            // The key is Name, not the full type name, so two types with the same simple name in
            // different namespaces share one entry.
            if (!_cache.TryGetValue(entityType.Name, out tableInfo))
            {
                tableInfo = _realEntityTableInfoProvider.GetTableInfo(entityType);
                if (_entityTableInfoEnhancerList != null)
                {
                    foreach (IEntityTableInfoEnhancer enhancer in _entityTableInfoEnhancerList)
                    {
                        enhancer.Enhance(tableInfo);
                    }
                }
                _cache.Add(entityType.Name, tableInfo);
            }
            return tableInfo;
        }
    }
}
