using System;
using System.Collections.Generic;

using Renlarex.Core.Data;
using Renlarex.Core.Expressions;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Stellt eine Data-Action-Anforderung zur Verfügung.
    /// </summary>
    public class DataActionRequest
    {
        /// <summary>
        /// Created only on the first SetValue; reads before that work against null and return
        /// defaults.
        /// </summary>
        private Dictionary<string, object> _annotations;

        /// <summary>
        /// Erstellt eine neue Data-Action-Anforderung.
        /// </summary>
        public DataActionRequest()
        {
            // Includes is never null, so the fluent methods can add to it without a check.
            Includes = new List<string>();
        }

        #region Properties

        /// <summary>
        /// MachineName
        /// </summary>
        public string MachineName { get; set; }

        /// <summary>
        /// Name der Ressource
        /// </summary>
        public string ResourceName { get; set; }

        /// <summary>
        /// PropertyName
        /// </summary>
        public string PropertyName { get; set; }

        /// <summary>
        /// NewDataRecordValues
        /// </summary>
        public string NewDataRecordValues { get; set; }

        /// <summary>
        /// Datensatzschlüssel
        /// </summary>
        public string Key { get; set; }

        /// <summary>
        /// VersionStamp des Datensatzes
        /// </summary>
        public string VersionStamp { get; set; }

        /// <summary>
        /// Message
        /// </summary>
        public string Message { get; set; }

        /// <summary>
        /// Filterausdruck
        /// </summary>
        public IExpression Where { get; set; }

        /// <summary>
        /// Sortierangabe
        /// </summary>
        public string Orderby { get; set; }

        /// <summary>
        /// Fensterinhalt
        /// </summary>
        public long StartIndex { get; set; }

        /// <summary>
        /// Fensterinhalt
        /// </summary>
        public long? Count { get; set; }

        /// <summary>
        /// IgnoreWarnings
        /// </summary>
        public bool IgnoreWarnings { get; set; }

        /// <summary>
        /// Includes
        /// </summary>
        public List<string> Includes { get; private set; }
        #endregion Properties

        #region Fluent Configuration

        /// <summary>
        /// WithIncludeAllChildren
        /// </summary>
        /// <returns></returns>
        public DataActionRequest WithIncludeAllChildren()
        {
            // The check avoids adding "$children" twice when the method is called more than once.
            if (!Includes.Contains("$children"))
            {
                Includes.Add("$children");
            }
            return this;
        }
        #endregion Fluent Configuration

        #region Annotation

        /// <summary>
        /// TryGetValue 
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="name">name</param>
        /// <param name="value">value</param>
        /// <returns></returns>
        public object TryGetValue<T>(string name, out T value)
        {
            // Returns a boxed bool typed as object, so callers have to cast the result to bool.
            object localValue;
            if (_annotations != null && _annotations.TryGetValue(name, out localValue))
            {
                // Throws InvalidCastException if the stored value is not a T; a stored null works
                // only for reference or nullable T.
                value = (T)localValue;
                return true;
            }
            // A missing name, or no annotations set at all, gives default(T) rather than an error.
            value = default(T);
            return false;
        }

        /// <summary>
        /// GetValue
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="name">name</param>
        /// <returns></returns>
        public T GetValue<T>(string name)
        {
            T value;
            // The found flag is ignored, so a missing name cannot be told apart from a stored
            // default value.
            TryGetValue(name, out value);
            return value;
        }

        /// <summary>
        /// SetValue
        /// </summary>
        /// <param name="name">name</param>
        /// <param name="value">value</param>
        /// <returns></returns>
        public void SetValue(string name, object value)
        {
            if (_annotations == null)
            {
                _annotations = new Dictionary<string, object>();
            }
            // Assigning to an existing name overwrites the earlier value.
            _annotations[name] = value;

        }
        #endregion Annotations

        #region Static Construction

        /// <summary>
        /// TemplateRequest
        /// </summary>
        /// <param name="resourceName">resourceName</param>
        /// <returns></returns>
        public static DataActionRequest TemplateRequest(string resourceName)
        {
            // Sets only the resource name, with no key and no data.
            return
                new DataActionRequest()
                {
                    ResourceName = resourceName
                };
        }

        /// <summary>
        /// CreateRequest
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="resourceName">resourceName</param>
        /// <param name="data">data</param>
        /// <returns></returns>
        public static DataActionRequest<T> CreateRequest<T>(string resourceName, T data) where T : class, IDataContainerElement
        {
            return
                new DataActionRequest<T>()
                {
                    ResourceName = resourceName,
                    Data = data
                };
        }

        /// <summary>
        /// UpdateRequest
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="resourceName">resourceName</param>
        /// <param name="key">key</param>
        /// <param name="versionStamp">versionStamp</param>
        /// <param name="data">data</param>
        /// <returns></returns>
        public static DataActionRequest<T> UpdateRequest<T>(string resourceName, string key, string versionStamp, T data) where T : class, IDataContainerElement
        {
            // The key and version stamp identify the record and its version.
            return
                new DataActionRequest<T>()
                {
                    ResourceName = resourceName,
                    Key = key,
                    VersionStamp = versionStamp,
                    Data = data
                };
        }

        /// <summary>
        ///  CopyRequest
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="resourceName">resourceName</param>
        /// <param name="key">key</param>
        /// <param name="versionStamp">versionStamp</param>
        /// <param name="data">data</param>
        /// <returns></returns>
        public static DataActionRequest<T> CopyRequest<T>(string resourceName, string key, string versionStamp, T data) where T : class, IDataContainerElement
        {
            // Builds exactly the same fields as UpdateRequest; only the method name tells a copy
            // apart from an update.
            return
                new DataActionRequest<T>()
                {
                    ResourceName = resourceName,
                    Key = key,
                    VersionStamp = versionStamp,
                    Data = data
                };
        }

        /// <summary>
        /// ReadRequest
        /// </summary>
        /// <param name="resourceName">resourceName</param>
        /// <param name="key">key</param>
        /// <returns></returns>
        public static DataActionRequest ReadRequest(string resourceName, string key)
        {
            return
                new DataActionRequest()
                {
                    ResourceName = resourceName,
                    Key = key
                };
        }

        /// <summary>
        /// ReadRequest
        /// </summary>
        /// <param name="resourceName">resourceName</param>
        /// <param name="key">key</param>
        /// <param name="withAllChildren">withAllChildren</param>
        /// <returns></returns>
        public static DataActionRequest ReadRequest(string resourceName, string key, bool withAllChildren)
        {
            var dataActionRequest = new DataActionRequest()
            {
                ResourceName = resourceName,
                Key = key
            };
            // Eager children are added only when asked for; otherwise Includes stays empty.
            return withAllChildren ? dataActionRequest.WithIncludeAllChildren() : dataActionRequest;
        }

        /// <summary>
        /// DeleteRequest
        /// </summary>
        /// <param name="resourceName">resourceName</param>
        /// <param name="key">key</param>
        /// <returns></returns>
        public static DataActionRequest DeleteRequest(string resourceName, string key)
        {
            // Has the same shape as ReadRequest; only the method name tells a delete apart from a
            // read.
            return
                new DataActionRequest()
                {
                    ResourceName = resourceName,
                    Key = key
                };
        }
        #endregion Static Construction
    }
    /// <summary>
    /// Beschreibt eine Datenaktionsanforderung.
    /// </summary>
    /// <typeparam name="T">Typ des Daten-Containerelements</typeparam>
    public class DataActionRequest<T> : DataActionRequest where T : class, IDataContainerElement
    {
        /// <summary>
        /// PayloadPreference
        /// </summary>
        public DataActionResponsePreference PayloadPreference { get; set; }

        /// <summary>
        /// HasPartialPayload
        /// </summary>
        public bool HasPartialPayload { get; set; }

        /// <summary>
        /// UpdateIfExists
        /// </summary>
        public bool UpdateIfExists { get; set; }

        /// <summary>
        /// Die zu sendenden Daten.
        /// </summary>
        public T Data { get; set; }

        #region Fluent Configuration
        /// <summary>
        /// WithUpdateIfExists
        /// </summary>
        /// <param name="value">value</param>
        public DataActionRequest<T> WithUpdateIfExists(bool value)
        {
            // Unlike WithPartialPayload, this can switch the flag back off.
            this.UpdateIfExists = value;
            return this;
        }

        /// <summary>
        /// WithPartialPayload
        /// </summary>
        public DataActionRequest<T> WithPartialPayload()
        {
            // The flag can only be set here, never cleared; assign the property directly to reset
            // it.
            this.HasPartialPayload = true;
            return this;
        }

        /// <summary>
        /// WithResponsePreference
        /// </summary>
        /// <param name="payloadControl">payloadControl</param>
        public DataActionRequest<T> WithResponsePreference(DataActionResponsePreference payloadControl)
        {
            this.PayloadPreference = payloadControl;
            return this;
        }
        #endregion Fluent Configuration
    }

    /// <summary>
    /// Beschreibt eine Datenaktionsanforderung.
    /// </summary>
    /// <typeparam name="T">Typ des Daten-Containerelements</typeparam>
    public class DataActionServiceRequest<T> : DataActionRequest<T> where T : class, IDataContainerElement
    {
        /// <summary>
        /// PartKey
        /// </summary>
        public string PartKey { get; set; }

        /// <summary>
        /// MethodName
        /// </summary>
        public string MethodName { get; set; }
    }
}
