/*
 * Configuration element for diagnostics settings: a performanceCounter flag, on by default, and a
 * nested trace element. Its property collection is built in code and cached. EvalContext exposes
 * the protected evaluation context to this assembly.
 */
using System.Configuration;

namespace Renlarex.Core.Configuration
{
  internal class DiagnosticsElement : ConfigurationElement
  {
    #region Properties - is fix

    private const string performanceCounterPropertyName = "performanceCounter";
    private const string tracePropertyName = "trace";

    #endregion

    #region fields

    private ConfigurationPropertyCollection _properties;

    #endregion

    #region Configurationsection
    internal ContextInformation EvalContext => EvaluationContext;

    #endregion

    #region optional XML-Attributes

    [ConfigurationProperty(performanceCounterPropertyName, DefaultValue = true, Options = ConfigurationPropertyOptions.None)]
    public bool PerformanceCounterEnabled
    {
      // The indexer returns a boxed value, so this cast relies on the property being registered as
      // bool below.
      get { return (bool)this[performanceCounterPropertyName]; }
      set { this[performanceCounterPropertyName] = value; }
    }

    #endregion

    #region Configuration sections

    [ConfigurationProperty(tracePropertyName, Options = ConfigurationPropertyOptions.None)]
    public TraceElement Trace => (TraceElement)base[tracePropertyName];

    #endregion

    protected override ConfigurationPropertyCollection Properties
    {
      get
      {
        // Built once on first read and kept in _properties. The default true registered here is
        // what PerformanceCounterEnabled returns when the attribute is absent.
        if (_properties == null)
        {
          var properties = new ConfigurationPropertyCollection();
          properties.Add(new ConfigurationProperty(performanceCounterPropertyName, typeof(bool), true));
          properties.Add(new ConfigurationProperty(tracePropertyName, typeof(TraceElement)));
          _properties = properties;
        }
        return _properties;
      }
    }
  }
}
