/*
 * Makes one enum visible to COM clients through ComVisible; its only member is PeriodeJahrOffset,
 * worth 1000.
 */
using System.Runtime.InteropServices;

namespace Renlarex.OfficeLine.Shared
{
  /////////////////////////////////////////////////////////////////
  //
  // PeriodeEnum
  //
  /////////////////////////////////////////////////////////////////
  [ComVisible(true)]
  public enum PeriodeEnum
  {
    PeriodeJahrOffset = 1000
  }
}
