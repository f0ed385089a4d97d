/*
 * Reports catalog load errors as one string, plus a flag for whether any exist.
 */
namespace Renlarex.Core.Composition
{
	public interface ICatalogLoadErrorProvider
	{
		string LoadErrors { get; }

		bool HasErrors { get; }
	}
}
