/*
 * Configuration section holding a single trace element. Its property collection is created on
 * first access and cached in _properties.
 */
using System.Configuration;

namespace Renlarex.Core.Configuration
{
  public class RenlarexDiagnosticsSection : ConfigurationSection
  {
    #region Properties - is fix

    private const string tracePropertyName = "trace";

    #endregion

    #region fields
    private ConfigurationPropertyCollection _properties;
    #endregion

    #region Configuration sections
    [ConfigurationProperty(tracePropertyName, Options = ConfigurationPropertyOptions.None)]
    public TraceElement Trace => (TraceElement)base[tracePropertyName];

    #endregion

    protected override ConfigurationPropertyCollection Properties
    {
      get
      {
        if (_properties == null)
        {
          var properties =
            new ConfigurationPropertyCollection
            {
              new ConfigurationProperty(tracePropertyName, typeof(TraceElement), null, ConfigurationPropertyOptions.None)
            };
          _properties = properties;
        }
        return _properties;
      }
    }
  }
}
