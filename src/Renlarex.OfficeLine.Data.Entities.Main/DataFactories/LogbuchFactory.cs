/*
 * Exposes only creation of LogbuchItem, passing the inherited Adapter to LogbuchItem.Create with
 * no key values.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LogbuchFactory : EntityFactory<LogbuchItem, LogbuchSet>
	{
		public LogbuchFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public LogbuchItem Create()
		{
			return LogbuchItem.Create(Adapter);
		}

	}
}
