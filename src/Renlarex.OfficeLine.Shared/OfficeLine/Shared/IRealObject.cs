namespace Renlarex.OfficeLine.Shared
{
  /// <summary>
  /// Lets callers reach the underlying object behind a wrapper.
  /// </summary>
  public interface IRealObject
  {
    //////////////////////////////////////////////////////////////////////
    //
    // abstrakter Zugriff auf das verwrappste reale Objekt
    //
    //////////////////////////////////////////////////////////////////////
    object GetRealObject();
  }
}
