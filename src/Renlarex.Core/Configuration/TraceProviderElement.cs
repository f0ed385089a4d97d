/*
 * Configuration element for one trace provider, with optional name, guid, level and keywords
 * attributes, also exposed as an IProvider. Each attribute has a matching IsSet property that uses
 * IsPropertySet. This lets callers tell a value written on this element apart from one that only
 * came from a default. The property collection is built in code on first access and cached.
 */
using System;
using System.Configuration;
using Renlarex.Core.Logging;
using Renlarex.Core.Logging.ETW;

namespace Renlarex.Core.Configuration
{
  public class TraceProviderElement : ConfigurationElement, IProvider
  {
    #region Properties - is fix

    private const string providerNamePropertyName = "name";
    private const string guidPropertyName = "guid";
    private const string levelPropertyName = "level";
    private const string KeywordsPropertyName = "keywords";

    #endregion

    #region fields

    private ConfigurationPropertyCollection _properties;

    #endregion

    #region optional Attributes

    [ConfigurationProperty(providerNamePropertyName, Options = ConfigurationPropertyOptions.None)]
    public string Name
    {
      get { return (string)this[providerNamePropertyName]; }
      set { this[providerNamePropertyName] = value; }
    }

    /// <summary>
    /// True only when name was written on this element. An omitted name leaves Name null and this
    /// false.
    /// </summary>
    public bool NameIsSet => ConfigurationExtensions.IsPropertySet(this, providerNamePropertyName);

    [ConfigurationProperty(guidPropertyName, Options = ConfigurationPropertyOptions.None)]
    public Guid Id
    {
      get { return (Guid)this[guidPropertyName]; }
      set { this[guidPropertyName] = value; }
    }

    /// <summary>
    /// Lets callers tell an explicit guid from an omitted one, since Id alone does not show whether
    /// the value was written.
    /// </summary>
    public bool IdIsSet => ConfigurationExtensions.IsPropertySet(this, guidPropertyName);

    [ConfigurationProperty(levelPropertyName, Options = ConfigurationPropertyOptions.None)]
    public ProviderLevel Level
    {
      get { return (ProviderLevel)this[levelPropertyName]; }
      set { this[levelPropertyName] = value; }
    }

    public bool LevelIsSet => ConfigurationExtensions.IsPropertySet(this, levelPropertyName);

    [ConfigurationProperty(KeywordsPropertyName, Options = ConfigurationPropertyOptions.None)]
    public string Keywords
    {
      // Keywords are returned as the raw attribute text; nothing here parses or validates them.
      get { return (string)this[KeywordsPropertyName]; }
      set { this[KeywordsPropertyName] = value; }
    }


    public bool KeywordsIsSet => ConfigurationExtensions.IsPropertySet(this, KeywordsPropertyName);

    #endregion


    #region Configuration properties

    /// <summary>
    /// Exposes the protected EvaluationContext to code in this assembly.
    /// </summary>
    internal ContextInformation EvalContext => EvaluationContext;

    #endregion

    protected override ConfigurationPropertyCollection Properties
    {
      get
      {
        // All four attributes are registered with a null default and no options, so none of them
        // is required.
        if (_properties == null)
        {
          var properties = new ConfigurationPropertyCollection();
          properties.Add(new ConfigurationProperty(providerNamePropertyName, typeof(string), null, ConfigurationPropertyOptions.None));
          properties.Add(new ConfigurationProperty(guidPropertyName, typeof(Guid), null, ConfigurationPropertyOptions.None));
          properties.Add(new ConfigurationProperty(levelPropertyName, typeof(LoggingLevel), null, ConfigurationPropertyOptions.None));
          properties.Add(new ConfigurationProperty(KeywordsPropertyName, typeof(string), null, ConfigurationPropertyOptions.None));
          _properties = properties;
        }
        return _properties;
      }
    }
  }
}
