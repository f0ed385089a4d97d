/*
 * Describes the trace settings: a maximum file size kept as unparsed text, a newFile flag and a
 * collection of provider elements. Properties are declared twice, through attributes and through
 * the overridden Properties collection. The getters rely on the names, types and defaults in that
 * collection.
 */
using System.Configuration;

namespace Renlarex.Core.Configuration
{
  public class TraceElement : ConfigurationElement
  {
    #region Properties - is fix

    private const string MaxFileSizePropertyName = "maxFileSize";
    private const string NewFilePropertyName = "newFile";
    private const string providersPropertyName = "providers";

    #endregion

    #region fields

    private ConfigurationPropertyCollection _properties;

    #endregion

    internal ContextInformation EvalContext => EvaluationContext;

    #region optional XML-Attributes

    [ConfigurationProperty(MaxFileSizePropertyName, Options = ConfigurationPropertyOptions.None)]
    public string MaxFileSize
    {
      // Kept as a string, so no size format is checked here. When the attribute is missing, the
      // registered default null is returned.
      get { return (string)this[MaxFileSizePropertyName]; }
      set { this[MaxFileSizePropertyName] = value; }
    }

    [ConfigurationProperty(NewFilePropertyName, Options = ConfigurationPropertyOptions.None)]
    public bool NewFile
    {
      get { return (bool)this[NewFilePropertyName]; }
      set { this[NewFilePropertyName] = value; }
    }

    #endregion

    #region Configuration sections

    [ConfigurationProperty(providersPropertyName, Options = ConfigurationPropertyOptions.None)]
    public TraceProviderElementCollection Providers => (TraceProviderElementCollection)base[providersPropertyName];

    #endregion

    protected override ConfigurationPropertyCollection Properties
    {
      get
      {
        // Built once and cached, so later reads share the same collection.
        if (_properties == null)
        {
          var properties = new ConfigurationPropertyCollection();
          properties.Add(new ConfigurationProperty(MaxFileSizePropertyName, typeof(string), null, ConfigurationPropertyOptions.None));
          // The default false registered here is what NewFile returns when the attribute is
          // absent.
          properties.Add(new ConfigurationProperty(NewFilePropertyName, typeof(bool), false, ConfigurationPropertyOptions.None));
          properties.Add(new ConfigurationProperty(providersPropertyName, typeof(TraceProviderElementCollection), null, ConfigurationPropertyOptions.None));
          _properties = properties;
        }
        return _properties;
      }
    }
  }
}
