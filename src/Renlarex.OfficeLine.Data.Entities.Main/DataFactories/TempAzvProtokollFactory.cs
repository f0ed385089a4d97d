using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempAzvProtokoll. It offers only Create, with no GetItem, Delete or
	/// GetList.
	/// </summary>
	public class TempAzvProtokollFactory : EntityFactory<TempAzvProtokollItem, TempAzvProtokollSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempAzvProtokollFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <returns></returns>
		public TempAzvProtokollItem Create ()
		{
			// Create takes no key arguments.
			return TempAzvProtokollItem.Create(Adapter);
		}
	}
}
