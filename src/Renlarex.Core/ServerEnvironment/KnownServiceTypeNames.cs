/*
 * Defines the known service type names and two plain data classes for service endpoints and
 * service instances. Each class's ToString joins trimmed field values with no separators. The
 * resulting string changes whenever any of the included values changes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Xml.Serialization;
using System.Security;


namespace Renlarex.Core.ServerEnvironment
{
    public static class KnownServiceTypeNames
    {
        public const string BlobStorageServer = "Blobstorage Server";
        public const string SecureTokenServer = "Identity Server";
        public const string ApplicationServer = "Application Server";

        /// <summary>
        /// readonly fixes only the reference, so callers can still change the list's contents.
        /// SetInfrastructurePassword walks whatever the list holds, in list order.
        /// </summary>
        public static readonly List<string> _ServiceTypeNames = new List<string> { BlobStorageServer, SecureTokenServer, ApplicationServer };
    }


    /// <summary>
    ///Die Klasse beinhaltet die  Felder die zusammen einen Endpoint kennzeichnen. Eine Endpointdefinition kann von verschiedenen
    ///Serviceinstanzen ge-aliased sein.Wird ein Endpoint geändert, ändert er sich in allen in Beziehung stehenden Serviceinstanzen.
    /// </summary>
    public class ServiceEndpointDefinition
    {
        public String Name { get; set; }

        public String Address { get; set; }

        public String Authentication { get; set; }

        public String Type { get; set; }

        public String Parameter { get; set; }

     
        /// <summary>
        /// Appends the non-null fields, trimmed, in a fixed order with no separators. Name "ab"
        /// with Address "c" and Name "a" with Address "bc" therefore both give "abc".
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();

            if (Name != null)
            {
                sb.Append(Name.Trim());
            }
            if (Address != null)
            {
                sb.Append(Address.Trim());
            }
            if (Authentication != null)
            {
                sb.Append(Authentication.Trim());
            }
            if (Type != null)
            {
                sb.Append(Type.Trim());
            }
            if (Parameter != null)
            {
                sb.Append(Parameter.Trim());
            }

            return sb.ToString();
        }

    }


    /// <summary>
    /// Die Klasse Serviceinstanzdefinition definiert eine Instanz eines Dienstes zusammen mit den Endpunkten , die diese
    /// Instanz benötigt
    /// </summary>
    public class ServiceInstanceDefinition
    {
        /// <summary>
        /// The collections start out empty rather than null, so ToString can enumerate them without
        /// extra checks.
        /// </summary>
        public ServiceInstanceDefinition()
        {
            Parameters = new Dictionary<string, string>();
            Endpoints = new List<ServiceEndpointDefinition>();
        }

        public String Name { get; set; }

        public int Status { get; set; }

        public int Activated { get; set; }

        public IDictionary<String, String> Parameters { get; set; }

        public IList<ServiceEndpointDefinition> Endpoints { get; set; }


        /// <summary>
        /// Includes Activated, parameter values sorted by key, and each endpoint's ToString. Name,
        /// Status and the parameter keys are left out. For example Activated 1 with parameters
        /// b="x" and a=" y " gives "1yx" followed by the endpoint strings.
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append(Activated);

            foreach (var parameter in Parameters.OrderBy(pair => pair.Key))
            {
                if (parameter.Value != null)
                {
                    sb.Append(parameter.Value.Trim());
                }
            }

            // Endpoints are taken in list order, unlike parameters, so reordering endpoints
            // changes the string.
            foreach (var endpoint in Endpoints)
            {
                sb.Append(endpoint.ToString());
            }

            return sb.ToString();
        }

    }
}
