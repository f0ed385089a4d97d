namespace Renlarex.Shared.RealTimeData.Common.Database
{
	/// <summary>
	/// The <see cref="Enumerations"/> class represents an enumeration container class for common cross cutting enumerations.
	/// </summary>
	public class Enumerations
	{

		//=====================================================================
		#region ---------- Nested types ----------

		/// <summary>
		/// Defines the resource type.
		/// </summary>
		public enum ResourceType
		{
			Unknown,
			Databases,
			Tables,
			Fields,
			Relations
		}
		#endregion
	}
}
