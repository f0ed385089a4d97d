namespace Renlarex.OfficeLine.Shared
{
  /////////////////////////////////////////////////////////////////
  //
  // NamedUserState
  //
  /////////////////////////////////////////////////////////////////
  public enum NamedUserState : int
  {
    /// <summary>
    /// Explicit values keep stored states stable; 2 marks a manipulated named user.
    /// </summary>
    NotIsNamedUser = 0,
    IsNamedUser = 1,
    IsManipulatedNamedUser = 2,
    /// <summary>
    /// Names of the same states as the engine reads them, plus the maintenance user being set up.
    /// </summary>
    Denied = NotIsNamedUser,
    Granted = IsNamedUser,
    Creating = 3
  }
}
