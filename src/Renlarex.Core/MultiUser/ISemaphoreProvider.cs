/*
 * SetLock reports success as a bool, and ReleaseLock takes the same name, atom and mode.
 */
namespace Renlarex.Core.MultiUser
{
    public interface ISemaphoreProvider
    {
        bool SetLock(string name, string atom, SemaphoreLockMode mode);

        void ReleaseLock(string name, string atom, SemaphoreLockMode mode);

        string LockUser { get; }

        string LockStation { get; }
    }
}
