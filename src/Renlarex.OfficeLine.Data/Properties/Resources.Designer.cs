namespace   Renlarex.OfficeLine.Data.Properties {
    using System;
    using Renlarex.Core.Resources;

    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
[global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsExtensions.ResourceGenerator.ResourceCodeBuilder", "2.0.0.0")]
[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
internal sealed class Resources {

        private static ResourceManagerFactory    _factory;
        
        internal Resources()
{
}

    /// <summary>
    ///   Gets or sets the caching culture for the resource manager factory
    ///   used by this class.
    /// </summary>
[global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Advanced)]
internal static global::System.Globalization.CultureInfo Culture
{
	get { return _resourceCulture; }
	set { _resourceCulture = value; }
}
	
    /// <summary>
    ///   Returns the resource manager factory associated with this class.
    /// </summary>
[global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Advanced)]
internal static global::Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
    get {
        if( ReferenceEquals( _factory, null ) ) {
          _factory = new global::Renlarex.Core.Resources.ResourceManagerFactory( "Renlarex.OfficeLine.Data.Properties.Resources", typeof( Resources ).Assembly);
        }
        return _factory;
    }
}
	
    /// <summary>
    ///   Returns the resource manager, set for the caching culture.
    /// </summary>
[global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Advanced)]
internal static global::System.Resources.ResourceManager ResourceManager
{
	get { return ResourceManagerFactory.GetResourceManager( _resourceCulture ); }
}
		
	
        /// <summary>
        ///   Looks up a localized string similar to Collection was modified during enumeration..
        /// </summary>
