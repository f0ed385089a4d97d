using System;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
	/// <summary>
	/// This utility class is similar to the RAII using() structure but allows for temporarily setting a property
	/// to a new value, and restoring it after the guard block is disposed.
	/// Example:
	/// <para/>
	/// using (new LambdaRAIIPropertyGuard&lt;int&gt;( () =&gt; Width, (int i) =&gt; Width = i, int.MaxValue ))
	/// <para/>
	/// {
	/// <para/>
	/// set_width_methods_and_call_external_methods();
	/// <para/>
	/// }
	/// </summary>
	/// <typeparam name="T">The type of the property.</typeparam>
	public class LambdaRAIIPropertyGuard<T> : RAIIGuard
	{
		private readonly Action<T> _setValue;
		private T _old;

		/// <summary>
		/// The old value of the property. Only valid during the full curly-bracket block lifetime (dispose the using() block).
		/// </summary>
		public T Old
		{
			get
			{
				ThrowIfObjIsDisposed();
				return _old;
			}
		}

		/// <exception cref="ArgumentNullException"></exception>
		public LambdaRAIIPropertyGuard([NotNull] Func<T> getValue, [NotNull] Action<T> setValue, T newValue)
		{
			if (getValue == null) throw new ArgumentNullException("getValue");
			if (setValue == null) throw new ArgumentNullException("setValue");

			_old = getValue();
			_setValue = setValue;
			_setValue(newValue);
		}

		protected override void CleanUp()
		{
			_setValue(_old);
			_old = default(T);
		}
	}
}
