using System;
using System.Resources;

namespace Renlarex.Core.Resources
{
    /// <summary>
    /// Nls resource set.
    /// </summary>
    public class NlsResourceSet : ResourceSet
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NlsResourceSet"/> class.
        /// </summary>
        /// <param name="nlsFileName">The nls file name to read.</param>
        public NlsResourceSet(string nlsFileName) : base(new NlsResourceReader(nlsFileName))
        {
        }

        /// <summary>
        /// <see cref="ResourceSet.GetDefaultReader"/>
        /// </summary>
        /// <returns></returns>
        /// <inheritdoc cref="ResourceSet.GetDefaultReader"/>
        public override Type GetDefaultReader()
        {
            // Only reports the reader type. The contents of the set come from the
            // NlsResourceReader handed to the base constructor.
            return typeof (NlsResourceReader);
        }
    }
}
