using System;

namespace Renlarex.Core.Tools
{
	/// <summary>
	/// This utility class is similar to the RAII using()
	/// structure but allows for disposing of disposable objects during the using { } block without double-dispose errors.
	/// <para />
	/// 
	/// <example>
	/// <para />
	/// 
	/// using (var disposableItem = new DisposableObjRAIIGuard(instance-of-IDisposable))
	/// <para />
	/// 
	/// { <para />
	/// do_work_with_instance_of_idisp;<para />
	/// dispose_of_it_in_case_something_fails;<para />
	/// }
	/// <para />
	/// disposableItem.DisposeSafely();<para />
	/// 
	/// <para />
	/// </example>
	/// <para />
	/// 
	/// This object can also hold several items. <br />
	/// In such case, pass all of them to the constructor, and the items will be iterated and .Dispose()
	/// called. <br />
	/// Once you are done, call .DisposeSafely() to dispose the contained items.
	/// </summary>
	/// <seealso cref="RAIIGuard" />
	public class DisposableObjRAIIGuard : RAIIGuard
	{
		private IDisposable[] _disposables;

		public DisposableObjRAIIGuard(params IDisposable[] disposable)
		{
			_disposables = disposable;
		}

		protected override void CleanUp()
		{
			if (_disposables != null)
			{
				foreach (IDisposable item in _disposables)
				{
					if (item != null)
						item.Dispose();
				}
				_disposables = null;
			}
		}
	}
}
