using System;
using JetBrains.Annotations;

namespace Renlarex.Core.Caching
{
	/// <summary>
	/// Combined members include their parts. ForceRefresh is 5 (bit 4 plus IgnoreCacheItemTimeOut
	/// 1), so a test for IgnoreCacheItemTimeOut is also true for ForceRefresh.
	/// </summary>
	[Flags, PublicAPI]
	public enum AsyncResourceCacheFlags
	{
		None = 0,
		//
		// Summary:
		//     Forces a refresh of the resource, ignoring the time-out of the cached item.
		ForceRefresh = (1 << 2) | IgnoreCacheItemTimeOut,

		//
		// Summary:
		//     Ignores the time-out of the cached item.
		IgnoreCacheItemTimeOut = 1 << 0,

		/// <summary>
		/// Preload is 88, the sum of IgnorePreloadTasks 8, IgnoreIfLoadIsAlreadyInProgress 16 and
		/// YieldReturnBeforeExecuteFactoryFunction 64.
		/// </summary>
		Preload = IgnorePreloadTasks | IgnoreIfLoadIsAlreadyInProgress | YieldReturnBeforeExecuteFactoryFunction,

		//
		// Summary:
		//     Bypasses any preloaded tasks, instead performs an instant refresh
		IgnorePreloadTasks = 1 << 3,

		//
		// Summary:
		//     Will not start the task if a task is already running to identify the resource
		IgnoreIfLoadIsAlreadyInProgress = 1 << 4,

		//
		// Summary:
		//     Won't update the cache entry if the resource is in a faulted state. For refresh
		//     purposes only
		DontRefreshIfResultIsFaulted = 1 << 5,

		//
		// Summary:
		//     Executes a Task.Yield statement prior to invoking the Factory function.
		YieldReturnBeforeExecuteFactoryFunction = 1 << 6
	}
}
