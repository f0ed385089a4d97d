/*
 * Request and response messages for importing metadata. The request carries the exported content
 * bytes and an export mode. Unlike ExportMode, Content has no fallback when its read fails. The
 * response's factories set Success to true, or to false with an error.
 */
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class ImportMetadataRequest : DataContainer
	{
		public ImportMetadataRequest()
		{
		}

		public ImportMetadataRequest(IDataContainerElement element)
			: base(element)
		{
		}

        /// <summary>
        /// Bytes as sent back by a metadata export.
        /// </summary>
        public byte[] Content
        {
            get { return GetValue<byte[]>("Content"); }
            set { this["Content"] = value; }
        }

        public string ExportMode
        {
            // Any failure reading the mode falls back to an empty string.
            get { try { return GetValue<string>("ExportMode"); } catch { return string.Empty; } }
            // Stored under the same key the getter reads.
            set { this["ExportMode"] = value; }
        }
    }

	public class ImportMetadataResponse : ServiceOperationResponseBase
	{
		public static ImportMetadataResponse SuccessResponse()
		{
            return new ImportMetadataResponse { Success = true };
		}

		/// <summary>
		/// Takes the error text as given, unlike the save responses, which reduce an exception to
		/// its message.
		/// </summary>
		public static ImportMetadataResponse ErrorResponse(string error)
		{
            return new ImportMetadataResponse { Success = false, Error = error };
		}

        public ImportMetadataResponse()
		{
		}

        public ImportMetadataResponse(IDataContainerElement element)
			: base(element)
		{
		}
	}
}
