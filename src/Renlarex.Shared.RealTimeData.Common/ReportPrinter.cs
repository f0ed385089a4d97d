using System;
using System.Linq;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Prescribes key field
	/// </summary>
	[Serializable]
	[MetadataType]
	public class ReportPrinter : MetadataElement
	{
		/// <summary>
		/// Fields that together identify a printer setting: client, report, user and computer.
		/// </summary>
		private static readonly string[] _keyElements = new string[] { "Mandant", "Bericht", "UserName", "ComputerName" };

		/// <summary>
		/// Ctor
		/// </summary>
		public ReportPrinter()
		{
		}

		/// <summary>
		/// Ctor
		/// </summary>
		/// <param name="container"></param>
		public ReportPrinter(IDataContainerElement container)
			: base(container)
		{
		}

		#region properties

		[MetadataProperty] public Int16 Mandant { get { return GetValue<Int16>(); } set { this["Mandant"] = value; } }

		/// <summary>
		/// Only a change of Bericht raises OnKeyChanged, although Mandant, UserName and
		/// ComputerName are listed as key elements too.
		/// </summary>
		[MetadataProperty]
		public string Bericht { get { return GetValue<string>(); } set { this["Bericht"] = value; OnKeyChanged(); } }

		[MetadataProperty] public string UserName { get { return GetValue<string>(); } set { this["UserName"] = value; } }

		[MetadataProperty] public string ComputerName { get { return GetValue<string>(); } set { this["ComputerName"] = value; } }

		[MetadataProperty] public string Drucker { get { return GetValue<string>(); } set { this["Drucker"] = value; } }

		[MetadataProperty] public string Drucker2 { get { return GetValue<string>(); } set { this["Drucker2"] = value; } }

		[MetadataProperty] public string Drucker3 { get { return GetValue<string>(); } set { this["Drucker3"] = value; } }

		[MetadataProperty] public string Papierschacht1 { get { return GetValue<string>(); } set { this["Papierschacht1"] = value; } }

		[MetadataProperty] public string Papierschacht2 { get { return GetValue<string>(); } set { this["Papierschacht2"] = value; } }

		[MetadataProperty] public string Papierschacht3 { get { return GetValue<string>(); } set { this["Papierschacht3"] = value; } }

		/// <summary>
		/// RandLinks has no MetadataProperty attribute, unlike the other margins.
		/// </summary>
		public decimal RandLinks { get { return GetValue<decimal>(); } set { this["RandLinks"] = value; } }

		[MetadataProperty] public decimal RandRechts { get { return GetValue<decimal>(); } set { this["RandRechts"] = value; } }

		[MetadataProperty] public decimal RandOben { get { return GetValue<decimal>(); } set { this["RandOben"] = value; } }

		[MetadataProperty] public decimal RandUnten { get { return GetValue<decimal>(); } set { this["RandUnten"] = value; } }

		/// <summary>
		/// Kopien is stored as a 16-bit value.
		/// </summary>
		[MetadataProperty] public Int16 Kopien { get { return GetValue<Int16>(); } set { this["Kopien"] = value; } }

		#endregion properties

		#region ToString()

		public override string ToString()
		{
			return string.Format("ReportPrinter: Bericht={0}; UserName={1}; ComputerName={2}", Bericht, UserName, ComputerName);
		}

		#endregion
	}

	/// <summary>
	/// Class representing a collection of <see cref="ReportPrinter">report printers</see>.
	/// </summary>
	[Serializable]
	public class ReportPrinters : DataContainerSet<ReportPrinter>
	{
		#region ctor

		/// <summary>
		/// Initializes an instance of <see cref="ReportPrinters"/>.
		/// </summary>
		public ReportPrinters()
		{
		}

		/// <summary>
		/// Initializes an instance of <see cref="ReportPrinters"/>.
		/// </summary>
		/// <param name="element"></param><exception cref="T:System.ArgumentException">Thrown when the <see cref="T:Renlarex.Core.Data.IDataContainerElement" /> is null.</exception>
		public ReportPrinters(IDataContainerElement element)
			: base(element)
		{
		}

		#endregion

		#region methods

		/// <summary>
		/// Search for instance by the represented report name.
		/// </summary>
		/// <param name="bericht">Name of the represented report</param>
		/// <returns>An instance of <see cref="ReportPrinter"/> if a report can be found for the represented report name; null otherwise.</returns>
		public ReportPrinter FromName(string bericht)
		{
			ReportPrinter result = null;
			// An empty collection returns null without a search.
			if (Count > 0)
			{
				// Compares by ordinal string equality and returns the first match when several
				// entries share a report name.
				result = this.FirstOrDefault(p => p.Bericht == bericht);
			}
			return result;
		}

		#endregion

		#region ToString()

		public override string ToString()
		{
			return string.Format("ReportPrinters: Count={0}", Count);
		}

		#endregion
	}
}
