/*
 * Exception thrown when a tax code has a calculation kind other than 0 to 3. It carries the code
 * and the kind. Both values and the custom-message flag are written to and read from serialization
 * info under matching keys. Its Message combines the resource texts with those values.
 */
using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using Renlarex.OfficeLine.Shared;
using AppResources = Renlarex.OfficeLine.Engine.Properties.Resources;

namespace Renlarex.OfficeLine.Engine
{
	[Serializable]
	public class UmsatzsteuerCalculationException:OfficeLineException
	{
		private short _steuercode;
		private short _steuerberechnung;
		private bool _customMessage;

		public UmsatzsteuerCalculationException()
			: base(AppResources.UmsatzsteuerCalculationErrorBase)
		{

		}

		public UmsatzsteuerCalculationException(string message)
			: base(message)
		{
		}
		public UmsatzsteuerCalculationException(string message, Exception innerException)
			: base(message, innerException)
		{
		}

		/// <summary>
		/// This constructor passes no message to the base, and the Message override below builds
		/// the text from the stored code and kind.
		/// </summary>
		public UmsatzsteuerCalculationException(short steuercode, short steuerberechnung)
		{
			_steuercode = steuercode;
			_steuerberechnung = steuerberechnung;
			_customMessage = true;
		}

		/// <summary>
		/// The keys read here must match the names written in GetObjectData.
		/// </summary>
		protected UmsatzsteuerCalculationException(SerializationInfo info, StreamingContext context)
			: base(info, context)
		{
			if (info == null)
				throw new ArgumentNullException("info");

			_steuercode = info.GetInt16("_steuercode");
			_steuerberechnung = info.GetInt16("_steuerberechnung");
			_customMessage = info.GetBoolean("_customMessage");
		}

		[SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
		public override void GetObjectData(SerializationInfo info, StreamingContext context)
		{
			if (info == null)
				throw new ArgumentNullException("info");

			info.AddValue("_steuercode", _steuercode);
			info.AddValue("_steuerberechnung", _steuerberechnung);
			info.AddValue("_customMessage", _customMessage);

			base.GetObjectData(info, context);
		}

		/// <summary>
		/// The stored values are used for the message only when the code-and-kind constructor set
		/// _customMessage. An empty base message falls back to the base resource text.
		/// </summary>
		public override string Message
		{
			get
			{
				if (_customMessage)
				{
					return AppResources.UmsatzsteuerCalculationErrorBase + Environment.NewLine + AppResources.UmsatzsteuerCalculationErrorInfoFormat(_steuercode, _steuerberechnung);
				}
				else if (string.IsNullOrEmpty(base.Message))
				{
					return AppResources.UmsatzsteuerCalculationErrorBase;
				}
				else
				{
					return base.Message;
				}
			}
		}
	}
}
