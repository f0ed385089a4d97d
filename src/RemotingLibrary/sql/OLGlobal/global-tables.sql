-- Tables of the ERP's global database (OLGlobal) that the opening of a Mandant reads, typed as in main-1-tables.sql.

-- USysSetup: 016 GlobalEntityTableInfo.cs (GlobalDevice keeps its GUID row here and writes it on first use).
CREATE TABLE [USysSetup] (
    [Tree] varchar(64) NOT NULL,
    [Token] varchar(64) NOT NULL,
    [Property] varchar(64) NOT NULL,
    [Value] varchar(max) NULL,
    [Timestamp] timestamp NOT NULL,
    PRIMARY KEY ([Tree], [Token], [Property])
);
GO

-- The fixed rights masks of the light clients (OLSecurity, SecOption), named after the version (CommonSettings.VersionInfo:
-- 8.0 revision 0 without a BuildInfo.xml). No table description holds it: its columns are those the code reads, typed
-- like the same columns of USysSecurityRights. It holds no row: no user of this installation is a named user of a
-- light client, so no mask applies.
CREATE TABLE [USysSecurityRightsFixed08000000] (
    [PermissionName] varchar(255) NOT NULL,
    [OptionName] varchar(100) NOT NULL,
    [UserName] varchar(128) NOT NULL,
    [UserRights] smallint NULL,
    PRIMARY KEY ([PermissionName], [OptionName], [UserName])
);
GO
