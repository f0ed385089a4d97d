/*
 * Collection of trace provider elements, written as provider items in XML and keyed by each
 * element's name.
 */
using System;
using System.Configuration;
using Renlarex.Core.Logging;

namespace Renlarex.Core.Configuration
{
  [ConfigurationCollection(typeof(TraceProviderElement), AddItemName = "provider")]
  public class TraceProviderElementCollection : BaseConfigurationElementCollection<TraceProviderElement>
  {
    private const string providerPropertyName = "provider";

    public TraceProviderElementCollection()
      : base(providerPropertyName)
    {
    }

    protected override object GetElementKey(ConfigurationElement element)
    {
      if (element == null)
        throw new ArgumentNullException(nameof(element));
      return ((TraceProviderElement)element).Name;
    }

    /// <summary>
    /// Returning false means a second provider with the same name does not raise a duplicate-key
    /// error.
    /// </summary>
    protected override bool ThrowOnDuplicate => false;
  }
}
