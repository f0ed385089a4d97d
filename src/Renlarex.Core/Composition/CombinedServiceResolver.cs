/*
 * Resolves services from a MEF composition container that combines parts found in an aggregate
 * catalog with instances registered directly. Registered instances go into a
 * RegistrationServiceResolver, which the container reaches through a ResolverExportProvider.
 * Catalogs are added to the shared AggregateCatalog that the container was built over. Every
 * lookup goes through the container, so a single call finds both kinds of export.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition;
using System.ComponentModel.Composition.Hosting;
using System.ComponentModel.Composition.Primitives;

namespace Renlarex.Core.Composition
{
  public class CombinedServiceResolver : IServiceResolver
  {
private readonly AggregateCatalog _compostionCatalog;
   private readonly CompositionServiceResolver _compositionResolver;
    public CombinedServiceResolver()
      : this(new AggregateCatalog())
    { }

    private readonly RegistrationServiceResolver _registrationResolver=new RegistrationServiceResolver();

    public CombinedServiceResolver(AggregateCatalog catalog)
    {
      _compostionCatalog = catalog;

      var exportProvider=new ResolverExportProvider(_registrationResolver);

      var container=new CompositionContainer(_compostionCatalog,exportProvider);
      _compositionResolver=new CompositionServiceResolver(container);
    }


    public void RegisterService(Type serviceType, object instance)
    {
      _registrationResolver.RegisterService(serviceType, instance);
    }

    public void RegisterService<T>(object instance)
    {
      _registrationResolver.RegisterService<T>(instance);
    }

    public void RegisterCatalog(params ComposablePartCatalog[] catalogs)
    {
      foreach (var catalog in catalogs)
      {
        _compostionCatalog.Catalogs.Add(catalog);
      }
    }


    public object GetInstance(Type serviceType)
    {
      return _compositionResolver.GetInstance(serviceType);
    }

    public IEnumerable<object> GetAllInstances(Type serviceType)
    {
     return _compositionResolver.GetAllInstances(serviceType);
    }
  }
}
