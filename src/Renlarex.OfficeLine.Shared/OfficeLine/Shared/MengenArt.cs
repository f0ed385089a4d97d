/*
 * Four int-backed kinds with explicit values 0 to 3, so reordering the members keeps their
 * numbers.
 */
namespace Renlarex.OfficeLine.Shared
{
  /////////////////////////////////////////////////////////////////
  //
  // Mengenart
  //
  /////////////////////////////////////////////////////////////////
  public enum MengenArt : int
  {
    Basis = 0,
    Verkauf = 1,
    Verpackung = 2,
    Lager = 3,
  }
}
