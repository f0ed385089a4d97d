// The service operations ClientCore.RecordsConfigurationsAndReports calls with a single type argument (configuration lists,
// single configurations, their deletion), which the rest of ServiceAdapter only offers with typed
// request and response containers. Written from those callers on top of ExecuteServiceOperation.
using System;
using System.Globalization;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData.Client;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    internal static partial class ServiceAdapter
    {
        /// <summary>
        /// The name of the field that carries a single value that is not a container, in the
        /// request (the argument) and in the response (the result).
        /// </summary>
        internal const string OperationValueField = "Value";

        /// <summary>
        /// Executes an operation that takes no argument.
        /// </summary>
        public static TResult ExecuteServiceOperation<TResult>(SDataContract service, string operationName, ApplicationContext context)
        {
            return ExecuteServiceOperation<TResult>(service, operationName, null, context);
        }

        /// <summary>
        /// Executes an operation with one argument: a container is sent as the request, any other
        /// value in the request's "Value" field. A container result is returned as TResult, any
        /// other result is read from the "Value" field of the answer (default when absent).
        /// </summary>
        public static TResult ExecuteServiceOperation<TResult>(SDataContract service, string operationName, object argument, ApplicationContext context)
        {
            var request = argument as DataContainer;
            if (request == null)
            {
                request = new DataContainer();
                if (argument != null)
                    request[OperationValueField] = argument;
            }

            var response = ExecuteServiceOperation<DataContainer, DataContainer>(service, operationName, request, context.GetCustomHeaders(), context.Languages);
            if (response == null)
                return default(TResult);
            if (typeof(IDataContainerElement).IsAssignableFrom(typeof(TResult)))
                return (TResult)(object)response.CastAs(typeof(TResult));

            object value;
            if (!response.TryGetValue(OperationValueField, out value) || value == null)
                return default(TResult);
            return (TResult)Convert.ChangeType(value, typeof(TResult), CultureInfo.InvariantCulture);
        }
    }
}
