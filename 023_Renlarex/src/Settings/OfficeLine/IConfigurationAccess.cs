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
  }
}
