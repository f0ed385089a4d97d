using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempBilanzFehler. It offers only Create, with no GetItem, Delete or
	/// GetList.
	/// </summary>
	public class TempBilanzFehlerFactory : EntityFactory<TempBilanzFehlerItem, TempBilanzFehlerSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempBilanzFehlerFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <returns></returns>
		public TempBilanzFehlerItem Create ()
		{
			// Create takes no key arguments.
			return TempBilanzFehlerItem.Create(Adapter);
		}
	}
}
