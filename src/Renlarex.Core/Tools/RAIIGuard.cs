/*
 * Calls CleanUp once, either from Dispose or from the finalizer when Dispose was never called.
 * LambdaRAIIGuard supplies CleanUp as a delegate and can run a start action at construction.
 */
using JetBrains.Annotations;
using System;

namespace Renlarex.Core.Tools
{
	// Base class for scoping resources.
	public abstract class RAIIGuard : IDisposable
	{
		protected abstract void CleanUp();

		public bool IsDisposed { get; private set; }

		~RAIIGuard()
		{
			Dispose(false);
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		public void ThrowIfObjIsDisposed()
		{
			if (IsDisposed)
			{
				throw new ObjectDisposedException("RAIIGuard");
			}
		}


		/// <summary>
		/// The disposing flag is ignored, so CleanUp also runs on the finalizer thread. IsDisposed
		/// is set in finally, so a CleanUp that throws is never retried.
		/// </summary>
		protected virtual void Dispose(bool disposing)
		{
			if (IsDisposed)
			{
				return;
			}
			try
			{
				CleanUp();
			}
			finally
			{
				IsDisposed = true;
			}
		}
	}

	public class LambdaRAIIGuard : RAIIGuard
	{
		private readonly Action _cleanUp;

		public LambdaRAIIGuard([NotNull] Action cleanUp)
			: this(null, cleanUp)
		{
		}

		/// <summary>
		/// cleanUp is validated before start runs, so a null cleanUp throws before start has any
		/// effect.
		/// </summary>
		public LambdaRAIIGuard([CanBeNull, InstantHandle] Action start, [NotNull] Action cleanUp)
		{
			if (cleanUp == null)
			{
				throw new ArgumentNullException(nameof(cleanUp));
			}
			_cleanUp = cleanUp;
			start?.Invoke();
		}

		protected override void CleanUp()
		{
			_cleanUp();
		}
	}
}
