/*
 * Defines the permission lookup messages. The request names a permission and an option. The
 * response returns four independent booleans for delete, insert, read and update rights. The two
 * factories build responses: one fills all four rights with Success set, and the other carries
 * only an error text.
 */
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class GetPermissionsRequest : DataContainer
    {
        public GetPermissionsRequest()
        {
        }

        public GetPermissionsRequest(IDataContainerElement element)
            : base(element)
        {
        }

        public string PermissionName
        {
            get { return GetValue<string>("PermissionName"); }
            set { this["PermissionName"] = value; }
        }

        public string OptionName
        {
            get { return GetValue<string>("OptionName"); }
            set { this["OptionName"] = value; }
        }
    }

    public class GetPermissionsResponse : ServiceOperationResponseBase
    {
        /// <summary>
        /// Arguments map one-to-one onto the four flags; for example, (false, false, true, false)
        /// describes read-only access.
        /// </summary>
        public static GetPermissionsResponse SuccessResponse(bool delete, bool insert, bool read, bool update)
        {
            return new GetPermissionsResponse {Success = true, Delete = delete, Insert = insert, Read = read, Update = update};
        }

        /// <summary>
        /// The four right flags are not assigned here, so callers should check Success before
        /// reading any right.
        /// </summary>
        public static GetPermissionsResponse ErrorResponse(string error)
        {
            return new GetPermissionsResponse { Success = false, Error = error };
        }

        public GetPermissionsResponse()
        {
        }

        public GetPermissionsResponse(IDataContainerElement element)
            : base(element)
        {
        }

        public bool Delete
        {
            get { return GetValue<bool>("Delete"); }
            set { this["Delete"] = value; }
        }

        public bool Insert
        {
            get { return GetValue<bool>("Insert"); }
            set { this["Insert"] = value; }
        }

        public bool Read
        {
            get { return GetValue<bool>("Read"); }
            set { this["Read"] = value; }
        }

        public bool Update
        {
            get { return GetValue<bool>("Update"); }
            set { this["Update"] = value; }
        }
    }
}
