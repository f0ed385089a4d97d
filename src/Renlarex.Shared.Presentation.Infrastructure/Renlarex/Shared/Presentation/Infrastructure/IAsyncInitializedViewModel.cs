using System.Threading.Tasks;

namespace Renlarex.Shared.Presentation.Infrastructure
{
    /// <summary>
    /// Lets a model run async setup outside its constructor. Awaiting the task waits for that setup
    /// to finish.
    /// </summary>
    public interface IAsyncInitializedViewModel
    {
        /// <summary>
        /// Contains an awaitable asynchronous task. <para />
        /// Should be used to initialize ViewModels, if you either need to call an async
        /// method. Also gives you an easy way to propagate this behaviour into child models and not disturb them
        /// with an constructor overload.
        /// </summary>
        Task AsyncPostInitializeTask { get; }
    }
}
