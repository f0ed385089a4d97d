using System;

namespace Renlarex.Core.Security
{
    /// <summary>
    /// Counts failed logins per token or token pair and locks once the limit is reached.
    /// </summary>
    public interface IAttackDetector
    {
        bool IsLocked(string lockToken1, string lockToken2);

        bool IsLocked(string lockToken);


        void RemoveLock(string lockToken1, string lockToken2);

        void RemoveLock(string lockToken);


        /// <summary>
        /// The two-token overloads key the lock on both tokens together.
        /// </summary>
        void SetLock(string lockToken1, string lockToken2);

        void SetLock(string lockToken);

        /// <summary>
        /// Aktiviert bzw. deaktiviert die Erkennung von loginversuchen
        /// wenn "isActive" true ist wird die Erkennung aktiviert sonst deaktiviert
        /// </summary>
        void Activate(bool isActive);

        /// <summary>
        /// Setzt diie anzahl von erlaubten Versuchen und
        /// die zeit bis die maximale anzahl von versuchen über-
        /// schritten wird.
        /// </summary>
        void Initialize(int maxRetries, TimeSpan waitInterval);

    }
}
