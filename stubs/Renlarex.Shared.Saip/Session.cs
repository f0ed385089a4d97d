// Stand-in for the maker's telemetry library (SAIP): a session that creates the metric objects
// asked for by their type GUID and keeps them until the session is ended.
using System;
using System.Collections.Generic;
using System.Reflection;

namespace Renlarex.Shared.Saip
{
    public sealed class Session : ISession
    {
        private readonly List<IMetricBase> _metrics = new List<IMetricBase>();

        internal Session()
        {
            Id = Guid.NewGuid();
        }

        public Guid Id { get; }

        internal IList<IMetricBase> Metrics => _metrics;

        /// <summary>
        /// Creates the loaded metric class whose static TypeGuid equals the given one;
        /// null when no such class is loaded.
        /// </summary>
        public IMetricBase CreateMetricObject(Guid typeGuid)
        {
            foreach (Assembly assembly in AppDomain.CurrentDomain.GetAssemblies())
            {
                Type[] types;
                try
                {
                    types = assembly.GetTypes();
                }
                catch (ReflectionTypeLoadException ex)
                {
                    types = ex.Types;
                }

                foreach (Type type in types)
                {
                    if (type == null || type.IsAbstract || !typeof(IMetricBase).IsAssignableFrom(type))
                        continue;

                    PropertyInfo typeProperty = type.GetProperty("TypeGuid", BindingFlags.Public | BindingFlags.Static);
                    if (typeProperty == null || !typeGuid.Equals(typeProperty.GetValue(null, null)))
                        continue;

                    IMetricBase metric = (IMetricBase)Activator.CreateInstance(type);
                    metric.SessionId = Id;
                    metric.Initialize();
                    lock (_metrics)
                    {
                        _metrics.Add(metric);
                    }
                    return metric;
                }
            }

            return null;
        }

        public void Dispose()
        {
            lock (_metrics)
            {
                _metrics.Clear();
            }
        }
    }
}
