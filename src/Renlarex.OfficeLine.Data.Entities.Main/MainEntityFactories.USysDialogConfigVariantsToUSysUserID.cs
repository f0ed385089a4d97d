/*
 * Hands out one data factory per entity type of the Main entity area, building each one on demand
 * from this provider's Adapter. Every property follows the same lazy pattern: the getter checks
 * its backing field, builds the factory from the current Adapter only while that field is null,
 * stores it, and returns the stored instance. After the first read, later reads return that stored
 * object, so callers share one factory per property instead of getting new ones. No property reads
 * another, so they can be used in any order, and a factory whose property is never read is never
 * constructed.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Shared;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main.DataFactories;

    public partial class MainEntityFactories : EntityAdapterProvider
    {
        /// <summary>
        /// Exposes the dialog config variants factory; the cached field is the only sign that
        /// construction has already happened, so a null field leads to a new factory on the next
        /// read.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDialogConfigVariantsFactory USysDialogConfigVariants
        {
            get
            {
                // The doubled parentheses change nothing; this is an ordinary null test on the
                // cached field.
                if ((_uSysDialogConfigVariantsFactory == null))
                {
                    // Adapter is read here, on first access, not when the provider is built, so
                    // the factory gets whatever value Adapter holds at that moment.
                    _uSysDialogConfigVariantsFactory = new USysDialogConfigVariantsFactory(this.Adapter);
                }
                return _uSysDialogConfigVariantsFactory;
            }
        }

        /// <summary>
        /// A second read skips the if body and returns the instance stored on the first read,
        /// without reading Adapter again.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDMSArchiveConfigurationFactory USysDMSArchiveConfiguration
        {
            get
            {
                if ((_uSysDMSArchiveConfigurationFactory == null))
                {
                    // Assigning before returning is what makes later reads reuse this object;
                    // returning the new instance without storing it would build a fresh factory on
                    // every read.
                    _uSysDMSArchiveConfigurationFactory = new USysDMSArchiveConfigurationFactory(this.Adapter);
                }
                return _uSysDMSArchiveConfigurationFactory;
            }
        }

        /// <summary>
        /// For example, reading USysDMSDocumentFailure twice builds one
        /// USysDMSDocumentFailureFactory on the first read, and both reads return the same object
        /// unless the field is changed in between.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDMSDocumentFailureFactory USysDMSDocumentFailure
        {
            get
            {
                if ((_uSysDMSDocumentFailureFactory == null))
                {
                    _uSysDMSDocumentFailureFactory = new USysDMSDocumentFailureFactory(this.Adapter);
                }
                return _uSysDMSDocumentFailureFactory;
            }
        }

        /// <summary>
        /// Because construction is deferred, any cost or failure of building this factory shows up
        /// at the first read of the property, not at provider creation.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDMSDocumentTypeFactory USysDMSDocumentType
        {
            get
            {
                if ((_uSysDMSDocumentTypeFactory == null))
                {
                    _uSysDMSDocumentTypeFactory = new USysDMSDocumentTypeFactory(this.Adapter);
                }
                return _uSysDMSDocumentTypeFactory;
            }
        }

        /// <summary>
        /// Returns the document type indexes factory, built from Adapter on first access and reused
        /// afterwards.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDMSDocumentTypeIndexesFactory USysDMSDocumentTypeIndexes
        {
            get
            {
                if ((_uSysDMSDocumentTypeIndexesFactory == null))
                {
                    _uSysDMSDocumentTypeIndexesFactory = new USysDMSDocumentTypeIndexesFactory(this.Adapter);
                }
                return _uSysDMSDocumentTypeIndexesFactory;
            }
        }

        /// <summary>
        /// The property and field names use the casing UsysDMSDocumentTypeMapping; callers must
        /// spell the property exactly this way to reach it.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.UsysDMSDocumentTypeMappingFactory UsysDMSDocumentTypeMapping
        {
            get
            {
                if ((_usysDMSDocumentTypeMappingFactory == null))
                {
                    // If Adapter changes after this line has run once, the cached factory keeps
                    // the one it was built with, because this constructor call does not run again.
                    _usysDMSDocumentTypeMappingFactory = new UsysDMSDocumentTypeMappingFactory(this.Adapter);
                }
                return _usysDMSDocumentTypeMappingFactory;
            }
        }

        /// <summary>
        /// Returns the DMS user factory; after the first read, reading this property again costs
        /// only a field read and a null comparison.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDMSUserFactory USysDMSUser
        {
            get
            {
                if ((_uSysDMSUserFactory == null))
                {
                    _uSysDMSUserFactory = new USysDMSUserFactory(this.Adapter);
                }
                return _uSysDMSUserFactory;
            }
        }

        /// <summary>
        /// The doublets fields factory is cached independently of the other doublets factories
        /// below, so reading one of them does not construct the others.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDoubletsFieldsFactory USysDoubletsFields
        {
            get
            {
                if ((_uSysDoubletsFieldsFactory == null))
                {
                    _uSysDoubletsFieldsFactory = new USysDoubletsFieldsFactory(this.Adapter);
                }
                return _uSysDoubletsFieldsFactory;
            }
        }

        /// <summary>
        /// Returns the doublets negative list factory, built from Adapter only while its field is
        /// still null.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDoubletsNegativeListFactory USysDoubletsNegativeList
        {
            get
            {
                if ((_uSysDoubletsNegativeListFactory == null))
                {
                    _uSysDoubletsNegativeListFactory = new USysDoubletsNegativeListFactory(this.Adapter);
                }
                return _uSysDoubletsNegativeListFactory;
            }
        }

        /// <summary>
        /// Returns the doublets numbers factory; the first read builds and stores it, and later
        /// reads hand back that stored object.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDoubletsNumbersFactory USysDoubletsNumbers
        {
            get
            {
                if ((_uSysDoubletsNumbersFactory == null))
                {
                    _uSysDoubletsNumbersFactory = new USysDoubletsNumbersFactory(this.Adapter);
                }
                return _uSysDoubletsNumbersFactory;
            }
        }

        /// <summary>
        /// Reading USysDoubletsRules does not create USysDoubletsRulesFuzzy; the two have separate
        /// fields and are built only when their own property is read.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDoubletsRulesFactory USysDoubletsRules
        {
            get
            {
                if ((_uSysDoubletsRulesFactory == null))
                {
                    _uSysDoubletsRulesFactory = new USysDoubletsRulesFactory(this.Adapter);
                }
                return _uSysDoubletsRulesFactory;
            }
        }

        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysDoubletsRulesFuzzyFactory USysDoubletsRulesFuzzy
        {
            get
            {
                if ((_uSysDoubletsRulesFuzzyFactory == null))
                {
                    _uSysDoubletsRulesFuzzyFactory = new USysDoubletsRulesFuzzyFactory(this.Adapter);
                }
                return _uSysDoubletsRulesFuzzyFactory;
            }
        }

        /// <summary>
        /// Returns the function history factory, created from Adapter on first access.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysFunctionHistoryFactory USysFunctionHistory
        {
            get
            {
                if ((_uSysFunctionHistoryFactory == null))
                {
                    _uSysFunctionHistoryFactory = new USysFunctionHistoryFactory(this.Adapter);
                }
                return _uSysFunctionHistoryFactory;
            }
        }

        /// <summary>
        /// Returns the preferences factory; as with the other properties, construction happens
        /// inside the getter rather than in a constructor.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysPreferencesFactory USysPreferences
        {
            get
            {
                if ((_uSysPreferencesFactory == null))
                {
                    _uSysPreferencesFactory = new USysPreferencesFactory(this.Adapter);
                }
                return _uSysPreferencesFactory;
            }
        }

        /// <summary>
        /// Returns the printers factory, built on demand and then cached in its backing field.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysPrintersFactory USysPrinters
        {
            get
            {
                if ((_uSysPrintersFactory == null))
                {
                    _uSysPrintersFactory = new USysPrintersFactory(this.Adapter);
                }
                return _uSysPrintersFactory;
            }
        }

        /// <summary>
        /// Returns the recent lists factory; a null field means it has not been built yet, and a
        /// non-null field means the getter returns it unchanged.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysRecentListsFactory USysRecentLists
        {
            get
            {
                if ((_uSysRecentListsFactory == null))
                {
                    _uSysRecentListsFactory = new USysRecentListsFactory(this.Adapter);
                }
                return _uSysRecentListsFactory;
            }
        }

        /// <summary>
        /// Returns the report definitions factory, created from the current Adapter on the first
        /// read only.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysReportDefinitionsFactory USysReportDefinitions
        {
            get
            {
                if ((_uSysReportDefinitionsFactory == null))
                {
                    _uSysReportDefinitionsFactory = new USysReportDefinitionsFactory(this.Adapter);
                }
                return _uSysReportDefinitionsFactory;
            }
        }

        /// <summary>
        /// Returns the search factory, cached after the first access.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSearchFactory USysSearch
        {
            get
            {
                if ((_uSysSearchFactory == null))
                {
                    _uSysSearchFactory = new USysSearchFactory(this.Adapter);
                }
                return _uSysSearchFactory;
            }
        }

        /// <summary>
        /// The security factories from here on are independent lazy properties too; reading one
        /// constructs only that one.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityClientsFactory USysSecurityClients
        {
            get
            {
                if ((_uSysSecurityClientsFactory == null))
                {
                    _uSysSecurityClientsFactory = new USysSecurityClientsFactory(this.Adapter);
                }
                return _uSysSecurityClientsFactory;
            }
        }

        /// <summary>
        /// Returns the security form group names factory, built on first read from Adapter.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityFormGroupNamesFactory USysSecurityFormGroupNames
        {
            get
            {
                if ((_uSysSecurityFormGroupNamesFactory == null))
                {
                    _uSysSecurityFormGroupNamesFactory = new USysSecurityFormGroupNamesFactory(this.Adapter);
                }
                return _uSysSecurityFormGroupNamesFactory;
            }
        }

        /// <summary>
        /// Returns the security form groups factory; its cache is separate from the form group
        /// names factory above.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityFormGroupsFactory USysSecurityFormGroups
        {
            get
            {
                if ((_uSysSecurityFormGroupsFactory == null))
                {
                    _uSysSecurityFormGroupsFactory = new USysSecurityFormGroupsFactory(this.Adapter);
                }
                return _uSysSecurityFormGroupsFactory;
            }
        }

        /// <summary>
        /// Returns the security form options factory, lazily created and then reused.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityFormOptionsFactory USysSecurityFormOptions
        {
            get
            {
                if ((_uSysSecurityFormOptionsFactory == null))
                {
                    _uSysSecurityFormOptionsFactory = new USysSecurityFormOptionsFactory(this.Adapter);
                }
                return _uSysSecurityFormOptionsFactory;
            }
        }

        /// <summary>
        /// Returns the security form restrictions factory, built from Adapter when its field is
        /// null.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityFormRestrictionsFactory USysSecurityFormRestrictions
        {
            get
            {
                if ((_uSysSecurityFormRestrictionsFactory == null))
                {
                    _uSysSecurityFormRestrictionsFactory = new USysSecurityFormRestrictionsFactory(this.Adapter);
                }
                return _uSysSecurityFormRestrictionsFactory;
            }
        }

        /// <summary>
        /// Returns the security options factory; callers get the same stored instance on every read
        /// after the first.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityOptionsFactory USysSecurityOptions
        {
            get
            {
                if ((_uSysSecurityOptionsFactory == null))
                {
                    _uSysSecurityOptionsFactory = new USysSecurityOptionsFactory(this.Adapter);
                }
                return _uSysSecurityOptionsFactory;
            }
        }

        /// <summary>
        /// Returns the security parameter factory, created on demand.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityParameterFactory USysSecurityParameter
        {
            get
            {
                if ((_uSysSecurityParameterFactory == null))
                {
                    _uSysSecurityParameterFactory = new USysSecurityParameterFactory(this.Adapter);
                }
                return _uSysSecurityParameterFactory;
            }
        }

        /// <summary>
        /// Returns the security permissions factory, lazily built and cached.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityPermissionsFactory USysSecurityPermissions
        {
            get
            {
                if ((_uSysSecurityPermissionsFactory == null))
                {
                    _uSysSecurityPermissionsFactory = new USysSecurityPermissionsFactory(this.Adapter);
                }
                return _uSysSecurityPermissionsFactory;
            }
        }

        /// <summary>
        /// Returns the security rights factory; construction runs only while its field is null.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityRightsFactory USysSecurityRights
        {
            get
            {
                if ((_uSysSecurityRightsFactory == null))
                {
                    _uSysSecurityRightsFactory = new USysSecurityRightsFactory(this.Adapter);
                }
                return _uSysSecurityRightsFactory;
            }
        }

        /// <summary>
        /// Returns the security rules factory, built from Adapter on first access.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityRulesFactory USysSecurityRules
        {
            get
            {
                if ((_uSysSecurityRulesFactory == null))
                {
                    _uSysSecurityRulesFactory = new USysSecurityRulesFactory(this.Adapter);
                }
                return _uSysSecurityRulesFactory;
            }
        }

        /// <summary>
        /// Returns the security user factory; USysSecurityUserHistory below has its own field and
        /// is not built by reading this one.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityUserFactory USysSecurityUser
        {
            get
            {
                if ((_uSysSecurityUserFactory == null))
                {
                    _uSysSecurityUserFactory = new USysSecurityUserFactory(this.Adapter);
                }
                return _uSysSecurityUserFactory;
            }
        }

        /// <summary>
        /// Returns the security user history factory, created from Adapter on its first read.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSecurityUserHistoryFactory USysSecurityUserHistory
        {
            get
            {
                if ((_uSysSecurityUserHistoryFactory == null))
                {
                    _uSysSecurityUserHistoryFactory = new USysSecurityUserHistoryFactory(this.Adapter);
                }
                return _uSysSecurityUserHistoryFactory;
            }
        }

        /// <summary>
        /// Returns the setup factory, cached after it is first built.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSetupFactory USysSetup
        {
            get
            {
                if ((_uSysSetupFactory == null))
                {
                    _uSysSetupFactory = new USysSetupFactory(this.Adapter);
                }
                return _uSysSetupFactory;
            }
        }

        /// <summary>
        /// Returns the USysSql factory, built lazily from Adapter like the rest.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysSqlFactory USysSql
        {
            get
            {
                if ((_uSysSqlFactory == null))
                {
                    _uSysSqlFactory = new USysSqlFactory(this.Adapter);
                }
                return _uSysSqlFactory;
            }
        }

        /// <summary>
        /// Returns the user-defined groups factory, constructed only when first requested.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysUserdefinedGroupsFactory USysUserdefinedGroups
        {
            get
            {
                if ((_uSysUserdefinedGroupsFactory == null))
                {
                    _uSysUserdefinedGroupsFactory = new USysUserdefinedGroupsFactory(this.Adapter);
                }
                return _uSysUserdefinedGroupsFactory;
            }
        }

        /// <summary>
        /// Returns the USysUserID factory; like every property here, it builds from Adapter while
        /// its field is null and returns the cached object afterwards.
        /// </summary>
        public Renlarex.OfficeLine.Data.Entities.Main.DataFactories.USysUserIDFactory USysUserID
        {
            get
            {
                if ((_uSysUserIDFactory == null))
                {
                    // This is the last lazy construction in the class; the factory receives the
                    // Adapter value current at this first read.
                    _uSysUserIDFactory = new USysUserIDFactory(this.Adapter);
                }
                return _uSysUserIDFactory;
            }
        }
    }
}
