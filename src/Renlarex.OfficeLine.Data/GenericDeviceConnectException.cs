using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;
using ADODB;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Provides an 'Exception' object when a 'Device' cannot connect to a generic source.
	/// </summary>
	[Serializable]
	public class GenericDeviceConnectException : DataAccessException
	{
		/// <summary>
		/// Initializes a new instance of 'GenericDeviceConnectException'.
		/// </summary>
		public GenericDeviceConnectException()
		{
		}

		/// <summary>
		/// Initializes a new instance of 'GenericDeviceConnectException' with a specified error message.
		/// </summary>
		/// <param name="message"> </param>
		public GenericDeviceConnectException(string message)
			: base(message)
		{
		}

		/// <summary>
		/// Initializes a new instance of 'GenericDeviceConnectException' with a specified error message and a reference to the inner exception that is the cause of this exception.
		/// </summary>
		/// <param name="message"> </param>
		/// <param name="innerException"> </param>
		public GenericDeviceConnectException(string message, Exception innerException)
			: base(message, innerException)
		{
		}

		/// <summary>
		/// Initializes a new instance of 'GenericDeviceConnectException' with a specified error message.
		/// <param name="errorNumber"> Specific error number.</param>
		/// <param name="message"> Error Message </param>
		/// </summary>
		public GenericDeviceConnectException(int errorNumber, string message)
			: base(errorNumber, message)
		{
		}

		/// <summary>
		///  Initializes a new instance of 'GenericDeviceConnectException' class with serialaized data
		/// </summary>
		/// <param name="info"></param>
		/// <param name="context"></param>
		protected GenericDeviceConnectException(SerializationInfo info, StreamingContext context)
			: base(info, context)
		{
		}
	}
}
