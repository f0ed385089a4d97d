/*
 * Hands out InstanceFactory objects for five service contracts, each tied to a fixed
 * assembly-qualified type name held in a public static field. Each method builds a new factory on
 * every call and caches nothing, so callers that need one shared factory must keep the returned
 * object themselves.
 */
using System;
using Renlarex.OfficeLine.Contracts;

namespace Renlarex.OfficeLine.Shared
{
    public class ApplicationManagementServiceFactory
    {
        /// <summary>
        /// Each name has the full assembly-qualified form: namespace-qualified type, assembly,
        /// version, culture and public key token. Changing any part of it, the version included,
        /// makes the string name a different type, so it has to match the assembly that is actually
        /// deployed.
        /// </summary>
        public static readonly string DatabaseUserServiceTypeName =
            "Renlarex.Shared.AMSClient.DatabaseUserManagementService, Renlarex.Shared.AMSClient, Version=7.0.0.0, Culture=neutral, PublicKeyToken=null";

        public static readonly string ApplicationUserServiceTypeName =
            "Renlarex.Shared.AMSClient.ApplicationUserService, Renlarex.Shared.AMSClient, Version=7.0.0.0, Culture=neutral, PublicKeyToken=null";

        public static readonly string CredentialServiceTypeName =
            "Renlarex.Shared.AMSClient.DatabaseUserCredentialService, Renlarex.Shared.AMSClient, Version=7.0.0.0, Culture=neutral, PublicKeyToken=null";

        public static readonly string DatabaseManagementServiceTypeName =
            "Renlarex.Shared.AMSClient.DatabaseManagementService, Renlarex.Shared.AMSClient, Version=7.0.0.0, Culture=neutral, PublicKeyToken=null";

        public static readonly string SubscriptionInfoServiceTypeName =
            "Renlarex.Shared.AMSClient.SubscriptionInfoService, Renlarex.Shared.AMSClient, Version=7.0.0.0, Culture=neutral, PublicKeyToken=null";


        /// <summary>
        /// The generic argument fixes the contract the created instance is used as, while the
        /// string picks the concrete type.
        /// </summary>
        public static InstanceFactory<IDatabaseUserManagementService> DatabaseUserService()
        {
            return new InstanceFactory<IDatabaseUserManagementService>(DatabaseUserServiceTypeName);
        }


        public static InstanceFactory<IApplicationUserService> ApplicationUserService()
        {
            return new InstanceFactory<IApplicationUserService>(ApplicationUserServiceTypeName);
        }

        /// <summary>
        /// This method's name differs from its field's name: it uses CredentialServiceTypeName.
        /// </summary>
        public static InstanceFactory<IDatabaseUserCredentialService> DatabaseCredentialsService()
        {
            return new InstanceFactory<IDatabaseUserCredentialService>(CredentialServiceTypeName);
        }


        public static InstanceFactory<IDatabaseManagementService> DatabaseManagementService()
        {
            return new InstanceFactory<IDatabaseManagementService>(DatabaseManagementServiceTypeName);
        }

        public static InstanceFactory<ISubscriptionInfoService> SubscriptionInfoService()
        {
            return new InstanceFactory<ISubscriptionInfoService>(SubscriptionInfoServiceTypeName);
        }
    }
}
