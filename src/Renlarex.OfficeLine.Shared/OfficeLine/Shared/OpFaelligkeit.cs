/*
 * Computes a due date from a start date and a condition expression whose first field picks the
 * rule: 1 adds a day count, 2 takes the first day-of-month bracket the date falls into.
 */
using System;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Shared
{

  public static class OpFaelligkeit
	{
	public static DateTime CalcFaelligkeit(DateTime datum, string bedingung)
		{
		if (string.IsNullOrEmpty(bedingung))
			{
			bedingung = "1;0";
			}

		short waehlbare;
		string faelligkeitsbedingung = Renlarex.Core.Tools.Expression.Parse(bedingung, 1);
		switch (faelligkeitsbedingung)
			{
			case "1":
				return datum.AddDays(Renlarex.Core.Tools.Expression.Parse(bedingung, 2).ToInt16());
			case "2":
			{
				waehlbare = 2;

				while (waehlbare <= Renlarex.Core.Tools.Expression.Count(bedingung))
				{
				string faelligkeitsKomponente = Renlarex.Core.Tools.Expression.Parse(bedingung, waehlbare);
				if (datum.Day <= Int16.Parse(faelligkeitsKomponente.Left(2)))
				{
				int faelligkeitsDatum = int.Parse(faelligkeitsKomponente.Substring(2, 2));
				int faelligkeitsMonat = (datum.Month + int.Parse(faelligkeitsKomponente.Right(2)));
				// Building from January and adding months rolls the year: 15 March with a
				// component whose Left(2) is 20, Substring(2,2) is 05 and Right(2) is 01 gives
				// month 4, so 5 January plus 3 months yields 5 April.
				return new DateTime(datum.Year, 1, faelligkeitsDatum).AddMonths(faelligkeitsMonat - 1);
				}
				waehlbare++;
				}

				throw new ArgumentException(Properties.Resources.OpFaelligkeitError);
			}
			default:
				throw new ArgumentException(Properties.Resources.OpFaelligkeitError);
			}
		}
  }
}
