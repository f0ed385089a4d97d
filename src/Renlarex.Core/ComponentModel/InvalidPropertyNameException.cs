using System;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    /// A property of this name does not exist on the type.
    /// </summary>
    [Serializable]
    public class InvalidPropertyNameException : ArgumentException
    {
        public InvalidPropertyNameException(string propertyName, Type type)
            : base(string.Format("The type '{0}' has no property '{1}'.", type?.FullName, propertyName), "propertyName")
        {
            PropertyName = propertyName;
            Type = type;
        }

        public string PropertyName { get; private set; }

        public Type Type { get; private set; }
    }
}
