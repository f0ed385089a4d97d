/*
 * Warms up the runtime's just-in-time compiler in two ways. The first is the ProfileOptimization
 * background profiling: a profile root is set once, and named profiles are started, with repeated
 * names recorded in a shared set so they can be skipped. The second is eager preparation of a
 * type: its static constructor is run, then its public constructors and most of its methods are
 * compiled through RuntimeHelpers before first use. ProfileOptimization.StartProfile only has an
 * effect once a root has been set, so TrySetProfileRoot has to succeed before StartProfile does
 * anything useful.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime;
using System.Runtime.CompilerServices;
using JetBrains.Annotations;
using Renlarex.Core.Logging;

namespace Renlarex.Core.Tools {
    public static class JustInTimeCompilerOptimizationHelper {
        /// <summary>
        /// Names of every profile started so far, shared by all threads; it is read and written
        /// only under its own lock in AddProfileIfRequiredToStartedProfileNames.
        /// </summary>
        private static readonly SortedSet<string> StartedProfileNames = new SortedSet<string>();
        /// <summary>
        /// Becomes true only after SetProfileRoot succeeds, so an attempt that failed and was
        /// logged can be retried by a later call.
        /// </summary>
        private static bool _profileRootSet;

        /// <summary>
        /// Sets a profile optimization root if not yet set (>1 set will cause exception).
        /// </summary>
        public static void TrySetProfileRoot([NotNull] string profileRoot) {
            // Validation runs before the flag check, so a blank root throws even when a root is
            // already set.
            if (string.IsNullOrWhiteSpace(profileRoot)) {
                throw new ArgumentException("Value cannot be null or whitespace.", "profileRoot");
            }
            // Once a root is set, later calls return at once, even when they pass a different
            // path.
            if (_profileRootSet) {
                return;
            }
            try {
                // The directory is created before it is handed to the runtime. A failure in either
                // step is logged as a warning and not rethrown, which leaves the flag false.
                Directory.CreateDirectory(profileRoot);
                ProfileOptimization.SetProfileRoot(profileRoot);
                _profileRootSet = true;
            } catch (Exception ex) {
                TraceLog.Logger.LogWarning("Failed to set background jit profile optimization root '{0}': {1}", profileRoot, ex);
            }
        }

        /// <inheritdoc cref="ProfileOptimization.StartProfile(string)" />
        public static void StartProfile(string profileName) {
            // Defaults to true, so a given name reaches the runtime only on its first start.
            StartProfile(profileName, true);
        }

        /// <inheritdoc cref="ProfileOptimization.StartProfile(string)" />
        /// <param name="ignoreSecoundProfileCall">
        /// ignore call to start profile when called twice
        /// </param>
        public static void StartProfile(string profileName, bool ignoreSecoundProfileCall) {
            // Blank names are ignored without being recorded in the set.
            if (string.IsNullOrWhiteSpace(profileName)) {
                return;
            }

            // The name is recorded even when duplicates are not ignored, so a later call with the
            // flag true will still skip it.
            bool addedToSet = AddProfileIfRequiredToStartedProfileNames(profileName);
            if (!ignoreSecoundProfileCall || addedToSet) {
                // The runtime receives the name with a suffix, for example "Startup" becomes
                // "Startup.profile".
                ProfileOptimization.StartProfile(profileName + ".profile");
                TraceLog.Logger.LogVerbose("Background jit optimization profile '{0}' started.", profileName);
            }
        }

        /// <inheritdoc cref="PrepareType(System.Type)" />
        public static void PrepareType<T>() {
            PrepareType(typeof(T));
        }

        /// <summary>
        /// Preparse type for class loading and jit compiling:
        /// * <seealso cref="RunClassConstructor(System.Type)"/>
        /// * <seealso cref="PrepareConstructors(System.Type)"/>
        /// * <seealso cref="PrepareMethods(System.Type)"/>
        /// </summary>
        public static void PrepareType([NotNull] this Type type) {
            if (type == null) {
                throw new ArgumentNullException("type");
            }
            // The static constructor runs first, then the constructors and then the methods are
            // prepared.
            RunClassConstructor(type);
            PrepareConstructors(type);
            PrepareMethods(type);
        }

        /// <inheritdoc cref="RunClassConstructor(System.Type)" />
        public static void RunClassConstructor<T>() {
            RunClassConstructor(typeof(T));
        }

        /// <summary>
        /// Runs class constructor (static constructor) to preload defined static objects.
        /// </summary>
        public static void RunClassConstructor([NotNull] this Type type) {
            if (type == null) {
                throw new ArgumentNullException("type");
            }
            RuntimeHelpers.RunClassConstructor(type.TypeHandle);
        }

        /// <inheritdoc cref="PrepareConstructors(System.Type)" />
        public static void PrepareConstructors<T>() {
            PrepareConstructors(typeof(T));
        }

        /// <summary>
        /// Prepares all constructors of specified type for jitting.
        /// </summary>
        public static void PrepareConstructors([NotNull] this Type type) {
            if (type == null) {
                throw new ArgumentNullException("type");
            }
            // Only public constructors are returned here, so non-public constructors are not
            // prepared.
            ConstructorInfo[] ci = type.GetConstructors(BindingFlags.Public | BindingFlags.Instance | BindingFlags.Static);

            foreach (ConstructorInfo ctorInfo in ci) {
                RuntimeHelpers.PrepareMethod(ctorInfo.MethodHandle);
            }
        }

        /// <inheritdoc cref="PrepareMethods(System.Type)" />
        public static void PrepareMethods<T>() {
            PrepareMethods(typeof(T));
        }

        /// <summary>
        /// Prepares all methods of specified type for jitting.
        /// </summary>
        public static void PrepareMethods([NotNull] this Type type) {
            if (type == null) {
                throw new ArgumentNullException("type");
            }
            // DeclaredOnly is not given, so inherited methods are returned as well as those the
            // type declares.
            MethodInfo[] methods = type.GetMethods(BindingFlags.Public |
                                                   BindingFlags.NonPublic |
                                                   BindingFlags.Instance |
                                                   BindingFlags.Static);

            foreach (MethodInfo method in methods) {
                // Abstract methods have no body, and generic methods cannot be prepared without
                // type arguments, so both are skipped.
                if (method.IsAbstract
                    || method.IsGenericMethod
                    || method.IsConstructor) {
                    continue;
                }
                try {
	                // An exception for one method is swallowed so that the remaining methods are
	                // still prepared.
	                RuntimeHelpers.PrepareMethod(method.MethodHandle);
                } catch (Exception) {
                }
            }
        }


        private static bool AddProfileIfRequiredToStartedProfileNames(string profileName) {
            // The lock makes the check and the add one step, so two threads passing the same name
            // get true only once between them.
            lock (StartedProfileNames) {
                if (StartedProfileNames.Contains(profileName)) {
                    return false;
                }
                StartedProfileNames.Add(profileName);
                return true;
            }
        }
    }
}
