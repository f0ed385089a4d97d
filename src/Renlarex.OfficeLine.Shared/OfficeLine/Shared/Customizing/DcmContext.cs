/*
 * Holds the list id, list name, parameter bag and server flag for a DCM call. Derived classes set
 * all four together through SetSystemContext.
 */
namespace Renlarex.OfficeLine.Shared.Customizing
{
    public class DcmContext : IDcmContext
    {
        public DcmContext()
        {
            // Listname starts empty rather than null until SetSystemContext runs.
            Listname = string.Empty;
        }

        protected void SetSystemContext(DcmDefinitionManager.DcmListId listId,
                                        string listname,
                                        ParameterBag parameterBag,
                                        bool serverIsDotNet)
        {
            ListId = listId;
            Listname = listname;
            this.ParameterBag = parameterBag;
            ServerIsDotNet = serverIsDotNet;
        }

        public DcmDefinitionManager.DcmListId ListId { get; private set; }
        public string Listname { get; private set; }
        public bool ServerIsDotNet { get; private set; }
        public ParameterBag ParameterBag { get; set; }
    }
}
