/*
 * Wraps an NlsResourceReader for the given file, so the base ResourceSet fills its table from that
 * file's string table.
 */
using System.Resources;

namespace Renlarex.OfficeLine.Shared.Resources
{
    public class NlsResourceSet : ResourceSet
    {
        public NlsResourceSet(string nlsFileName) : base(new NlsResourceReader(nlsFileName))
        {
        }

        public override System.Type GetDefaultReader()
        {
            return typeof(NlsResourceReader);
        }
    }
}
