/*
 * Defines a cached resource entry and the identifier that keys it, both stored as DataContainer
 * values. An identifier requires contract and resource names, defaults the selector to empty and
 * the language to the current culture's two-letter code, and sets KeyValue to
 * "contract|resource|selector|language". Where expression and order-by are plain properties
 * outside that string, so they play no part in identity. An item copies its identifier's KeyValue,
 * so ResourceStore finds it under the same key. Refresh replaces ETag and Data together. Equality
 * and hashing of both types go through the joined string.
 */
using System;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Core.Expressions;
using System.Linq;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.ControlCenter.SDataClient {
    internal class ResourceStoreItem : DataContainer {
        public ResourceStoreItem() {
        }

        /// <summary>
        /// The where expression and order-by are null. A null or empty language falls back to the
        /// current culture in the identifier.
        /// </summary>
        public ResourceStoreItem(string contractName, string resourceName, string selector, string language)
            : this(new ResourceStoreItemIdentifier(contractName, resourceName, selector, null, null, language)) {
        }
		public ResourceStoreItem(ResourceStoreItemIdentifier identifier) {            
			Identifier = identifier;
            // Copied so the item's key matches the identifier's KeyValue that the ResourceStore
            // indexer looks up.
            KeyValue = Identifier.KeyValue;
        }
        public ResourceStoreItemIdentifier Identifier { get { return this.GetChild<ResourceStoreItemIdentifier>("Identifier"); } private set { this.SetChild(value, "Identifier"); } }

        /// <summary>
        /// The setter is private, so only Refresh changes the ETag.
        /// </summary>
        public string ETag { get { return this.GetValue<string>("ETag"); } private set { this["ETag"] = value; } }
        public IDataContainerElement Data {
            get { return this.GetChild("Data"); }
            // Only container and set values are stored. Any other type leaves the previous Data
            // unchanged. A null value throws when ElementType is read.
            private set {
                switch (value.ElementType) {
                    case DataContainerElementType.Complex:
                        this.SetChild(value as DataContainer, "Data");
                        break;
                    case DataContainerElementType.List:
                        this.SetChild(value as DataContainerSet, "Data");
                        break;
                    default:
                        break;
                }
            }
        }
        /// <summary>
        /// ETag is set before Data. A null data therefore throws after the ETag has changed, and a
        /// data value that is neither container nor set keeps the old Data under the new ETag.
        /// </summary>
        public void Refresh(string eTag, IDataContainerElement data) {
            this.ETag = eTag;
            this.Data = data;
        }
        public override string ToString() {
            // For example, "ControlCenterData|Orders||en".
            return Identifier.ToString();
        }
        public override int GetHashCode() {
            return ToString().GetHashCode();
        }
        public override bool Equals(object obj) {
            // The type must match exactly, so an instance of a derived type never compares equal.
            if (obj == null || obj.GetType() != typeof(ResourceStoreItem))
                return false;
            return this.Equals((ResourceStoreItem)obj);
        }
        public bool Equals(ResourceStoreItem that) {
            if (that == null) 
                return false;
            // Items compare by their identifier strings using EqualsIgnCase.
            return this.ToString().EqualsIgnCase(that.ToString());
        }
    }

    internal class ResourceStoreItemIdentifier : DataContainer {
        public ResourceStoreItemIdentifier() {
        }

        /// <summary>
        /// Reading context.Languages throws NullReferenceException on a null context before the
        /// main constructor runs. The result of ToCommaSeparated becomes the language part of the
        /// key.
        /// </summary>
        public ResourceStoreItemIdentifier(string contractName, string resourceName, string selector, IExpression whereExpression,
            ApplicationContext context) : this (contractName, resourceName, selector, whereExpression,null, context.Languages.ToCommaSeparated()) {
        }

        public ResourceStoreItemIdentifier(string contractName, string resourceName, string selector, IExpression whereExpression,string orderBy,
            ApplicationContext context) : this (contractName, resourceName, selector, whereExpression, orderBy, context.Languages.ToCommaSeparated()) {
        }

        /// <summary>
        /// No where expression and no order-by. The null language resolves to the current culture's
        /// two-letter code.
        /// </summary>
        public ResourceStoreItemIdentifier(string contractName, string resourceName, string selector)
            : this(contractName, resourceName, selector, null, null, (string)null) {
        }

        /// <summary>
        /// Null or empty contract and resource names throw ArgumentNullException. KeyValue is
        /// computed last because ToString reads the properties assigned before it.
        /// </summary>
        public ResourceStoreItemIdentifier(string contractName, string resourceName, string selector, IExpression whereExpression, string orderBy, string language) {
            if (string.IsNullOrEmpty(contractName))
                throw new ArgumentNullException("contractName");
            if (string.IsNullOrEmpty(resourceName))
                throw new ArgumentNullException("resourceName");
            ContractName = contractName;
            ResourceName = resourceName;
            // A null selector becomes empty, giving keys like "ControlCenterData|Orders||en".
            Selector = selector ?? string.Empty;
            Expression = whereExpression;
            OrderBy = orderBy;
            // Under a de-DE culture an empty language becomes "de".
            Language = string.IsNullOrEmpty(language) ? System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName : language;
            KeyValue = ToString();
        }

        public string ContractName { get { return GetValue<string>("ContractName"); } private set { this["ContractName"] = value; } }
        public string ResourceName { get { return GetValue<string>("ResourceName"); } private set { this["ResourceName"] = value; } }
        public string Selector { get { return GetValue<string>("Selector"); } private set { this["Selector"] = value; } }

        /// <summary>
        /// These two are auto-properties, not container values, so identifiers that differ only in
        /// where expression or order-by share a KeyValue and one ResourceStore slot.
        /// </summary>
        public IExpression Expression {get; private set; }
        public string OrderBy {get; private set; }
        public string Language { get { return GetValue<string>("Language"); } private set { this["Language"] = value; } }

        /// <summary>
        /// Sealed, so a derived type cannot change the string that the constructor stores as
        /// KeyValue.
        /// </summary>
        public sealed override string ToString() {
            return string.Join("|", new string[]{ContractName, ResourceName, Selector, Language});
       }
        public override int GetHashCode() {
            return ToString().GetHashCode();
        }
        public bool Equals(ResourceStoreItemIdentifier that) {
            if (that == null)
                return false;
            // Identifiers that differ only in letter case, such as "Orders" and "orders", are
            // equal here.
            return this.ToString().EqualsIgnCase(that.ToString());
        }
        public override bool Equals(object obj) {
            // Exact type match is required, as in ResourceStoreItem.Equals.
            if (obj == null || obj.GetType() != typeof(ResourceStoreItemIdentifier))
                return false;
            return this.Equals((ResourceStoreItemIdentifier)obj);
        }
    }
}
