/*
 * Exception for parameter bag type mismatches, raised by ParameterBagValueCollection's indexer;
 * each public constructor passes error number 1140 to OfficeLineException, which sets HResult and
 * logs.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Shared.Properties;
using Renlarex.OfficeLine.Shared;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Shared
{
  [Serializable]
	public class ParameterBagTypException : OfficeLineException
	{
	  public ParameterBagTypException()
		  : base(1140)
		{ }

	  public ParameterBagTypException(string message)
		  : base(1140, message)
		{ }

	  public ParameterBagTypException(string message, System.Exception innerException)
		  : base(1140, message, innerException)
		{ }

	  protected ParameterBagTypException(SerializationInfo info, StreamingContext context)
		  : base(info, context)
		{ }
	  }
  }
