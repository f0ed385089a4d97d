/*
 * Extension methods that rewrite partner and package identifiers inside a DataContainer tree,
 * changing them from a source partner/package pair to a target pair. FullQualifyResources and
 * ChangePartnerAndPackage each edit the container's own fields first. They then recurse into list
 * children (each DataContainer in a DataContainerSet) and complex children, passing the same four
 * ids down. ChangePartnerAndPackage also rewrites the key value, partner/package field pairs and
 * macro command arguments. Through HandleResources and its three Handle helpers, it also rewrites
 * $[...] placeholder calls whose first two arguments name the source partner and package. All
 * changes are made in place on the containers.
 */
namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    using System;
    using System.Globalization;
    using System.Linq;
    using System.Text.RegularExpressions;
    using JetBrains.Annotations;
    using Renlarex.Core.Data;

    public static class MetadataElementExtensions
    {
        /// <summary>
        /// Null input returns null; otherwise the container is cast to T and the key value property
        /// of the cast result is refreshed before it is returned.
        /// </summary>
        [ContractAnnotation("null => null; notnull => notnull")]
        public static T CastAsAndRefreshKeyValue<T>(this DataContainer element)
            where T : MetadataElement, new()
        {
            if (element == null)
            {
                return null;
            }

            T childElement = element.CastAs<T>();
            childElement.UpdateKeyValueProperty();
            return childElement;
        }

        /// <summary>
        /// Volldifferenziert alle PlaceORessourcen im Datencontainer.
        /// </summary>
        /// <param name="item">Der Datencontainer, in dem die PlatzhalterRessourcen voll differnziert werden sollen.</param>
        /// <param name="sourcePartnerId">PartnerId des Ursprungsobjekts.</param>
        /// <param name="sourcePackageId">PackageId des Ursprungsobjekts.</param>
        /// <param name="targetPartnerId">PartnerId des Zielobjekts.</param>
        /// <param name="targetPackageId">PackageId des Zielobjekts.</param>
        public static void FullQualifyResources(this DataContainer item, string sourcePartnerId, string sourcePackageId,
            string targetPartnerId, string targetPackageId)
        {
            // soll die Befüllung der PartnerId und PackageId aus der item nehmen. Wichtig falls nur eine der Angaben nicht gesetzt ist.
            if (string.IsNullOrEmpty(sourcePartnerId))
            {
                // A missing id falls back to the container's own PartnerId or PackageId field, or
                // an empty string if that field is null or absent. Source and target fall back to
                // the same field values.
                sourcePartnerId = item["PartnerId"].GetStringEmptyOrValue();
            }

            if (string.IsNullOrEmpty(sourcePackageId))
            {
                sourcePackageId = item["PackageId"].GetStringEmptyOrValue();
            }

            if (string.IsNullOrEmpty(targetPartnerId))
            {
                targetPartnerId = item["PartnerId"].GetStringEmptyOrValue();
            }

            if (string.IsNullOrEmpty(targetPackageId))
            {
                targetPackageId = item["PackageId"].GetStringEmptyOrValue();
            }

            // The names are copied first because the loop writes values back into item.
            var fieldNames = item.FieldNames.ToArray();
            foreach (var fieldName in fieldNames)
            {
                // Only non-empty string values are handed to PlaceholderResolution.FullQualify;
                // nulls and values of any other type are skipped.
                if (item[fieldName] is string && !string.IsNullOrEmpty(item[fieldName].GetStringEmptyOrValue()))
                {
                    var source = item[fieldName].GetStringEmptyOrValue();
                    if (PlaceholderResolution.FullQualify(ref source, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId))
                    {
                        // The field is written back only when FullQualify returns true.
                        item[fieldName] = source;
                    }
                }
            }

            if (item.Children == null)
            {
                return;
            }

            // The recursion passes the ids resolved at this level, so a child whose own PartnerId
            // or PackageId differs still uses the values taken from its parent when the caller
            // gave none.
            foreach (var child in item.Children)
            {
                if (child.ElementType.Equals(DataContainerElementType.List))
                {
                    // wir haben einen Container List gefunden
                    var dataContainerSet = child as DataContainerSet;
                    if (dataContainerSet != null)
                    {
                        foreach (DataContainer childItem in dataContainerSet)
                        {
                            FullQualifyResources(childItem, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId);
                        }
                    }
                }
                else if (child.ElementType.Equals(DataContainerElementType.Complex))
                {
                    // wir haben einen Container Single gefunden
                    var dataContainer = child as DataContainer;
                    if (dataContainer != null)
                    {
                        FullQualifyResources(dataContainer, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId);
                    }
                }
            }
        }

        /// <summary>
        /// Existieren Daten im Container, so werden die Partner IDs und/oder Package IDs ersetzt.
        /// Es ist möglich, dass die Partner Id nicht ersetzt wird, weil die Partnerid nicht mit der sourcePartnerId überein stimmt.
        /// Alle Platzhalter Ressourcen in einem Container werden bei dieser Methode ebenfalls ersetzt.
        /// </summary>
        /// <param name="item">Ein Container</param>
        /// <param name="sourcePartnerId">Die PartnerId des Ursprünglichem Containers.</param>
        /// <param name="sourcePackageId">Die PackageId des Ursprünglichem Containers.</param>
        /// <param name="targetPartnerId">Die neue Partner Id(es wird kein Lookup für die Partner Id ausgeführt).</param>
        /// <param name="targetPackageId">Die neue Package Id(es wird kein Lookup für die Package Id ausgeführt).
        /// </param>
        public static void ChangePartnerAndPackage(this DataContainer item, string sourcePartnerId, string sourcePackageId, string targetPartnerId,
            string targetPackageId)
        {
            // An empty target package means only partner ids are changed; package fields, the key
            // value's last segment and macro package segments stay as they are.
            bool hasPackageChange = !string.IsNullOrEmpty(targetPackageId);

            // A container whose own non-empty PartnerId differs from sourcePartnerId is left alone
            // together with its whole subtree, because the return also skips the child recursion
            // below. An empty or missing PartnerId does not stop processing.
            if (item.ContainsField("PartnerId"))
            {
                if (!item.ContainsField("PartnerId") || !string.IsNullOrEmpty(item["PartnerId"].GetStringEmptyOrValue()) && !item["PartnerId"].Equals(sourcePartnerId))
                {
                    return;
                }
            }

            if (!string.IsNullOrEmpty(item.KeyValue) && item.ContainsField("PartnerId") && !string.IsNullOrEmpty(item["PartnerId"].GetStringEmptyOrValue()))
            {
                // Swaps the partner segment in the dotted key value, matched with a dot on both
                // sides. Example: KeyValue Entity.P1.Pk1 with PartnerId P1 and target P2 becomes
                // Entity.P2.Pk1. A partner standing as the first or last segment is not matched.
                item.KeyValue = item.KeyValue.Replace("." + item["PartnerId"].GetStringEmptyOrValue() + ".", "." + targetPartnerId + ".");
                item["PartnerId"] = targetPartnerId;
            }

            if (hasPackageChange && !string.IsNullOrEmpty(item.KeyValue) && item.ContainsField("PackageId") && !string.IsNullOrEmpty(item["PackageId"].GetStringEmptyOrValue()))
            {
                // The package is taken to be the last dotted segment of the key value. Example:
                // Entity.P2.Pk1 with target Pk2 becomes Entity.P2.Pk2. A key value without dots is
                // replaced by the target package as a whole.
                var segments = item.KeyValue.Split('.');
                segments[segments.Length - 1] = targetPackageId;
                item.KeyValue = string.Join(".", segments);
                item["PackageId"] = targetPackageId;
            }

            var fieldNames = item.FieldNames.ToArray();

            // PartnerId and PackageId were handled above. Every other field is checked, in order,
            // as a partner/package field pair, a string that may hold placeholders, or a macro
            // command.
            foreach (var fieldName in fieldNames.Where(fieldName => !fieldName.Equals("PartnerId") && !fieldName.Equals("PackageId")))
            {
                if (fieldName.EndsWith("PartnerId") && !string.IsNullOrEmpty(item[fieldName].GetStringEmptyOrValue()))
                {
                    // Derives the matching package field from the partner field name, so
                    // OwnerPartnerId pairs with OwnerPackageId. Both must be non-empty and equal
                    // the source ids before either is changed. A partner field without its package
                    // field is left unchanged.
                    var packageId = fieldName.Substring(0, fieldName.LastIndexOf("PartnerId", StringComparison.InvariantCultureIgnoreCase)) + "PackageId";
                    if (item.ContainsField(packageId) && !string.IsNullOrEmpty(item[fieldName].GetStringEmptyOrValue()) && !string.IsNullOrEmpty(item[packageId].GetStringEmptyOrValue()) && item[fieldName].Equals(sourcePartnerId) && item[packageId].Equals(sourcePackageId))
                    {
                        item[fieldName] = targetPartnerId;
                        if (hasPackageChange)
                        {
                            item[packageId] = targetPackageId;
                        }
                    }
                }
                else if (item[fieldName] is string && !string.IsNullOrEmpty(item[fieldName].GetStringEmptyOrValue()))
                {
                    var source = item[fieldName].GetStringEmptyOrValue();
                    // HandleResources rewrites $[GetString(...)], $[GetConstant(...)] and
                    // $[GetMandantProperty(...)] calls that name the source partner and package.
                    if (HandleResources(ref source, sourcePartnerId, sourcePackageId))
                    {
                        item[fieldName] = source;
                    }
                }
                else if (item[fieldName] is Enumerations.MacroCommand)
                {
                    var macroCommand = (Enumerations.MacroCommand)item[fieldName];
                    if (item.Children != null && item.Children.Any())
                    {
                        // The macro's argument comes from the first element of the container's
                        // first child. That child must be a DataContainerSet whose first element
                        // has a string Value containing a dot; anything else leaves the macro
                        // unchanged.
                        var child = item.Children.First() as DataContainerSet;
                        if (child != null && child.Count > 0 && child[0].ContainsField("Value") && child[0]["Value"] is string)
                        {
                            var valueString = (string)child[0]["Value"];
                            if (!string.IsNullOrEmpty(valueString) && valueString.Contains('.'))
                            {
                                var innerValueArray = valueString.Split('.');
                                switch (macroCommand)
                                {
                                    // For these commands the value is split as
                                    // partner.package.name. With source P1, target P2 and target
                                    // package Pk2, P1.Pk1.Name becomes P2.Pk2.Name. Values with
                                    // other than three segments are not touched.
                                    case Enumerations.MacroCommand.ProtocolEvent:
                                    case Enumerations.MacroCommand.Error:
                                    case Enumerations.MacroCommand.MessageField:
                                        if (innerValueArray.Length == 3)
                                        {
                                            if (sourcePartnerId.Equals(innerValueArray[0]))
                                            {
                                                innerValueArray[0] = targetPartnerId;
                                                if (hasPackageChange)
                                                {
                                                    innerValueArray[1] = targetPackageId;
                                                }

                                                child[0]["Value"] = string.Join(".", innerValueArray);
                                            }
                                        }

                                        break;
                                    // The same rule applies with four segments and the partner and
                                    // package first: P1.Pk1.A.B becomes P2.Pk2.A.B.
                                    case Enumerations.MacroCommand.ErrorToMessageList:
                                    case Enumerations.MacroCommand.InfoToMessageList:
                                        if (innerValueArray.Length == 4)
                                        {
                                            if (sourcePartnerId.Equals(innerValueArray[0]))
                                            {
                                                innerValueArray[0] = targetPartnerId;
                                                if (hasPackageChange)
                                                {
                                                    innerValueArray[1] = targetPackageId;
                                                }

                                                child[0]["Value"] = string.Join(".", innerValueArray);
                                            }
                                        }

                                        break;

                                    case Enumerations.MacroCommand.SearchDataRecord:
                                    case Enumerations.MacroCommand.OpenReport:
                                    case Enumerations.MacroCommand.OpenSelectionDialog:
                                        // nur geändert, wenn der Partner übereinstimmt
                                        if (innerValueArray.Length == 3)
                                        {
                                            if (sourcePartnerId.Equals(innerValueArray[1]))
                                            {
                                                innerValueArray[1] = targetPartnerId;
                                                if (hasPackageChange)
                                                {
                                                    innerValueArray[2] = targetPackageId;
                                                }

                                                child[0]["Value"] = string.Join(".", innerValueArray);
                                            }
                                        }

                                        break;
                                }
                            }
                        }
                    }
                }
            }

            if (item.Children == null)
            {
                return;
            }

            // Children are processed after this container's fields and receive the caller's
            // original ids; empty sets are skipped.
            foreach (var child in item.Children)
            {
                if (child.ElementType.Equals(DataContainerElementType.List))
                {
                    // wir haben einen Container List gefunden
                    var dataContainerSet = child as DataContainerSet;
                    if (dataContainerSet != null && dataContainerSet.Count > 0)
                    {
                        foreach (DataContainer childItem in dataContainerSet)
                        {
                            ChangePartnerAndPackage(childItem, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId);
                        }
                    }
                }
                else if (child.ElementType.Equals(DataContainerElementType.Complex))
                {
                    // wir haben einen Container Single gefunden
                    var dataContainer = child as DataContainer;
                    if (dataContainer != null)
                    {
                        ChangePartnerAndPackage(dataContainer, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId);
                    }
                }
            }
        }

        /// <summary>
        /// Turns null into an empty string and anything else into its ToString text, so field
        /// values can be tested with string.IsNullOrEmpty.
        /// </summary>
        private static string GetStringEmptyOrValue([CanBeNull] this object value)
        {
            return value == null ? string.Empty : value.ToString();
        }

        private static bool HandleResources(ref string source, string sourcePartnerId, string sourcePackageId)
        {
            // Returns true whenever one of the three markers occurs in source, even if no
            // placeholder inside matched the source ids. The caller then writes back a string that
            // may be unchanged.
            bool hasChange = false;
            if (source.Contains("$[GetString("))
            {
                HandleGetString(ref source, sourcePartnerId, sourcePackageId);
                hasChange = true;
            }

            if (source.Contains("$[GetConstant("))
            {
                HandleGetConstant(ref source, sourcePartnerId, sourcePackageId);
                hasChange = true;
            }

            if (source.Contains("$[GetMandantProperty("))
            {
                HandleGetMandantProperty(ref source, sourcePartnerId, sourcePackageId);
                hasChange = true;
            }

            return hasChange;
        }

        private static void HandleGetString(ref string source, string sourcePartnerId, string sourcePackageId)
        {
            if (string.IsNullOrEmpty(source))
            {
                return;
            }

            // Arguments may contain word characters, commas and hyphens. A placeholder qualifies
            // only with exactly four arguments whose first two equal the source partner and
            // package; those two are dropped. Example: with P1 and Pk1,
            // $[GetString(P1,Pk1,Title,007)] becomes $[GetString(Title,7)]. A non-numeric fourth
            // argument becomes 0 because the TryParse result is not checked.
            var hits = Regex.Matches(source, @"\$\[GetString\([\w,-]+\)\]");
            foreach (Match match in hits)
            {
                string mergeValue;

                string inner = match.Value;
                inner = inner.Replace("$[GetString(", string.Empty);
                inner = inner.Replace(")]", string.Empty);
                var innerValues = inner.Split(',');
                var count = innerValues.Count();

                if (count == 4)
                {
                    int index;
                    int.TryParse(innerValues[3], out index);
                    if (sourcePartnerId.Equals(innerValues[0]) && sourcePackageId.Equals(innerValues[1]))
                    {
                        mergeValue = string.Join(','.ToString(CultureInfo.InvariantCulture), innerValues[2], index.ToString(CultureInfo.InvariantCulture));
                    }
                    else
                    {
                        // The first placeholder that does not qualify ends the method, leaving it
                        // and all later placeholders in source as they were.
                        return;
                    }
                }
                else
                {
                    return;
                }

                // Replace rewrites every identical occurrence of the matched text at once.
                source = source.Replace(match.Value, "$[GetString(" + mergeValue + ")]");
            }
        }

        private static void HandleGetConstant(ref string source, string sourcePartnerId, string sourcePackageId)
        {
            if (string.IsNullOrEmpty(source))
            {
                return;
            }

            // This follows the scheme of HandleGetString, but with three arguments and no hyphens.
            // For source P1/Pk1, $[GetConstant(P1,Pk1,Rate)] becomes $[GetConstant(Rate)]. The
            // first placeholder that does not qualify ends the method.
            var hits = Regex.Matches(source, @"\$\[GetConstant\([\w,]+\)\]");
            foreach (Match match in hits)
            {
                string mergeValue;

                string inner = match.Value;
                inner = inner.Replace("$[GetConstant(", string.Empty);
                inner = inner.Replace(")]", string.Empty);
                var innerValues = inner.Split(',');
                var count = innerValues.Count();

                if (count == 3)
                {
                    if (sourcePartnerId.Equals(innerValues[0]) && sourcePackageId.Equals(innerValues[1]))
                    {
                        mergeValue = innerValues[2];
                    }
                    else
                    {
                        return;
                    }
                }
                else
                {
                    return;
                }

                source = source.Replace(match.Value, "$[GetConstant(" + mergeValue + ")]");
            }
        }

        private static void HandleGetMandantProperty(ref string source, string sourcePartnerId, string sourcePackageId)
        {
            if (string.IsNullOrEmpty(source))
            {
                return;
            }

            // This works like HandleGetConstant but for $[GetMandantProperty(...)]. There are
            // three arguments, and the first two must equal the source ids and are removed.
            var hits = Regex.Matches(source, @"\$\[GetMandantProperty\([\w,]+\)\]");
            foreach (Match match in hits)
            {
                string mergeValue;

                string inner = match.Value;
                inner = inner.Replace("$[GetMandantProperty(", string.Empty);
                inner = inner.Replace(")]", string.Empty);
                var innerValues = inner.Split(',');
                var count = innerValues.Count();

                if (count == 3)
                {
                    if (sourcePartnerId.Equals(innerValues[0]) && sourcePackageId.Equals(innerValues[1]))
                    {
                        mergeValue = innerValues[2];
                    }
                    else
                    {
                        return;
                    }
                }
                else
                {
                    return;
                }

                source = source.Replace(match.Value, "$[GetMandantProperty(" + mergeValue + ")]");
            }
        }
    }
}
