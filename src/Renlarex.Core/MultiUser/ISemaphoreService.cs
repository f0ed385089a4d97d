/*
 * Returns Semaphore objects for a name and lock mode, with or without an atom, creates
 * SemaphoreContext objects and exposes its ISemaphoreProvider.
 */
namespace Renlarex.Core.MultiUser
{
    public interface ISemaphoreService
    {
        Semaphore AquireSemaphore(string name, string atom, SemaphoreLockMode mode);

        Semaphore AquireSemaphore(string name, SemaphoreLockMode mode);

	    SemaphoreContext CreateSemaphoreContext();

	    ISemaphoreProvider SemaphoreProvider { get; }
    }
}
