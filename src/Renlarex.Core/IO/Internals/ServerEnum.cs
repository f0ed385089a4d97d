/*
 * At construction, collects the remote names of network resources of one display type by walking
 * the Windows network tree with WNetOpenEnum and WNetEnumResource, recursing into every container.
 * The names are gathered once into a list that enumeration only replays. A missing mpr.dll or
 * entry point leaves the list empty instead of throwing.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace Renlarex.Core.IO.Internals
{
	internal enum ResourceDisplayType
	{
		RESOURCEDISPLAYTYPE_GENERIC = 0x00000000,
		RESOURCEDISPLAYTYPE_DOMAIN = 0x00000001,
		RESOURCEDISPLAYTYPE_SERVER = 0x00000002,
		RESOURCEDISPLAYTYPE_SHARE = 0x00000003,
		RESOURCEDISPLAYTYPE_FILE = 0x00000004,
		RESOURCEDISPLAYTYPE_GROUP = 0x00000005,
		RESOURCEDISPLAYTYPE_NETWORK = 0x00000006,
		RESOURCEDISPLAYTYPE_ROOT = 0x00000007,
		RESOURCEDISPLAYTYPE_SHAREADMIN = 0x00000008,
		RESOURCEDISPLAYTYPE_DIRECTORY = 0x00000009,
		RESOURCEDISPLAYTYPE_TREE = 0x0000000A,
		RESOURCEDISPLAYTYPE_NDSCONTAINER = 0x0000000B
	}

	/// <summary>
	/// The UNC names of the network resources of one display type (WNetOpenEnum /
	/// WNetEnumResource), searched through all containers. Enumerates nothing when the network
	/// API is not available.
	/// </summary>
	internal class ServerEnum : IEnumerable<string>
	{
		/// <summary>
		/// Mirrors the native NETRESOURCE layout field for field; as a class it is marshalled by
		/// reference, with Unicode string fields.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
		private class NETRESOURCE
		{
			public ResourceScope dwScope;
			public ResourceType dwType;
			public ResourceDisplayType dwDisplayType;
			public ResourceUsage dwUsage;
			public string lpLocalName;
			public string lpRemoteName;
			public string lpComment;
			public string lpProvider;
		}

		/// <summary>
		/// AsAny lets null stand for the network root and a NETRESOURCE instance stand for a
		/// container.
		/// </summary>
		[DllImport("mpr.dll", CharSet = CharSet.Unicode, EntryPoint = "WNetOpenEnumW")]
		private static extern int WNetOpenEnum(ResourceScope dwScope, ResourceType dwType, ResourceUsage dwUsage, [MarshalAs(UnmanagedType.AsAny)] object lpNetResource, out IntPtr lphEnum);

		[DllImport("mpr.dll", CharSet = CharSet.Unicode, EntryPoint = "WNetEnumResourceW")]
		private static extern int WNetEnumResource(IntPtr hEnum, ref int lpcCount, IntPtr lpBuffer, ref int lpBufferSize);

		[DllImport("mpr.dll")]
		private static extern int WNetCloseEnum(IntPtr hEnum);

		private const int NoError = 0;
		private const int BufferSize = 16384;

		private readonly List<string> _names = new List<string>();

		public ServerEnum(ResourceScope scope, ResourceType type, ResourceUsage usage, ResourceDisplayType displayType)
		{
			try
			{
				Enumerate(null, scope, type, usage, displayType);
			}
			catch (DllNotFoundException)
			{
			}
			catch (EntryPointNotFoundException)
			{
			}
		}

		private void Enumerate(NETRESOURCE container, ResourceScope scope, ResourceType type, ResourceUsage usage, ResourceDisplayType displayType)
		{
			IntPtr handle;
			// A failed open quietly ends this branch, so containers that cannot be opened are
			// skipped.
			if (WNetOpenEnum(scope, type, usage, container, out handle) != NoError)
				return;

			var buffer = Marshal.AllocHGlobal(BufferSize);
			try
			{
				while (true)
				{
					// A count of -1 asks for as many entries as fit. The size is reset on each
					// pass because the call may overwrite it.
					var count = -1;
					var size = BufferSize;
					// Any error, including the end of the items, or an empty batch ends the loop.
					if (WNetEnumResource(handle, ref count, buffer, ref size) != NoError || count <= 0)
						break;

					var ptr = buffer;
					for (var i = 0; i < count; i++)
					{
						var resource = new NETRESOURCE();
						Marshal.PtrToStructure(ptr, resource);
						// Entries lie back to back, each the size of the native struct, so the
						// pointer advances by that size.
						ptr = new IntPtr(ptr.ToInt64() + Marshal.SizeOf(typeof(NETRESOURCE)));

						if (resource.dwDisplayType == displayType)
							_names.Add(resource.lpRemoteName);

						// Each nested container opens its own handle and 16 KB buffer, so deep
						// trees hold several of them at once.
						if ((resource.dwUsage & ResourceUsage.RESOURCEUSAGE_CONTAINER) == ResourceUsage.RESOURCEUSAGE_CONTAINER)
							Enumerate(resource, scope, type, usage, displayType);
					}
				}
			}
			finally
			{
				// The buffer and the handle are released even when recursion or marshalling
				// throws.
				Marshal.FreeHGlobal(buffer);
				WNetCloseEnum(handle);
			}
		}

		public IEnumerator<string> GetEnumerator()
		{
			return _names.GetEnumerator();
		}

		IEnumerator IEnumerable.GetEnumerator()
		{
			return GetEnumerator();
		}
	}
}
