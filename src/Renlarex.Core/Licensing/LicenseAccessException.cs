/*
 * An exception for license failures whose Message starts with a fixed resource text, then adds an
 * optional reason line and an optional error-code line. The constructors only fill the two private
 * fields. GetObjectData writes those fields, and the serialization constructor reads them back
 * under the same keys, so both survive a serialization round trip.
 */
using System;
using System.Globalization;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Renlarex.Core.Properties;

namespace Renlarex.Core.Licensing
{
  [Serializable]
  public class LicenseAccessException : Exception
  {
    readonly string _reason;
    readonly int _errorCode;

    public LicenseAccessException()
      : base(Properties.Resources.LicenseExceptionMessageBase)
    {
    }

    public LicenseAccessException(int errorCode)
      : this()
    {
      _errorCode = errorCode;
    }

    /// <summary>
    /// The message argument becomes the reason that Message appends; it is not the base exception
    /// message.
    /// </summary>
    public LicenseAccessException(string message)
      : this()
    {
      _reason = message;
    }

    public LicenseAccessException(string message, int errorCode)
      : this()
    {
      _errorCode = errorCode;
      _reason = message;
    }

    public LicenseAccessException(string message, Exception innerException)
      : base(Properties.Resources.LicenseExceptionMessageBase, innerException)
    {
      _reason = message;
    }

    protected LicenseAccessException(SerializationInfo info, StreamingContext context)
      : base(info, context)
    {
      if(info == null)
        throw new ArgumentNullException("info");

      // These keys must match the names that GetObjectData writes.
      _reason = info.GetString("_reason");
      _errorCode = info.GetInt32("_errorCode");
    }

    [SecurityPermissionAttribute(SecurityAction.Demand, SerializationFormatter = true)]
    public override void GetObjectData(SerializationInfo info, StreamingContext context)
    {
      if(info == null)
        throw new ArgumentNullException("info");

      info.AddValue("_reason", _reason);
      info.AddValue("_errorCode", _errorCode);

      base.GetObjectData(info, context);
    }

    public override string Message
    {
      get
      {
        string message = base.Message;
        // A null or empty reason and an error code of zero are each left out, so the parameterless
        // constructor yields just the resource text.
        if(!string.IsNullOrEmpty(_reason))
          message += Environment.NewLine + string.Format(CultureInfo.InvariantCulture, Properties.Resources.LicenseExceptionMessageReason, _reason);

        if(_errorCode != 0)
          message += Environment.NewLine + string.Format(CultureInfo.InvariantCulture, Properties.Resources.LicenseExceptionMessageErrorCode, _errorCode);
        // Every '|' in the assembled text, including any inside the reason, turns into a line
        // break.
        return message.Replace("|", Environment.NewLine);
      }
    }
  }
}
