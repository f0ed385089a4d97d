using System;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
	/// <summary>
	/// This utility class is similar to the RAII using() structure but allows for more flexibility by supporting lambda
	/// start and exit methods.
	/// This gives a huge amount of flexibility to create custom handled variables etc. and to dispose them by using the
	/// simple using(){} structure.
	/// </summary>
	/// <typeparam name="T"></typeparam>
	public class LambdaRAIIGuard<T> : RAIIGuard
	{
		private readonly Action<T> _cleanUp;
		private T _item;

		public T Item
		{
			get
			{
				ThrowIfObjIsDisposed();
				return _item;
			}
		}

		public LambdaRAIIGuard([InstantHandle, NotNull] Func<T> start, [NotNull] Action<T> cleanUp)
		{
			if (start == null) throw new ArgumentNullException("start");
			if (cleanUp == null) throw new ArgumentNullException("cleanUp");

			_item = start();
			_cleanUp = cleanUp;
		}

		protected override void CleanUp()
		{
			_cleanUp(_item);
			_item = default(T);
		}
	}
}
