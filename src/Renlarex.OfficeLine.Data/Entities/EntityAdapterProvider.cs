/*
 * Base for types that hand out one adapter, fixed at construction and exposed unchanged through
 * Adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities
{
    public abstract class EntityAdapterProvider
    {
        private IEntityAdapter _adapter;

        protected EntityAdapterProvider(IEntityAdapter adapter)
        {
            _adapter = adapter;
        }

        public IEntityAdapter Adapter
        {
            get { return _adapter; }
        }
    }
}
