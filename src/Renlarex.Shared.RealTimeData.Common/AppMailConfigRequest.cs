/*
 * Extends the configuration request with the ReportTitle, A0Empfaenger, A0Matchcode,
 * VKA0AdressNummer, Bezeichnung and BelegNummer values, each kept under a container key that
 * matches its property name. Only the empty and element-wrapping constructors exist here, so the
 * inherited PartKey, ConfigurationId and flags have to be set through their properties.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class AppMailConfigRequest : AppConfigRequest
	{
		#region ------------------------- CONSTRUCTION -------------------------

		public AppMailConfigRequest() { }

		public AppMailConfigRequest(IDataContainerElement container)
			: base(container)
		{ }

		#endregion

		#region ------------------------- PROPERTIES -------------------------

		[MetadataProperty()]
		public string ReportTitle
		{
			get { return GetValue<string>("ReportTitle"); }
			set { this["ReportTitle"] = value; }
		}

		[MetadataProperty()]
		public string A0Empfaenger
		{
			get { return GetValue<string>("A0Empfaenger"); }
			set { this["A0Empfaenger"] = value; }
		}

		[MetadataProperty()]
		public string A0Matchcode
		{
			get { return GetValue<string>("A0Matchcode"); }
			set { this["A0Matchcode"] = value; }
		}

		[MetadataProperty()]
		public int VKA0AdressNummer
		{
			// Typed int while the fields around it are strings, so this setter only accepts
			// numbers; BelegNummer below works the same way.
			get { return GetValue<int>("VKA0AdressNummer"); }
			set { this["VKA0AdressNummer"] = value; }
		}

		[MetadataProperty()]
		public string Bezeichnung
		{
			get { return GetValue<string>("Bezeichnung"); }
			set { this["Bezeichnung"] = value; }
		}

		[MetadataProperty()]
		public int BelegNummer
		{
			get { return GetValue<int>("BelegNummer"); }
			set { this["BelegNummer"] = value; }
		}

		#endregion
	}
}
