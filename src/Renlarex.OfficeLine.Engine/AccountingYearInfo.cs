using Renlarex.OfficeLine.Shared;
using System;

namespace Renlarex.OfficeLine.Engine
{
	/// <summary>
	/// Information für die letzten Tage des Wirtschaftsjahres
	/// </summary>
	public class AccountingYearInfo
	{
		/// <summary>
		/// CurrentPeriod is fixed here. All other values are filled in by engine code of this
		/// assembly through the internal setters, so outside callers can only read them.
		/// </summary>
		public AccountingYearInfo(PeriodenWert currentPeriod)
		{
			// Until those setters run, DateLastResolved stays DateTime.MinValue and every period
			// field stays 0.
			CurrentPeriod = currentPeriod;
		}

		/// <summary>
		/// Auflösungsdatum
		/// </summary>
		public DateTime DateLastResolved { get; internal set; }

		/// <summary>
		/// Aktuelle Tagesperiode zum Auflösungszeitpunkt
		/// </summary>
		public PeriodenWert CurrentPeriod { get; private set; }
		
		/// <summary>
		/// Erster Tag des aktuellen Wirtschaftsjahres
		/// </summary>
		public int CurrentYearFirstPeriod { get; internal set; }

		/// <summary>
		/// Erster Tag des aktuellen Wirtschaftsjahres (operativ)
		/// </summary>
		public int CurrentYearFirstPeriodOperational { get; internal set; }

		/// <summary>
		/// Letzter Tag des aktuellen Wirtschaftsjahres
		/// </summary>
		public int CurrentYearLastPeriod { get; internal set; }

		/// <summary>
		/// Letzter Tag des aktuellen Wirtschaftsjahres (operativ)
		/// </summary>
		public int CurrentYearLastPeriodOperational { get; internal set; }

		/// <summary>
		/// Erster Tag des vorhergehenden Wirtschaftsjahres
		/// </summary>
		public int PastYearFirstPeriod { get; internal set; }

		/// <summary>
		/// Erster Tag des vorhergehenden Wirtschaftsjahres (operativ)
		/// </summary>
		public int PastYearFirstPeriodOperational { get; internal set; }

		/// <summary>
		/// Letzter Tag des vorhergehenden Wirtschaftsjahres
		/// </summary>
		public int PastYearLastPeriod { get; internal set; }

		/// <summary>
		/// Letzter Tag des vorhergehenden Wirtschaftsjahres  (operativ)
		/// </summary>
		public int PastYearLastPeriodOperational { get; internal set; }


	}
}
