using System;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Represents the object which is awaitable and disposable at the same time.
    /// </summary>
    /// <typeparam name="T">The type of the result.</typeparam>
    [PublicAPI]
    public struct AwaitableDisposable<T> where T : IDisposable
    {
        /// <summary>
        /// default(AwaitableDisposable&lt;T&gt;) has a null task, and GetAwaiter then throws
        /// NullReferenceException.
        /// </summary>
        private readonly Task<T> _task;

        /// <summary>
        /// Creates the new instance of the <see cref="AwaitableDisposable{T}"/> type.
        /// </summary>
        /// <param name="task">The task object.</param>
        public AwaitableDisposable(Task<T> task)
        {
            // Construction, including the implicit conversion from Task<T>, rejects a null task.
            if (task == null)
                throw new ArgumentNullException("task");
            _task = task;
        }

        /// <summary>
        /// Gets the waiter for this object.
        /// </summary>
        /// <returns></returns>
        public TaskAwaiter<T> GetAwaiter()
        {
            // Awaiting yields the T itself. This struct never disposes it, so the awaiting code
            // owns the result.
            return _task.GetAwaiter();
        }

        /// <summary>
        /// Configures the awaiter for this instance.
        /// </summary>
        /// <param name="continueOnCapturedContext"></param>
        /// <returns></returns>
        public ConfiguredTaskAwaitable<T> ConfigureAwait(bool continueOnCapturedContext)
        {
            // Lets callers choose whether the continuation returns to the captured context, as
            // with Task<T>.
            return _task.ConfigureAwait(continueOnCapturedContext);
        }

        /// <summary>
        /// Represents this object as <see cref="Task{T}"/>.
        /// </summary>
        /// <returns></returns>
        public Task<T> AsTask()
        {
            return _task;
        }

        /// <summary>
        /// Converts the instance of the <see cref="AwaitableDisposable{T}"/> type to an instance of the
        ///             <see cref="Task{T}"/> type.
        /// </summary>
        /// <param name="source">The source instance.</param>
        /// <returns></returns>
        public static implicit operator Task<T>(AwaitableDisposable<T> source)
        {
            // Gives back the same task object that was wrapped, not a copy.
            return source.AsTask();
        }

        /// <summary>
        /// Converts the instance of the <see cref="Task{T}"/> type to an instance of the
        ///             <see cref="AwaitableDisposable{T}"/> type.
        /// </summary>
        /// <param name="source">The source instance.</param>
        /// <returns></returns>
        public static implicit operator AwaitableDisposable<T>(Task<T> source)
        {
            // A null Task<T> throws ArgumentNullException here through the constructor.
            return new AwaitableDisposable<T>(source);
        }
    }
}
