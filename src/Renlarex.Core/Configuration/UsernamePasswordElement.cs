/*
 * Configuration element that reads a username and password from required attributes and exposes
 * them through INamePassword.
 */
using System.Configuration;
using Renlarex.Core.Security;

namespace Renlarex.Core.Configuration
{
	public class UsernamePasswordElement : ConfigurationElement, INamePassword
	{
    #region Properties - is fix

    private const string PasswordPropertyName = "password";
    private const string UsernamePropertyName = "username";

    #endregion

    #region Configuration properties

    /// <summary>
    /// IsRequired makes loading the configuration fail when the attribute is missing. The as-cast
    /// gives null rather than throwing on a non-string value.
    /// </summary>
    [ConfigurationProperty(PasswordPropertyName, Options = ConfigurationPropertyOptions.IsRequired)]
    public string Password => this[PasswordPropertyName] as string;

    [ConfigurationProperty(UsernamePropertyName, Options = ConfigurationPropertyOptions.IsRequired)]
    public string Name => this[UsernamePropertyName] as string;

    #endregion
	}
}
