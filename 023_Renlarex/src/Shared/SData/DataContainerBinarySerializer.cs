using System;
using System.IO;

namespace Renlarex.Shared.SData.Serialization
{
    /// <summary>
    /// Stand-in for the SData binary serializer of data containers, which is not part of this
    /// program. The binary format it reads (metadata cache rows written by the server) is not
    /// known here, so reading always fails; DcmContainerMapper logs the failure and loads no
    /// definition from that row.
    /// </summary>
    public class DataContainerBinarySerializer
    {
        public object ReadFromStream(Stream stream, Type type)
        {
            throw new NotSupportedException("The SData binary format of data containers cannot be read by this program.");
        }
    }
}
