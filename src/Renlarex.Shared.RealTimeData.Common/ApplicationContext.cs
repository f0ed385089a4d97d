using System;
using System.Collections.Generic;
using System.ComponentModel.Design;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class ApplicationContext : IDisposable
	{
		public virtual string ApplicationId { get; set; }
		public string ApplicationTitle { get; set; }
		public string Token { get; set; } //Token bzw. User ID und Application ID der aufrufenden Applikation (nicht NavAdmin Webservice!)

		public string SubContext { get; set; } //context of subcomponents e.g. wizard steps
		public string PartContext { get; set; } //context of subcomponents e.g. wizard steps
		public string DetailDialogContext { get; set; } //context of detail dialogs

		public object DataConnection { get; set; } //hier wird die aktuell verwendete Datenverbinung hinterlegt; die Verbindung ist je Serveranfrage gültig (nicht ApplicationSession gültig)
		public string DatabaseName { get; set; }
		public string DatabaseDescription { get; set; }
		public short MandantId { get; set; }
		public string MandantName { get; set; }
		public string MandantLand { get; set; }
		public string MandantWkz { get; set; }
		public short MandantWkzNks { get; set; }
		public short Country { get; set; }

		public string CurrentUser { get; set; } //Entspricht dem Login.NAME
		public string DisplayName { get; set; } //Entspricht dem Login.ANZEIGENAME
		public int PageSize { get; set; }

		public bool IsTerminalServerClient { get; set; }

		public string[] Languages { get; set; } //user supported languages

		public string[] Includes { get; set; } //globaly in out query useable joins

		public IAppServerContext ServerInfo { get; set; } //ApplicationServer

		/// <summary>
		/// The server packages the part viewer tries in order; each reads the part from the server
		/// of ServerInfo. A clone shares the list.
		/// </summary>
		public List<Package> ServerConfigurations { get; set; } = new List<Package>();

		public bool SecDatenexport { get; set; } //Nutzer ist für Datenexport autorisiert

		public bool IsSOOE { get; set; } //für Zhg-online notwendig

		public bool IsManagedService { get; set; }

		public bool FaultDetails { get; set; }

		public DateTime ApplicationDate { get; set; }
		public int ApplicationYear { get; set; }
		public int PivotPageSize { get; set; }
		public bool MoveAfterEnter { get; set; }


		#region IDisposable Support
		private bool disposedValue; 

		/// <summary>
		/// Only clears this instance's DataConnection reference, so disposing a clone leaves the
		/// original's reference set. Later calls skip the clearing and only set the flag again.
		/// </summary>
		protected virtual void Dispose(bool disposing)
		{
			if (!disposedValue)
			{
				DataConnection = null;
			}

			disposedValue = true;
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
		#endregion

		/// <summary>
		/// Shallow copy: the arrays, ServerInfo and DataConnection are shared with the original,
		/// and an already generated correlation id is carried over, so both trace under the same
		/// id.
		/// </summary>
		public ApplicationContext Clone()
		{
			return this.MemberwiseClone() as ApplicationContext;
		}

		private string _correlationId;

		public string CorrelationId
		{
			get
			{
				// Generated on first read. Assigning null or an empty string makes the next read
				// create a fresh id.
				if(string.IsNullOrEmpty(_correlationId))
				{
					_correlationId = Guid.NewGuid().ToString();
				}

				return _correlationId;
			}
			set
			{
				_correlationId = value;
			}
		}
	}
}
