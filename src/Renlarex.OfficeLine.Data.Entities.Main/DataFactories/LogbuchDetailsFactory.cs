/*
 * Forwards key values and the inherited Adapter to the static members of LogbuchDetailsItem and
 * LogbuchDetailsSet. Items are keyed by iD, mandant and feld. Lists take mandant only and cannot
 * be narrowed by iD here.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LogbuchDetailsFactory : EntityFactory<LogbuchDetailsItem, LogbuchDetailsSet>
	{
		public LogbuchDetailsFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public LogbuchDetailsItem Create(int iD, short mandant, string feld)
		{
			return LogbuchDetailsItem.Create(Adapter, iD, mandant, feld);
		}

		public LogbuchDetailsItem GetItem(int iD, short mandant, string feld)
		{
			// Calls the same Fetch as the four-argument overload, with uncommittedSnapshot set to
			// false.
			return LogbuchDetailsItem.Fetch(Adapter, iD, mandant, feld, false);
		}

		public LogbuchDetailsItem GetItem(int iD, short mandant, string feld, bool uncommittedSnapshot)
		{
			return LogbuchDetailsItem.Fetch(Adapter, iD, mandant, feld, uncommittedSnapshot);
		}

		public bool Delete(int iD, short mandant, string feld)
		{
			return LogbuchDetailsItem.Delete(Adapter, iD, mandant, feld);
		}

		public LogbuchDetailsSet GetList(short mandant)
		{
			return LogbuchDetailsSet.Fetch(Adapter,  mandant, false);
		}

		public LogbuchDetailsSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return LogbuchDetailsSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
