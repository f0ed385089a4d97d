/*
 * Answers MEF imports from an IServiceResolver. It reads the import's contract name as a type
 * name, loads that type with Type.GetType, and wraps the resolver's instances as exports.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition.Hosting;
using System.ComponentModel.Composition.Primitives;
using System.Linq;

namespace Renlarex.Core.Composition
{
    public class ResolverExportProvider : ExportProvider
    {
        private readonly IServiceResolver _resolver;

        public ResolverExportProvider(IServiceResolver resolver)
        {
            _resolver = resolver;
        }

        protected override IEnumerable<Export> GetExportsCore(ImportDefinition definition,
            AtomicComposition atomicComposition)
        {
            string contractName = definition.ContractName;
            if (contractName == null)
                return Enumerable.Empty<Export>();

            // Type.GetType returns null for a name it cannot load, and that null is passed to the
            // resolver as the service type.
            var found = _resolver.GetAllInstances(Type.GetType(contractName));

            if (!found.Any())
            {
                return Enumerable.Empty<Export>();
            }
            
            // ZeroOrMore imports get one export for each instance. Any other cardinality gets a
            // single export holding the first instance.
            if (definition.Cardinality == ImportCardinality.ZeroOrMore)
            {
                return found.Select(item => new Export(contractName, () => item));
            }

            return new System.Collections.ObjectModel.Collection<Export>
            {
                new Export(contractName, () => found.FirstOrDefault())
            };
        }

        
    }
}
