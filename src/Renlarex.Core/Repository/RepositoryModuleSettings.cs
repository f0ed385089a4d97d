namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Die RepositoryModuleSettings Klasse enthält die Eigenschaften für das Modul.
	/// </summary>
	public class RepositoryModuleSettings : IRepositoryModuleSettings
	{
		/// <summary>
		/// Default-Owner für das Modul.
		/// </summary>
		public string DefaultOwner
		{
			// Read as the module's default owner by RepositoryOwnerHelper.GetDefaultOwner; may be
			// null.
			get; set;
		}
	}
}
