/*
 * Partial or Full resolution; the TypeConverter attribute hands conversion of these values to
 * LocalizableEnum.
 */
namespace Renlarex.Core.Repository
{
    using System.ComponentModel;

    using Renlarex.Core.ComponentModel;

	using Renlarex.Core.SystemUtilities;



    [TypeConverter(typeof(LocalizableEnum))]
    public enum ResolveType
    {
        Partial,
        Full
    }
}
