using System;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
	/// <summary>
	/// Provides a count monitor for a complex or simple thread-safe notification routine.
	/// #Note: Inside, the lock() statement is used so any valid actions can take place (no need for 'safe dispose').
	/// </summary>
	public class SimpleLambdaCountMonitor : IDisposable
	{
		[CanBeNull] private readonly Action _onFirstEnter;
		[CanBeNull] private readonly Action _onLastLeave;

		private int _setCount;

		public bool IsSet
		{
			get { return _setCount > 0; }
		}

		public SimpleLambdaCountMonitor([CanBeNull] Action onFirstEnter, [CanBeNull] Action onLastLeave)
		{
			_onFirstEnter = onFirstEnter;
			_onLastLeave = onLastLeave;
		}

		/// <summary>
		/// Use if the 'set' method does not allow use of the using() statement.
		/// </summary>
		public void EnterUnsafe()
		{
			lock (this)
			{
				ValidateIntegraty();
				_setCount++;
				if (_setCount == 1 && _onFirstEnter != null)
					_onFirstEnter();
			}
		}

		[MustUseReturnValue]
		public IDisposable EnterWithSafeDisposable()
		{
			EnterUnsafe();
			return new LambdaRAIIGuard(Dispose);
		}

		public void Dispose()
		{
			lock (this)
			{
				_setCount--;
				if (_setCount == 0 && _onLastLeave != null)
				{
					_onLastLeave();
				}
				ValidateIntegraty();
			}
		}

		private void ValidateIntegraty()
		{
			if (_setCount < 0)
				throw new InvalidOperationException("_setCount should not be < 0");
		}
	}
}
