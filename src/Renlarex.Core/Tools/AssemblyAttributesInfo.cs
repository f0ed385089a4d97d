/*
 * Reads the descriptive metadata of one assembly. Each string property looks up its attribute
 * through GetAttribute and yields null when the attribute is absent, while Version comes from the
 * assembly name instead.
 */
using System;
using System.Reflection;

namespace Renlarex.Core.Tools
{
    public class AssemblyAttributesInfo
    {
        private readonly Assembly _assembly;

        public AssemblyAttributesInfo(Assembly assembly)
        {
            _assembly = assembly;
        }

        public string Title
        {
            get
            {
                var value = GetAttribute<AssemblyTitleAttribute>();

                return value == null
                           ? null
                           : value.Title;
            }
        }

        public string Description
        {
            get
            {
                var value = GetAttribute<AssemblyDescriptionAttribute>();

                return value == null
                           ? null
                           : value.Description;
            }
        }

        public string Company
        {
            get
            {
                var value = GetAttribute<AssemblyCompanyAttribute>();

                return value == null
                           ? null
                           : value.Company;
            }
        }

        public string Product
        {
            get
            {
                var value = GetAttribute<AssemblyProductAttribute>();

                return value == null
                           ? null
                           : value.Product;
            }
        }

        public string Copyright
        {
            get
            {
                var value = GetAttribute<AssemblyCopyrightAttribute>();

                return value == null
                           ? null
                           : value.Copyright;
            }
        }

        public string Trademark
        {
            get
            {
                var value = GetAttribute<AssemblyTrademarkAttribute>();

                return value == null
                           ? null
                           : value.Trademark;
            }
        }

        public string FileVersion
        {
            get
            {
                var value = GetAttribute<AssemblyFileVersionAttribute>();

                return value == null ? null
                                     : value.Version;
            }
        }

        public string Version
        {
            get { return _assembly.GetName().Version.ToString(); }
        }

        private T GetAttribute<T>() where T : Attribute
        {
            // A null assembly gives null for every attribute-based property instead of an
            // exception.
            if (_assembly == null) {
                return default(T);
            }

            // Only attributes declared on this assembly are looked up.
            var attributes = _assembly.GetCustomAttributes(typeof(T), false);

            if (attributes.Length == 0)
                return default(T);

            // Only an exact type match is returned, so an attribute that is a subclass of T yields
            // null here even though GetCustomAttributes returned it.
            if (attributes[0].GetType() == typeof(T))
                return (T)attributes[0];
            else
                return default(T);
        }
    }
}
