/*
 * Mirrors the Windows network resource scope constants and their numeric values.
 */
namespace Renlarex.Core.IO.Internals
{
	internal enum ResourceScope
	{
		RESOURCE_CONNECTED = 0x00000001,
		RESOURCE_GLOBALNET = 0x00000002,
		RESOURCE_REMEMBERED = 0x00000003,
		RESOURCE_RECENT = 0x00000004,
		RESOURCE_CONTEXT = 0x00000005
	}
}
