namespace Renlarex.Settings.OfficeLine
{
  /////////////////////////////////////////////////////////////////
  /// <summary>
  ///   Anwendugsprofile auf dem Server
  /// </summary>
  /////////////////////////////////////////////////////////////////
  public enum ASPModes
  {
    /// <summary>
    /// None is the default value, so an uninitialised field means no profile.
    /// </summary>
    None,
    Demo,
    Run,
    /// <summary>
    /// The name other versions use for None.
    /// </summary>
    Default = None
  }
}
