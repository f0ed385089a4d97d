/*
 * Describes an export-metadata call. The request names a partner, a source partner, a package and
 * a language, carries flags for localization-only output, recipient editing and file updates, and
 * holds an export mode string, all as keyed values in the data container. The response wraps the
 * exported bytes on success or an error message on failure. Only two getters absorb read failures;
 * the others pass exceptions from GetValue on to the caller.
 */
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class ExportMetadataRequest : DataContainer
    {
        public ExportMetadataRequest()
        {
        }

        public ExportMetadataRequest(IDataContainerElement element)
            : base(element)
        {
        }

        public string SourcePartnerId
        {
            get { return GetValue<string>("SourcePartnerId"); }
            set { this["SourcePartnerId"] = value; }
        }

        public string PartnerId
        {
            get { return GetValue<string>("PartnerId"); }
            set { this["PartnerId"] = value; }
        }

        public string PackageId
        {
            get { return GetValue<string>("PackageId"); }
            set { this["PackageId"] = value; }
        }

        public string Language
        {
            get { return GetValue<string>("Language"); }
            set { this["Language"] = value; }
        }

        public bool LocalizationOnly
        {
            get { return GetValue<bool>("LocalizationOnly"); }
            set { this["LocalizationOnly"] = value; }
        }

        public bool AllowEditByRecipient
        {
            // Any exception from GetValue is caught and false is returned, so this flag reads as
            // off instead of failing the read.
            get { try { return GetValue<bool>("AllowEditByRecipient"); } catch { return false; } }
            set { this["AllowEditByRecipient"] = value; }
        }

        public string ExportMode
        {
            // Follows the same pattern as above: a failed read yields an empty string, so callers
            // comparing modes see no mode rather than an exception.
            get { try { return GetValue<string>("ExportMode"); } catch { return string.Empty; } }
            set { this["ExportMode"] = value; }
        }

        public bool UpdateFiles
        {
            get { return GetValue<bool>("UpdateFiles"); }
            set { this["UpdateFiles"] = value; }
        }
    }

    public class ExportMetadataResponse : ServiceOperationResponseBase
    {
        /// <summary>
        /// The bytes are stored under the Content key and Error is not assigned; ErrorResponse
        /// below leaves Content unassigned instead.
        /// </summary>
        public static ExportMetadataResponse SuccessResponse(byte[] content)
        {
            return new ExportMetadataResponse {Success = true, Content = content};
        }

        public static ExportMetadataResponse ErrorResponse(string error)
        {
            return new ExportMetadataResponse { Success = false, Error = error };
        }

        public ExportMetadataResponse()
        {
        }

        public ExportMetadataResponse(IDataContainerElement element)
            : base(element)
        {
        }

        public byte[] Content
        {
            get { return GetValue<byte[]>("Content"); }
            set { this["Content"] = value; }
        }
    }
}