internal static global::System.String CollectionModifiedDuringEnumeration {
	get {
		return ResourceManager.GetString( "CollectionModifiedDuringEnumeration", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The index ({0}) of the supplied column is outside the bounds of the column collection..
        /// </summary>
internal static global::System.String ColumnIndexOutOfRange {
	get {
		return ResourceManager.GetString( "ColumnIndexOutOfRange", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Requested column (&apos;{0}&apos;) not found in list of connection pool list..
        /// </summary>
internal static global::System.String ColumnNameNotFound {
	get {
		return ResourceManager.GetString( "ColumnNameNotFound", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Device Info {0}.
        /// </summary>
internal static global::System.String CommandDeviceInfo {
	get {
		return ResourceManager.GetString( "CommandDeviceInfo", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Error while adding input parameter &apos;{0}&apos;..
        /// </summary>
internal static global::System.String CommandExcecutionParamSizeException {
	get {
		return ResourceManager.GetString( "CommandExcecutionParamSizeException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Command Text: {0}.
        /// </summary>
internal static global::System.String CommandExceptionCommandText {
	get {
		return ResourceManager.GetString( "CommandExceptionCommandText", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Engine Error: {0}.
        /// </summary>
internal static global::System.String CommandExceptionError {
	get {
		return ResourceManager.GetString( "CommandExceptionError", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Exception was caught attempting to execute &quot;{0}&quot; on the &quot;{1}&quot; object.  Check suppressed exceptions for more information..
        /// </summary>
internal static global::System.String CommandExecutionException {
	get {
		return ResourceManager.GetString( "CommandExecutionException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Database.
        /// </summary>
internal static global::System.String ConfigDatabase {
	get {
		return ResourceManager.GetString( "ConfigDatabase", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Datasource.
        /// </summary>
internal static global::System.String ConfigDatasource {
	get {
		return ResourceManager.GetString( "ConfigDatasource", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to DBMS-Server.
        /// </summary>
internal static global::System.String ConfigServer {
	get {
		return ResourceManager.GetString( "ConfigServer", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Connection has not been initialized..
        /// </summary>
internal static global::System.String ConnectionHasNotBeenInitialized {
	get {
		return ResourceManager.GetString( "ConnectionHasNotBeenInitialized", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;A processing exception occurred while executing your requested database service.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataAccessException {
	get {
		return ResourceManager.GetString( "DataAccessException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The preexisting connection did not specify a command or the query was invalid.  No default query could be generated or the default query generated was invalid. &lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataAccessInvalidCommandTextException {
	get {
		return ResourceManager.GetString( "DataAccessInvalidCommandTextException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The configured connection was used for both the source of the connection and for the transaction coordinator, manually opening the configured connection is an invalid operation and must be left to the transaction coordinator to open and close the connection. Either choose to allow the addition of another connection (non-configured) or do not manually open the connection before passing it to be executed against.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataAccessOpenAdditionalConnectionException {
	get {
		return ResourceManager.GetString( "DataAccessOpenAdditionalConnectionException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The number of parameters requested is invalid.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataAccessParameterCountException {
	get {
		return ResourceManager.GetString( "DataAccessParameterCountException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to An unknown server type was encountered. Either an invalid configuration was present or an untested server type is being used..
        /// </summary>
internal static global::System.String DataAccessUnknownServerTypeOnOpenConnection {
	get {
		return ResourceManager.GetString( "DataAccessUnknownServerTypeOnOpenConnection", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;Unknown server version.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataAccessUnknownServerVersionConnection {
	get {
		return ResourceManager.GetString( "DataAccessUnknownServerVersionConnection", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;A concurrency exception occurred while attempting to save/update the requested entity. See inner exception for more information..
        ///&lt;/p&gt;.
        /// </summary>
internal static global::System.String DataConcurrencyException {
	get {
		return ResourceManager.GetString( "DataConcurrencyException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The database connection attempt failed. {0}.
        /// </summary>
internal static global::System.String DataConnectionOpenFailedMessage {
	get {
		return ResourceManager.GetString( "DataConnectionOpenFailedMessage", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The primary key could not be determined for the specified fetch/save command; therefore, the requested fetch/save command could not be completed.  Make sure that the Primary Key for the entity is marked correctly in the configurator.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataMissingPrimaryKeyException {
	get {
		return ResourceManager.GetString( "DataMissingPrimaryKeyException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;A fetch operation with the requirement that multiple tables be returned is invalid given the current configuration.&lt;/p&gt;.
        /// </summary>
internal static global::System.String DataMultiTableNotAllowedException {
	get {
		return ResourceManager.GetString( "DataMultiTableNotAllowedException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The attempted save failed because the entity being updated has a property member marked ReadOnly. Property &apos;{0}&apos; marked as ReadOnly on Entity &apos;{1}&apos;..
        /// </summary>
internal static global::System.String DataReadOnlyException {
	get {
		return ResourceManager.GetString( "DataReadOnlyException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The transaction was aborted due to prior exception(s).  The inner exception shows the original exception that triggered the abort.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataTransactionAbortedException {
	get {
		return ResourceManager.GetString( "DataTransactionAbortedException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;An additional command was issued to the transaction, but the transaction was aborted due to prior exceptions with pending calls to &lt;i&gt;EndExecute&lt;/i&gt;.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataTransactionAbortedPendingRollbackException {
	get {
		return ResourceManager.GetString( "DataTransactionAbortedPendingRollbackException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;One or more connections other than the one specified to create a transaction were used in the requests. The internal transaction coordinator cannot determine the detailed abort behavior.&lt;/p&gt;.
        /// </summary>
internal static global::System.String DataTransactionMultiConnectionException {
	get {
		return ResourceManager.GetString( "DataTransactionMultiConnectionException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;A concurrency operation cannot be performed while there is an pending actions waiting to be executed. Call &lt;i&gt;Execute&lt;/i&gt; before attempting to add another command to in the batch.&lt;/p&gt;{0}.
        /// </summary>
internal static global::System.String DataTransactionPendingConcurrentException {
	get {
		return ResourceManager.GetString( "DataTransactionPendingConcurrentException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to DELETE....
        /// </summary>
internal static global::System.String EntityActionDelete {
	get {
		return ResourceManager.GetString( "EntityActionDelete", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to INSERT....
        /// </summary>
internal static global::System.String EntityActionInsert {
	get {
		return ResourceManager.GetString( "EntityActionInsert", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to UPDATE....
        /// </summary>
internal static global::System.String EntityActionUpdate {
	get {
		return ResourceManager.GetString( "EntityActionUpdate", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;A concurrency exception occurred while attempting to save/update the entity &apos;{0}&apos;.  See inner exception for more information.&lt;/p&gt;&lt;p&gt;{1}.
        /// </summary>
internal static global::System.String EntityConcurrencyException {
	get {
		return ResourceManager.GetString( "EntityConcurrencyException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;An exception occurred while the entity &lt;i&gt;{0}&lt;/i&gt; attempted to save/insert/update/delete a record.&lt;/p&gt;{1}.
        /// </summary>
internal static global::System.String EntityException {
	get {
		return ResourceManager.GetString( "EntityException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Exception was caught for entity &apos;{0}&apos; attempting to execute &quot;{1}&quot; on the &quot;{2}&quot; object.  Check inner exceptions for more information..
        /// </summary>
internal static global::System.String EntityExecutionException {
	get {
		return ResourceManager.GetString( "EntityExecutionException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;Exception was thrown while executing a command on the entity &lt;i&gt;&apos;{0}&apos;&lt;/i&gt;.&lt;/p&gt;&lt;p&gt;&lt;b&gt;Command Text &apos;{1}&apos; used to execute {2}&lt;/b&gt;&lt;/p&gt;&lt;p&gt;&lt;u&gt;See inner exception for details on the exception.&lt;/u&gt;&lt;/p&gt;.
        /// </summary>
internal static global::System.String EntityExecutionExceptionParams {
	get {
		return ResourceManager.GetString( "EntityExecutionExceptionParams", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Exception was thrown for entity &quot;{0}&quot; while attempting to fetch using the command &quot;{1}&quot;..
        /// </summary>
internal static global::System.String EntityFetchException {
	get {
		return ResourceManager.GetString( "EntityFetchException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;Exception was thrown attempting to fetch the entity &lt;i&gt;&apos;{0}&apos;&lt;/i&gt; from the &quot;{1}&quot; object.&lt;/p&gt;&lt;p&gt;&lt;u&gt;See inner exception for details on the exception.&lt;/u&gt;&lt;/p&gt;.
        /// </summary>
internal static global::System.String EntityFetchExceptionParams {
	get {
		return ResourceManager.GetString( "EntityFetchExceptionParams", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The requested operation performed a bulk-save of multiple entities to perform multiple modifications.  The current configuration for the &apos;{0}&apos; entity does not support multiple saves. Either split the collection containing the records of type &apos;{0}&apos; into separate collections of individual &apos;{0}&apos; objects or change the configuration to allow multiple saves..
        ///&lt;/p&gt;.
        /// </summary>
internal static global::System.String EntityMultiSaveNotSupportedException {
	get {
		return ResourceManager.GetString( "EntityMultiSaveNotSupportedException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The attempted save failed because the entity being updated has a property member marked ReadOnly. Property &apos;{0}&apos; marked as ReadOnly on Entity &apos;{1}&apos;..
        /// </summary>
internal static global::System.String EntityReadOnlyException {
	get {
		return ResourceManager.GetString( "EntityReadOnlyException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;The generic rowset adapter did not have stored into it a &lt;i&gt;SelectCommand&lt;/i&gt;.&lt;/p&gt;.
        /// </summary>
internal static global::System.String GenericRowsetAdapterMissingSelectCommand {
	get {
		return ResourceManager.GetString( "GenericRowsetAdapterMissingSelectCommand", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to &lt;p&gt;{0}&lt;/p&gt;{1}.
        /// </summary>
internal static global::System.String GetSOOEApplicationUserErrorMessage {
	get {
		return ResourceManager.GetString( "GetSOOEApplicationUserErrorMessage", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The currently selected provider does not support the option to retrieve mandant information..
        /// </summary>
internal static global::System.String MandantInfoNotSupportedMessage {
	get {
		return ResourceManager.GetString( "MandantInfoNotSupportedMessage", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to This method or property is not currently supported on this data-related object or instance..
        /// </summary>
internal static global::System.String NotSupportedExceptionMessage {
	get {
		return ResourceManager.GetString( "NotSupportedExceptionMessage", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Please contact your support team with details of what steps caused this error to occur. .
        /// </summary>
internal static global::System.String PleaseContactYourSupport {
	get {
		return ResourceManager.GetString( "PleaseContactYourSupport", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Adodb data reader returned exception..
        /// </summary>
internal static global::System.String ReaderAdodbException {
	get {
		return ResourceManager.GetString( "ReaderAdodbException", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The mandant schema table is not available..
        /// </summary>
internal static global::System.String ReaderSchemaNotAvailable {
	get {
		return ResourceManager.GetString( "ReaderSchemaNotAvailable", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The Recordset is deleted..
        /// </summary>
internal static global::System.String RecordSetDeleted {
	get {
		return ResourceManager.GetString( "RecordSetDeleted", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Recordset exception occurred..
        /// </summary>
internal static global::System.String RecordsetExceptionMessage {
	get {
		return ResourceManager.GetString( "RecordsetExceptionMessage", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Recordset exception reason: {0}.
        /// </summary>
internal static global::System.String RecordsetExceptionReason {
	get {
		return ResourceManager.GetString( "RecordsetExceptionReason", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Operation is not available with forward-only, read-only, recordsets..
        /// </summary>
internal static global::System.String RecordSetForwardOnlyReadOnly {
	get {
		return ResourceManager.GetString( "RecordSetForwardOnlyReadOnly", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The Recordset is closed..
        /// </summary>
internal static global::System.String RecordSetIsClosed {
	get {
		return ResourceManager.GetString( "RecordSetIsClosed", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The recordset does not contain a result set to read above..
        /// </summary>
internal static global::System.String RecordSetNoActualSet {
	get {
		return ResourceManager.GetString( "RecordSetNoActualSet", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Recordset is not updateable..
        /// </summary>
internal static global::System.String RecordSetNotUpdateable {
	get {
		return ResourceManager.GetString( "RecordSetNotUpdateable", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to Recordset is not udatable.  Concurrency checking failed, the record has been changed..
        /// </summary>
internal static global::System.String RecordsetNotUpdateableConcurrency {
	get {
		return ResourceManager.GetString( "RecordsetNotUpdateableConcurrency", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The modifications to the recordset could not be completed..
        /// </summary>
internal static global::System.String RecordSetUpdateNotPossible {
	get {
		return ResourceManager.GetString( "RecordSetUpdateNotPossible", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The index ({0}) of the supplied row is outside the bounds of the row collection..
        /// </summary>
internal static global::System.String RowIndexOutOfRange {
	get {
		return ResourceManager.GetString( "RowIndexOutOfRange", _resourceCulture );
	}
}


        /// <summary>
        ///   Looks up a localized string similar to The currently selected provider does not support the option to retrieve tan information..
        /// </summary>
internal static global::System.String TanInfoNotSupportedMessage {
	get {
		return ResourceManager.GetString( "TanInfoNotSupportedMessage", _resourceCulture );
	}
}


	/// <summary>
	///   Returns the string resource value corresponding to the specified resource number.
	/// </summary>
	internal static global::System.String GetString( short resourceNumber ) {
		var resourceUri = "str" + resourceNumber.ToString( "#####", global::System.Globalization.CultureInfo.InvariantCulture );
		return ResourceManager.GetString( resourceUri, _resourceCulture );
	}
	
/* Format Strings */

  

	/// <summary>
	///   Looks up a localized string similar to The index ({0}) of the supplied column is outside the bounds of the column collection..
	/// </summary>
	internal static global::System.String ColumnIndexOutOfRangeFormat( global::System.Object arg0 ) {
		return global::System.String.Format( ColumnIndexOutOfRange, arg0 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to Requested column ('{0}') not found in list of connection pool list..
	/// </summary>
	internal static global::System.String ColumnNameNotFoundFormat( global::System.Object arg0 ) {
		return global::System.String.Format( ColumnNameNotFound, arg0 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to Device Info {0}.
	/// </summary>
	internal static global::System.String CommandDeviceInfoFormat( global::System.Object arg0 ) {
		return global::System.String.Format( CommandDeviceInfo, arg0 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to Command Text: {0}.
	/// </summary>
	internal static global::System.String CommandExceptionCommandTextFormat( global::System.Object arg0 ) {
		return global::System.String.Format( CommandExceptionCommandText, arg0 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to Engine Error: {0}.
	/// </summary>
	internal static global::System.String CommandExceptionErrorFormat( global::System.Object arg0 ) {
		return global::System.String.Format( CommandExceptionError, arg0 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to &lt;p&gt;Exception was thrown while executing a command on the entity &lt;i&gt;'{0}'&lt;/i&gt;.&lt;/p&gt;&lt;p&gt;&lt;b&gt;Command Text '{1}' used to execute {2}&lt;/b&gt;&lt;/p&gt;&lt;p&gt;&lt;u&gt;See inner exception for details on the exception.&lt;/u&gt;&lt;/p&gt;.
	/// </summary>
	internal static global::System.String EntityExecutionExceptionParamsFormat( global::System.Object arg0, global::System.Object arg1, global::System.Object arg2 ) {
		return global::System.String.Format( EntityExecutionExceptionParams, arg0, arg1, arg2 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to &lt;p&gt;Exception was thrown attempting to fetch the entity &lt;i&gt;'{0}'&lt;/i&gt; from the &quot;{1}&quot; object.&lt;/p&gt;&lt;p&gt;&lt;u&gt;See inner exception for details on the exception.&lt;/u&gt;&lt;/p&gt;.
	/// </summary>
	internal static global::System.String EntityFetchExceptionParamsFormat( global::System.Object arg0, global::System.Object arg1 ) {
		return global::System.String.Format( EntityFetchExceptionParams, arg0, arg1 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to &lt;p&gt;{0}&lt;/p&gt;{1}.
	/// </summary>
	internal static global::System.String GetSOOEApplicationUserErrorMessageFormat( global::System.Object arg0 ) {
		return global::System.String.Format( GetSOOEApplicationUserErrorMessage, arg0, global::System.String.Empty );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to Recordset exception reason: {0}.
	/// </summary>
	internal static global::System.String RecordsetExceptionReasonFormat( global::System.Object arg0 ) {
		return global::System.String.Format( RecordsetExceptionReason, arg0 );
	}
	

  

	/// <summary>
	///   Looks up a localized string similar to The index ({0}) of the supplied row is outside the bounds of the row collection..
	/// </summary>
	internal static global::System.String RowIndexOutOfRangeFormat( global::System.Object arg0 ) {
		return global::System.String.Format( RowIndexOutOfRange, arg0 );
	}
	

        private static global::System.Globalization.CultureInfo _resourceCulture = global::System.Globalization.CultureInfo.CurrentCulture;
    }
}
