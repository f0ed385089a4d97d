/*
 * Lists roll-over triggers: none, file size, or a minute-to-month interval.
 */
namespace Renlarex.Core.Diagnostics
{
	public enum RollType
	{
		None,
		FileSize,
		Minute,
		Hour,
		Day,
		Week,
		Month
	}
}
