/*
 * Holds customer and serial-number data; its constructor and setters are internal, so only this
 * assembly can create and fill it.
 */
using System.Diagnostics.CodeAnalysis;

namespace Renlarex.Core.Licensing
{
  public class LicenseCustomerInfo
  {
    internal LicenseCustomerInfo()
    {
    }

    public string CustomerName { get; internal set; }

    public string CustomerId { get; internal set; }

    public LicenseCustomerStatus CustomerStatus { get; internal set; }

    public string SoftwareSerialNumber { get; internal set; }
  }
}
