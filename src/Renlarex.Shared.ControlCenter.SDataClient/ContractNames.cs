/*
 * Contract-name constants, usable as the contractName given to ClientSettings or
 * ResourceStoreItemIdentifier.
 */
namespace Renlarex.Shared.ControlCenter.SDataClient {
    internal class ContractNames {
        public const string Designer = "ControlCenterDesigner";

        public const string Metadata = "ControlCenterMetadata";
        public const string Data = "ControlCenterData";

        public const string References = "DataReferences";
        public const string MasterData = "MasterData";
    }
}
