/*
 * Looks up exports by the MEF contract name derived from a service type, and returns either the
 * first match or all of them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel.Composition;
using System.ComponentModel.Composition.Hosting;

namespace Renlarex.Core.Composition
{
  public class CompositionServiceResolver : IServiceResolver
  {
    private readonly ExportProvider _provider;
    public CompositionServiceResolver(ExportProvider provider)
    {
      _provider = provider;
    }

    public object GetInstance(Type serviceType)
    {
      // GetExports yields lazy exports, so only the first one's Value is created below. With no
      // match the method returns null instead of throwing.
      var instances = _provider.GetExports<object>(AttributedModelServices.GetContractName(serviceType));
      if (instances.Any())
        return instances.First().Value;

      return null;
    }

    public IEnumerable<object> GetAllInstances(Type serviceType)
    {
      return _provider.GetExportedValues<object>(AttributedModelServices.GetContractName(serviceType));
    }
  }
}
