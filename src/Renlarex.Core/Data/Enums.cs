namespace Renlarex.Core.Data
{
    public enum DataContainerElementType
    {
        Complex = 0,
        List = 1        
    }

	/// <summary>
	/// Undefined is 0, so an unset state reads as Undefined.
	/// </summary>
	public enum DataContainerState
	{
		Undefined = 0,
		Existing = 1,
		New = 2,
		Deleted = 3,
		ReadOnly = 4,
		// Names of another version (024).
		Added = New,
		Modified = 5
	}
    /// <summary>
    /// Values follow HTTP status codes, except PrimaryKeyViolation 4091 and FieldTruncated 4222,
    /// which refine 409 and 422 and are not valid HTTP codes.
    /// </summary>
    public enum DataActionResultStatus
    {
        /// <summary>
        /// UnknownError is 0, so an unset status reads as an error, not as success.
        /// </summary>
        UnknownError = 0,

        // 2xx -> Success
        Success = 200,
        NoContent = 204,
        // 3xx -> No Change
        NotModfied = 304,
        // 4xx -> Client Error
        // 401: Authentication
        Unauthorized = 401,
        // 403: Authorization
        Forbidden = 403,
        // 404: Add - resource not found (UpdateTimestamp could not be found)
        NotFound = 404,
        // 4091: Add - primary key duplciate
        Conflict = 409,
        PrimaryKeyViolation = 4091,
        // 412: Modify - resource changed (UpdateTimestamp was different)
        ConcurrencyError = 412,
		// 400: Bad request
		BadRequest = 400,
		// 422: Add or Modify - Validation Failed (Custom error message)
		ValidationFailed = 422,
		// 4222: Invalid field length while adding or modify
		FieldTruncated = 4222,
        // 5xx -> Server Error
        // >= 500 Server Error
        ServerError = 500
    }

    public enum DataActionResultMessageSeverity
    {
        Info,
        Warning,
        Transient,
        Error,
        Fatal
    }
    public enum SynchronizeBackMode
    {
        None,
        CloneNonSyncableObjects
    }
}
