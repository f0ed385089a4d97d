namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Revision of the metadata environment a core serves. Callers keep the revision they loaded
	/// with and compare it by Equals with the core's current one to see whether their cached
	/// metadata is still valid.
	/// </summary>
	public interface IEnviromentRevision
	{
	}
}
