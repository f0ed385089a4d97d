/*
 * Exception thrown when a tax code is not in the cache. It carries the code, and serialization
 * keeps the code and the custom-message flag under matching keys. Its Message combines the
 * resource texts with the code.
 */
using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Renlarex.OfficeLine.Shared;
using AppResources = Renlarex.OfficeLine.Engine.Properties.Resources;

namespace Renlarex.OfficeLine.Engine
{
	[Serializable]
	public class UmsatzsteuerNotFoundException:OfficeLineException
	{
		private short _steuercode;
		private bool _customMessage;

		public UmsatzsteuerNotFoundException()
			: base(AppResources.UmsatzsteuerNotFoundErrorBase)
		{

		}

		/// <summary>
		/// No message goes to the base here, and the Message override builds the text from the
		/// stored code.
		/// </summary>
		public UmsatzsteuerNotFoundException(short steuercode)
		{
			_steuercode = steuercode;
			_customMessage = true;
		}
		public UmsatzsteuerNotFoundException(string message)
			: base(message)
		{
		}
		public UmsatzsteuerNotFoundException(string message, Exception innerException)
			: base(message, innerException)
		{
		}

		protected UmsatzsteuerNotFoundException(SerializationInfo info, StreamingContext context)
			: base(info, context)
		{
			if (info == null)
				throw new ArgumentNullException("info");

			_steuercode = info.GetInt16("_steuercode");
			_customMessage = info.GetBoolean("_customMessage");
		}

		[SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
		public override void GetObjectData(SerializationInfo info, StreamingContext context)
		{
			if (info == null)
				throw new ArgumentNullException("info");

			info.AddValue("_steuercode", _steuercode);
			info.AddValue("_customMessage", _customMessage);

			base.GetObjectData(info, context);
		}

		/// <summary>
		/// The code is used for the message only after the code constructor has run. An empty base
		/// message falls back to the base resource text.
		/// </summary>
		public override string Message
		{
			get
			{
				if (_customMessage)
				{
					return AppResources.UmsatzsteuerNotFoundErrorBase + Environment.NewLine + AppResources.UmsatzsteuerNotFoundErrorInfoFormat(_steuercode);
				}
				else if (string.IsNullOrEmpty(base.Message))
				{
					return AppResources.UmsatzsteuerNotFoundErrorBase;
				}
				else
				{
					return base.Message;
				}
			}
		}
	}
}
