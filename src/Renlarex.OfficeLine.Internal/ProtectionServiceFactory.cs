/*
 * Holds one lazily built ProtectedMethodProvider for the process and hands it to the Protection
 * and Authentication helpers. Getting the provider locks on the singleton so only one is
 * constructed. Freeing disposes it and clears the field, so the next request builds a new one and
 * reruns its native setup. Freeing runs without taking that lock.
 */
namespace Renlarex.OfficeLine.Internal
{
  using System.Diagnostics;
  using System.Diagnostics.CodeAnalysis;

  /// <summary>
  /// Die Produktionsklasse für den Instanzstamm des ProtectedMethodProviders.
  /// </summary>
  [DebuggerNonUserCode, DebuggerStepThrough, SuppressMessage("Microsoft.Design", "CA1001", Justification = "Der Provider wird über FreeProtectedMethodProvider freigegeben.")]
  public sealed class ProtectionServiceFactory
  {
    #region Factory Instance
    /// <summary>
    /// Created once at type initialization; the private constructor keeps any other instance from
    /// existing.
    /// </summary>
    private static readonly ProtectionServiceFactory _instance = new ProtectionServiceFactory();

    internal static ProtectionServiceFactory Instance => _instance;
    #endregion

    #region Konstruktoren / Destruktor
    /// <summary>
    /// Class constructor.
    /// </summary>
    private ProtectionServiceFactory()
    {
      _protectedMethodProvider = null;
    }
    #endregion

    #region Membervariablen
    private ProtectedMethodProvider _protectedMethodProvider;
    #endregion

    #region Methoden
    internal ProtectedMethodProvider GetProtectedMethodProvider()
    {
      // Built on first use and kept until FreeProtectedMethodProvider drops it.
      lock (_instance)
      {
        if (_protectedMethodProvider == null)
        {
          // The provider's constructor accepts only callers from this assembly, which includes
          // this factory.
          _protectedMethodProvider = new ProtectedMethodProvider();
        }
        return _protectedMethodProvider;
      }
    }

    internal void FreeProtectedMethodProvider()
    {
      // Freeing twice is harmless, because after the first call the field is null and nothing is
      // disposed.
      var protectedMethodProvider = _protectedMethodProvider;
      if (protectedMethodProvider != null)
      {
        protectedMethodProvider.Dispose();
        _protectedMethodProvider = default(ProtectedMethodProvider);
      }
    }
    #endregion
  }
}
