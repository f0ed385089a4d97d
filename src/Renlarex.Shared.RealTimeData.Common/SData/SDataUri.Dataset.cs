// Stands for a member of the SData URL parser of the product's own SData library, which is not in
// the tree. Written from its caller in the SData client part (ClientCore.BuildSerializationSettings).
using System;

namespace Renlarex.Shared.SData.Url
{
    public partial class SDataUri
    {
        /// <summary>
        /// The parsed address of a dataset URL, taken as it is (no API dataset segment is added).
        /// </summary>
        public static SDataUri FromUriWithoutSageAPIDataset(Uri uri)
        {
            if (uri == null) throw new ArgumentNullException("uri");
            var result = new SDataUri { Uri = uri };
            result.Parse(uri.ToString(), null);
            return result;
        }

        /// <summary>
        /// The address this instance was made from, null when it was only parsed.
        /// </summary>
        public Uri Uri { get; private set; }
    }
}
