using System;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Creates instances of a type known only by its assembly-qualified name, so the implementing
    /// assembly is needed only when an instance is asked for.
    /// </summary>
    public class InstanceFactory<T>
        where T : class
    {
        private readonly string _typeName;
        private Type _type;

        public InstanceFactory(string typeName)
        {
            if (string.IsNullOrEmpty(typeName))
                throw new ArgumentNullException(nameof(typeName));

            _typeName = typeName;
        }

        /// <summary>
        /// A new instance on every call. Throws when the type cannot be loaded or does not
        /// implement <typeparamref name="T"/>.
        /// </summary>
        public T GetInstance()
        {
            if (_type == null)
            {
                _type = Type.GetType(_typeName, true);
            }

            var instance = Activator.CreateInstance(_type) as T;
            if (instance == null)
                throw new InvalidCastException(_type.FullName + " -> " + typeof(T).FullName);

            return instance;
        }
    }
}
