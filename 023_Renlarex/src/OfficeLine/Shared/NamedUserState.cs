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
    IsManipulatedNamedUser = 2
  }
}
