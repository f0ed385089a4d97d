using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Carries which resource is being asked about and which partner and package it belongs to.
    /// </summary>
    [Serializable]
    public class OfficeLinePermissionsRequest : DataContainer
    {
        public OfficeLinePermissionsRequest()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="OfficeLinePermissionsRequest"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public OfficeLinePermissionsRequest(IDataContainerElement element) : base(element)
        {
        }

        public Enumerations.ResourceType ResourceType
        {
            get { return GetValue<Enumerations.ResourceType>("ResourceType"); }
            set { this["ResourceType"] = value; }
        }

        public string ResourceKey
        {
            get { return GetValue<string>("ResourceKey"); }
            set { this["ResourceKey"] = value; }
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
    }

    [Serializable]
    public class OfficeLinePermissionsResponse : ServiceOperationResponseBase
    {
        /// <summary>
        /// Gibt ein positives Ergebnis zurück.
        /// </summary>
        /// <param name="content">Content</param>
        /// <returns>Antwort für die erfolgreiche Ausführung</returns>
        public static OfficeLinePermissionsResponse SuccessResponse(string content)
        {
            // Success and Content are set through the base class, so a success response never
            // carries an Error.
            return new OfficeLinePermissionsResponse()
            {
                Success = true,
                Content = content,
            };
        }

        /// <summary>
        /// Gibt ein negatives Ergebnis zurück.
        /// </summary>
        /// <param name="error">Fehlermeldung</param>
        /// <returns>Antwort für den fehlerhaften Aufruf</returns>
        public static OfficeLinePermissionsResponse ErrorResponse(string error)
        {
            return new OfficeLinePermissionsResponse()
            {
                Success = false,
                Error = error,
            };
        }

        public OfficeLinePermissionsResponse()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="OfficeLinePermissionsResponse"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public OfficeLinePermissionsResponse(IDataContainerElement element) : base(element)
        {
        }

        public string Content
        {
            get { return GetValue<string>("Content"); }
            set { this["Content"] = value; }
        }
    }

    /// <summary>
    /// Request to execute a named method on a data resource, with an optional data row and named
    /// parameters.
    /// </summary>
    public class DataServiceExecuteRequest : DataContainer
    {
        #region Konstruktoren

        /// <summary>
        /// Initialisiert die <see cref="DataServiceExecuteRequest"/> Klasse.
        /// </summary>
        public DataServiceExecuteRequest()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="DataServiceExecuteRequest"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public DataServiceExecuteRequest(IDataContainerElement element) : base(element)
        {
        }

        #endregion

        #region Eigenschaften

        /// <summary>
        /// ResourceName and IgnoreWarnings are plain auto-properties rather than container values,
        /// so they are not stored in the underlying data container.
        /// </summary>
        public string ResourceName { get; set; }

        public string MethodName
        {
            get { return GetValue<string>("MethodName"); }
            set { this["MethodName"] = value; }
        }

        public string DataKey
        {
            get { return GetValue<string>("DataKey"); }
            set { this["DataKey"] = value; }
        }

        public string PartKey
        {
            get { return GetValue<string>("PartKey"); }
            set { this["PartKey"] = value; }
        }

        public Row Data
        {
            get { return GetChild<Row>("Data"); }
            set { SetChild(value, "Data"); }
        }

        public bool IgnoreWarnings { get; set; }

        public bool AutoCorrect
        {
            get { return GetValue<bool>("AutoCorrect"); }
            set { this["AutoCorrect"] = value; }
        }

        public NamedParameters NamedParameters
        {
            // Reading NamedParameters creates an empty set when none exists, so callers never
            // receive null here.
            get { return GetChild<NamedParameters>("NamedParameters", () => new NamedParameters()); }
            set { SetChild<NamedParameters>(value, "NamedParameters"); }
        }
        #endregion
    }

    public class DataServiceExecuteResponse : DataContainer, IDataActionResult<DataContainer>
    {
        /// <summary>
        /// Gibt ein positives Ergebnis zurück.
        /// </summary>
        /// <param name="data">Datensatz</param>
        /// <returns>Antwort für die erfolgreiche Ausführung</returns>
        public static DataServiceExecuteResponse SuccessResponse(DataContainer data)
        {
            return new DataServiceExecuteResponse()
            {
                Status = DataActionResultStatus.Success,
                Data = data,
            };
        }

        /// <summary>
        /// Gibt ein negatives Ergebnis zurück.
        /// </summary>
        /// <param name="ex">Exception</param>
        /// <returns>Antwort für den fehlerhaften Aufruf</returns>
        public static DataServiceExecuteResponse ErrorResponse(Exception ex)
        {
            // Only the Failed status and one error message are set, and Data stays null, so
            // HasData is false for error responses.
            var response = new DataServiceExecuteResponse { Status = DataActionResultStatus.ServerError };
            response.Messages.Add(new DataActionResultMessage()
            {
                Message = Resources.UserFriendlyExceptionMessage,
                Severity = DataActionResultMessageSeverity.Error,
                Detail = ex.ToString(),
                StackTrace = ex.StackTrace
            });
            return response;
        }

        #region Konstruktoren

        /// <summary>
        /// Initialisiert die <see cref="DataServiceExecuteResponse"/> Klasse.
        /// </summary>
        public DataServiceExecuteResponse()
        {
            // Data wird bewusst nicht initialisiert, damit eine Prüfung auf null möglich bleibt.
            Messages = new DataActionResultMessages();
        }

        /// <summary>
        /// Initialisiert die <see cref="DataServiceExecuteResponse"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public DataServiceExecuteResponse(IDataContainerElement element) : base(element)
        {
            // Data wird bewusst nicht initialisiert, damit eine Prüfung auf null möglich bleibt.
            Messages = new DataActionResultMessages();
        }

        #endregion

        #region Eigenschaften

        /// <summary>
        /// Enthält Rückgabewerte des Dienstes
        /// </summary>
        public DataContainer Data
        {
            get { return GetChild<DataContainer>("Data"); }
            set { SetChild(value, "Data"); }
        }

        /// <summary>
        /// Gibt an, ob die Eigenschaft Data ein Wert zugewiesen wurde.
        /// </summary>
        public bool HasData { get { return Data != null; } }


        /// <summary>
        /// Status and Messages are auto-properties outside the data container, so they are not
        /// stored with Data.
        /// </summary>
        public DataActionResultStatus Status { get; set; }

        public DataActionResultMessages Messages { get; set; }

        public virtual bool Success 
        {
            // Only status codes from 1 to 399 count as success, so a zero (unset) status counts as
            // failure; an OK status counts as success only if its numeric value is in that range.
            get { return (int) Status < 400 && (int) Status > 0; }
        }

        #endregion
    }

    /// <summary>
    /// Identifies a business process by name together with its package, for looking up its
    /// parameters.
    /// </summary>
    public class QueryBusinessProcessParametersRequest : DataContainer
    {
        public QueryBusinessProcessParametersRequest()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="QueryBusinessProcessParametersRequest"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public QueryBusinessProcessParametersRequest(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Gibt den Namen des Prozesses an.
        /// </summary>
        [MetadataProperty]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set { this["Name"] = value; }
        }

        /// <summary>
        /// Gibt die PartnerId des Pakets an.
        /// </summary>
        [MetadataProperty]
        public string PartnerId
        {
            get { return GetValue<string>("PartnerId"); }
            set { this["PartnerId"] = value; }
        }

        /// <summary>
        /// Gibt die PackageId des Pakets an.
        /// </summary>
        [MetadataProperty]
        public string PackageId
        {
            get { return GetValue<string>("PackageId"); }
            set { this["PackageId"] = value; }
        }
    }

    public class QueryBusinessProcessParametersResponse : ServiceOperationResponseBase
    {
        /// <summary>
        /// Gibt ein positives Ergebnis zurück.
        /// </summary>
        /// <param name="parameters">Parameters</param>
        /// <returns>Antwort für die erfolgreiche Ausführung</returns>
        public static QueryBusinessProcessParametersResponse SuccessResponse(NamedParameters parameters)
        {
            return new QueryBusinessProcessParametersResponse()
            {
                Success = true,
                Parameters = parameters,
            };
        }

        /// <summary>
        /// Gibt ein negatives Ergebnis zurück.
        /// </summary>
        /// <param name="error">Fehlermeldung</param>
        /// <returns>Antwort für den fehlerhaften Aufruf</returns>
        public static QueryBusinessProcessParametersResponse ErrorResponse(string error)
        {
            return new QueryBusinessProcessParametersResponse()
            {
                Success = false,
                Error = error,
            };
        }

        public QueryBusinessProcessParametersResponse()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="QueryBusinessProcessParametersResponse"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public QueryBusinessProcessParametersResponse(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Gibt die Parameter des Prozesses wieder.
        /// </summary>
        [MetadataProperty]
        public NamedParameters Parameters
        {
            // The getter creates an empty parameter set on demand, so an error response still
            // yields a non-null, empty Parameters.
            get { return GetChild<NamedParameters>("Parameters", () => new NamedParameters()); }
            set { SetChild(value, "Parameters"); }
        }
    }

    public class RefreshFilesRequest : DataContainer
    {
        public RefreshFilesRequest()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshFilesRequest"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public RefreshFilesRequest(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Gibt die PartnerId des Pakets an.
        /// </summary>
        public string PartnerId
        {
            get { return GetValue<string>("PartnerId"); }
            set { this["PartnerId"] = value; }
        }

        /// <summary>
        /// Gibt die PackageId des Pakets an.
        /// </summary>
        public string PackageId
        {
            get { return GetValue<string>("PackageId"); }
            set { this["PackageId"] = value; }
        }
    }

    /// <summary>
    /// Unlike the permission and parameter responses, this class keeps Success and Error as its own
    /// container values instead of inheriting them from a shared base.
    /// </summary>
    public class RefreshFilesResponse : DataContainer
    {
        /// <summary>
        /// Gibt ein positives Ergebnis zurück.
        /// </summary>
        /// <returns>Antwort für die erfolgreiche Ausführung</returns>
        public static RefreshFilesResponse SuccessResponse()
        {
            return new RefreshFilesResponse()
            {
                Success = true,
            };
        }

        /// <summary>
        /// Gibt ein negatives Ergebnis zurück.
        /// </summary>
        /// <param name="error">Fehlermeldung</param>
        /// <returns>Antwort für den fehlerhaften Aufruf</returns>
        public static RefreshFilesResponse ErrorResponse(string error)
        {
            return new RefreshFilesResponse()
            {
                Success = false,
                Error = error,
            };
        }

        public RefreshFilesResponse()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshFilesResponse"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public RefreshFilesResponse(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Gibt an ob die Anfrage erfolgreich bearbeitet wurde.
        /// </summary>
        public bool Success
        {
            get { return GetValue<bool>("Success"); }
            set { this["Success"] = value; }
        }

        /// <summary>
        /// Gibt die aufgetretenen Fehler an.
        /// </summary>
        public string Error
        {
            get { return GetValue<string>("Error"); }
            set { this["Error"] = value; }
        }
    }

    /// <summary>
    /// Picks out which cached metadata to refresh: package, language, group, resource type and key.
    /// </summary>
    public class RefreshMetadataCacheRequest : DataContainer
    {
        public RefreshMetadataCacheRequest()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshMetadataCacheRequest"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public RefreshMetadataCacheRequest(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Gibt die PartnerId des Pakets an, in dem die angefragte Ressourcen abgelegt sind.
        /// </summary>
        public string PartnerId
        {
            get { return GetValue<string>("PartnerId"); }
            set { this["PartnerId"] = value; }
        }

        /// <summary>
        /// Gibt die ID des Pakets an, in dem die angefragte Ressourcen abgelegt sind.
        /// </summary>
        public string PackageId
        {
            get { return GetValue<string>("PackageId"); }
            set { this["PackageId"] = value; }
        }

        /// <summary>
        /// Gibt die Sprache der abzufragenden Ressource.
        /// </summary>
        public string Language
        {
            get { return GetValue<string>("Language"); }
            set { this["Language"] = value; }
        }

        /// <summary>
        ///  Gibt den Namen der Metadatenklasse bzw. bei Aufzählungen den UniqueName an, der bei den Metadaten als ResourceGroupName angegeben.
        /// </summary>
        public string GroupName
        {
            get { return GetValue<string>("GroupName"); }
            set { this["GroupName"] = value; }
        }

        /// <summary>
        ///  Gibt den <see cref="MetadataCacheHelper.RessourceType"/> an, der bei den Metadaten als ResourceType angegeben.
        /// </summary>
        public string ResourceType
        {
            get { return GetValue<string>("ResourceType"); }
            set { this["ResourceType"] = value; }
        }

        /// <summary>
        /// Gibt den eindeutigen Schlüssel bzw. bei Aufzählungen den Wert zum <see cref="ResourceType"/> an. Wird <see cref="MetadataCacheHelper.RessourceType.AllValues"/> angegeben, so bleibt diese Eigenschaft der leer.
        /// </summary>
        public string Key
        {
            get { return GetValue<string>("Key"); }
            set { this["Key"] = value; }
        }
    }

    public class RefreshMetadataCacheResponse : DataContainer
    {
        /// <summary>
        /// Gibt ein positives Ergebnis zurück.
        /// </summary>
        /// <returns>Antwort für die erfolgreiche Ausführung</returns>
        public static RefreshMetadataCacheResponse SuccessResponse()
        {
            return new RefreshMetadataCacheResponse()
            {
                Success = true,
            };
        }

        /// <summary>
        /// Gibt ein negatives Ergebnis zurück.
        /// </summary>
        /// <param name="error">Fehlermeldung</param>
        /// <returns>Antwort für den fehlerhaften Aufruf</returns>
        public static RefreshMetadataCacheResponse ErrorResponse(string error)
        {
            return new RefreshMetadataCacheResponse()
            {
                Success = false,
                Error = error,
            };
        }

        public RefreshMetadataCacheResponse()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshMetadataCacheResponse"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public RefreshMetadataCacheResponse(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Gibt an ob die Anfrage erfolgreich bearbeitet wurde.
        /// </summary>
        public bool Success
        {
            get { return GetValue<bool>("Success"); }
            set { this["Success"] = value; }
        }

        /// <summary>
        /// Gibt die aufgetretenen Fehler an.
        /// </summary>
        public string Error
        {
            get { return GetValue<string>("Error"); }
            set { this["Error"] = value; }
        }
    }
}
