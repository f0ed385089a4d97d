using Renlarex.Core.Settings;

namespace Renlarex.Settings.OfficeLine
{
  public interface IConfigurationAccess 
  {
    /// <summary>
    /// Gives separate access to machine-wide, per-user and remote registry configuration.
    /// </summary>
    IRegistryAccess LocalMachineConfig { get; }
    IRegistryAccess CurrentUserConfig { get; }
    IRegistryAccess RemoteRegistry { get; }

    /// <summary>
    /// The Windows registry keys and the dispatchers (config file first, registry otherwise), the
    /// registry keys of the application and its data folders, as ConfigurationAccess offers them.
    /// </summary>
    IRegistryAccess LocalMachineRegistry { get; }
    IRegistryAccess CurrentUserRegistry { get; }
    IRegistryAccess LocalMachine { get; }
    IRegistryAccess CurrentUser { get; }
    string RegistryDefaultKey { get; }
    string RemoteRegistryDefaultKey { get; }
    string GetApplicationDataPath(bool allUsers);
  }
}
