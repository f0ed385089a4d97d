
/*
 * Offers only a parameterless Create, which forwards the shared Adapter to
 * DMSDocumentLinkItem.Create; no key is supplied by this factory.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DMSDocumentLinkFactory : EntityFactory<DMSDocumentLinkItem, DMSDocumentLinkSet>
    {
        public DMSDocumentLinkFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        public DMSDocumentLinkItem Create()
        {
            return DMSDocumentLinkItem.Create(Adapter);
        }
    }
}
