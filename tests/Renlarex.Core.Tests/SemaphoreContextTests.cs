/*
 * Tests SemaphoreContext against an in-memory ISemaphoreProvider that refuses a lock whose
 * name_atom key is held by another station or already held here. The context records a refused
 * lock as Failed, together with the provider's user and station. It retries that lock on request
 * and frees every held lock on Release.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.MultiUser;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class SemaphoreContextTests
    {
        /// <summary>Locks held by another station are in Foreign; this station's locks in Held.</summary>
        private class Provider : ISemaphoreProvider
        {
            public readonly HashSet<string> Foreign = new HashSet<string>();
            public readonly HashSet<string> Held = new HashSet<string>();

            public bool SetLock(string name, string atom, SemaphoreLockMode mode)
            {
                var key = name + "_" + atom;
                // HashSet.Add returns false for a key already in Held, so asking twice for the
                // same lock fails.
                return !Foreign.Contains(key) && Held.Add(key);
            }

            public void ReleaseLock(string name, string atom, SemaphoreLockMode mode)
            {
                Held.Remove(name + "_" + atom);
            }

            public string LockUser => "Maier";

            public string LockStation => "PC7";
        }

        [Fact]
        public void BlockedLockReportsHolderAndRetrySucceedsAfterRelease()
        {
            var provider = new Provider();
            provider.Foreign.Add("Beleg_2");
            using (var context = new SemaphoreContext(provider))
            {
                Assert.True(context.AquireSemaphore("Beleg", "1", SemaphoreLockMode.Exclusive));
                // Beleg_2 is foreign, so this request fails while Beleg_1 stays held.
                Assert.False(context.AquireSemaphore("Beleg", "2", SemaphoreLockMode.Exclusive));
                Assert.True(context.Failed);
                Assert.Equal("Maier", context.LockUser);
                Assert.Equal("PC7", context.LockStation);

                provider.Foreign.Clear();
                // Once the foreign hold is gone, Retry succeeds, clears the holder and leaves both
                // keys held; this provider would have refused a second request for Beleg_1.
                Assert.True(context.Retry());
                Assert.False(context.Failed);
                Assert.Equal(string.Empty, context.LockUser);
                Assert.Equal(2, provider.Held.Count);

                // Release frees every lock the context holds.
                context.Release();
                Assert.Empty(provider.Held);
            }
        }

        [Fact]
        public void SameSemaphoreTwiceThrows()
        {
            var context = new SemaphoreContext(new Provider());
            // Uses the overload without an atom; a second request for the same name in one context
            // throws ArgumentException or a subtype of it.
            context.AquireSemaphore("Beleg", SemaphoreLockMode.Read);
            Assert.ThrowsAny<ArgumentException>(() => context.AquireSemaphore("Beleg", SemaphoreLockMode.Read));
        }
    }
}
