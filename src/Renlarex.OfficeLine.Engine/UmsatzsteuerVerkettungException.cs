/*
 * Carries an Umsatzsteuer-Verkettung error as an OfficeLineException, with its message supplied by
 * the caller, taken from the resource base text, or built from a steuercode. The steuercode
 * constructor stores the code and sets _customMessage so that Message builds the text when it is
 * read. GetObjectData writes both fields and the serialization constructor reads them back under
 * the same keys, so the built message survives a serialization round trip.
 */
using System;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine;

[Serializable]
public class UmsatzsteuerVerkettungException : OfficeLineException
{
	private short _steuercode;

	private bool _customMessage;

	public UmsatzsteuerVerkettungException()
		: base(Resources.UmsatzsteuerVerkettungErrorBase)
	{
	}

	public UmsatzsteuerVerkettungException(string message)
		: base(message)
	{
	}

	public UmsatzsteuerVerkettungException(string message, Exception innerException)
		: base(message, innerException)
	{
	}

	/// <summary>
	/// Passes no message to the base; Message builds the text from the stored code instead.
	/// </summary>
	public UmsatzsteuerVerkettungException(short steuercode)
	{
		_steuercode = steuercode;
		_customMessage = true;
	}

	protected UmsatzsteuerVerkettungException(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
		: base(info, context)
	{
		if (info == null)
		{
			throw new ArgumentNullException("info");
		}
		_steuercode = info.GetInt16("_steuercode");
		_customMessage = info.GetBoolean("_customMessage");
	}

	[System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, SerializationFormatter = true)]
	public override void GetObjectData(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
	{
		if (info == null)
		{
			throw new ArgumentNullException("info");
		}
		info.AddValue("_steuercode", _steuercode);
		info.AddValue("_customMessage", _customMessage);
		base.GetObjectData(info, context);
	}

	public override string Message
	{
		get
		{
			if (_customMessage)
			{
				// Example: code 7 yields the base text, a line break, then the info format filled
				// in with 7.
				return string.Concat(Resources.UmsatzsteuerVerkettungErrorBase + Environment.NewLine, Resources.UmsatzsteuerVerkettungErrorInfoFormat(_steuercode));
			}
			if (string.IsNullOrEmpty(base.Message))
			{
				return Resources.UmsatzsteuerVerkettungErrorBase;
			}
			return base.Message;
		}
	}
}
