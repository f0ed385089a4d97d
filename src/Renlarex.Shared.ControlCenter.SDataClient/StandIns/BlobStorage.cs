// Stand-in for the product's blob storage client library (Renlarex.Shared.BlobStorage), which is
// not in the tree: only the members ClientCore.InitBlobStorage calls (the service registry it is
// given is Core's). The storage service it
// reaches through the service registry is not part of this program, so opening it fails;
// InitializeAsync logs that failure ("BlobStorage is unavailable") and goes on.
using System;
using System.Security;
using Renlarex.Core.ServerEnvironment;

namespace Renlarex.Shared.BlobStorage
{
    public interface IBlobStorage
    {
        IContainer GetContainerReference(string name);
    }

    public interface IContainer
    {
        void CreateIfNotExists();

        IContainerBaseItem GetBlobReference(string path);
    }

    public interface IContainerBaseItem
    {
        bool Exists();
    }

    public static class StorageProvider
    {
        /// <summary>
        /// Always throws: this program holds no client of the blob storage service.
        /// </summary>
        public static IBlobStorage GetBlobStorage(IServiceRegistryStorage registry, string userName, SecureString password)
        {
            throw new NotSupportedException("The blob storage service client is not part of this program.");
        }
    }
}
