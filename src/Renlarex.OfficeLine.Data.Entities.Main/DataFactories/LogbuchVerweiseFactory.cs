/*
 * Supports only creating LogbuchVerweiseItem objects; Create takes no key values and forwards just
 * the inherited Adapter to LogbuchVerweiseItem.Create.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LogbuchVerweiseFactory : EntityFactory<LogbuchVerweiseItem, LogbuchVerweiseSet>
	{
		public LogbuchVerweiseFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public LogbuchVerweiseItem Create()
		{
			return LogbuchVerweiseItem.Create(Adapter);
		}

	}
}
