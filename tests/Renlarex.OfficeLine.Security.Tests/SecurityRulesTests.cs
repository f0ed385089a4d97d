/*
 * Checks the access rules of OLSecurity: company access, option rights, row rules, field
 * restrictions and deputies. Security() fills the security tables in memory through TableDevice
 * and creates OLSecurity with a policy over Principals. Principals lists five users and two
 * groups, with Buchhaltung as a member of Leitung, and gives ben an NT group. Each test builds a
 * fresh instance from these rows and asks it for a verdict per company, right, and user or group.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Renlarex.OfficeLine.Data.DBSecurity;
using Xunit;

namespace Renlarex.OfficeLine.Security.Tests
{
    /// <summary>
    /// The precedence rules of company access, option rights and row rules on given rows. Users,
    /// database roles and NT memberships come from a principal strategy that holds them in memory.
    /// </summary>
    public class SecurityRulesTests
    {
        /// <summary>
        /// These are the UserType values in the rows below, telling user entries from group
        /// entries.
        /// </summary>
        private const int User = 0, Group = 1;

        /// <summary>
        /// Only the loading methods answer; every other override throws NotSupportedException.
        /// </summary>
        private sealed class Principals : SecPrincipalStrategy
        {
            public Principals(OLSecurity root) : base(root) { }

            public override Task<bool> LoadUsersAsync(SecUserCollection users)
            {
                foreach (var name in new[] { "anna", "ben", "carl", "dora", "DOM\\Vertrieb" })
                    users.Add(SecUser.Instance(SecurityRoot, name));
                return Task.FromResult(true);
            }

            public override bool LoadGroups(SecGroupCollection groups)
            {
                groups.Add(SecGroup.Instance(SecurityRoot, "Buchhaltung"));
                groups.Add(SecGroup.Instance(SecurityRoot, "Leitung"));
                return true;
            }

            public override IList<SecGroupMember> LoadGroupMembers() => new List<SecGroupMember>
            {
                new SecGroupMember { GroupName = "Buchhaltung", MemberName = "anna" },
                new SecGroupMember { GroupName = "Buchhaltung", MemberName = "carl" },
                new SecGroupMember { GroupName = "Leitung", MemberName = "Buchhaltung" },
            };

            /// <summary>
            /// Only ben belongs to an NT group, which is why the company entry of DOM\Vertrieb
            /// applies to him.
            /// </summary>
            public override IList<string> LoadNtGroupMembership(string userName) => userName == "ben" ? new List<string> { "DOM\\Vertrieb" } : new List<string>();

            public override SecUser AppendUser(SecUser user) => throw new NotSupportedException();
            public override bool AppendUserToGroup(SecUser user, string parentGroupName) => throw new NotSupportedException();
            public override bool RemoveUser(SecUser user) => throw new NotSupportedException();
            public override bool RemoveUserFromGroup(SecUser user, string parentGroupName) => throw new NotSupportedException();
            public override bool UpdateUser(SecUser user) => throw new NotSupportedException();
            public override bool MoveUserData(string oldUserName, string newsUserName) => throw new NotSupportedException();
            public override bool CopyUserData(string oldUserName, string newsUserName, bool skipDuplicateKeyErrors) => throw new NotSupportedException();
            public override void RemoveUserData(string userName) => throw new NotSupportedException();
            public override bool UserSetDatabaseRights(SecUser user, DatabaseRights databaseRights) => throw new NotSupportedException();
            public override DatabaseRights UserGetDatabaseRights(SecUser user) => throw new NotSupportedException();
            public override bool AppendGroup(SecGroup group) => throw new NotSupportedException();
            public override bool AppendGroupToGroup(string parentGroupName, string childGroupName) => throw new NotSupportedException();
            public override bool RemoveGroup(SecGroup group) => throw new NotSupportedException();
            public override bool RemoveGroupFromGroup(string parentGroupName, string childGroupName) => throw new NotSupportedException();
        }

        private static OLSecurity Security()
        {
            // In company 1, anna, Buchhaltung, ben and DOM\Vertrieb have entries, while carl and
            // dora have none. Company 2 has only Leitung's entry. Company 5, used by later tests,
            // has no company entry at all.
            var rows = new TableDevice()
                .Table("USysSecurityClients", "ClientNr,UserType,UserName,Rights",
                    new object[] { 1, User, "anna", 1 }, new object[] { 1, Group, "Buchhaltung", 3 },
                    new object[] { 1, User, "ben", 3 }, new object[] { 1, User, "DOM\\Vertrieb", 0 },
                    new object[] { 2, Group, "Leitung", 1 })
                .Table("USysSecurityPermissions", "PermissionGroup,PermissionName,Description",
                    new object[] { "Stammdaten", "Artikel", "Artikel" })
                .Table("USysSecurityOptions", "PermissionName,OptionName,Description,Rightsmask",
                    new object[] { "Artikel", "Preise", "Preise", 15 })
                .Table("USysSecurityRights", "PermissionName,OptionName,UserType,UserName,UserRights",
                    new object[] { "Artikel", "Preise", Group, "Buchhaltung", 5 },
                    new object[] { "Artikel", "Preise", User, "carl", 64 })
                .Table("USysSecurityRules", "PermissionName,RuleName,Description,ParameterDesc,ParameterType",
                    new object[] { "Artikel", "Kreise", "Kreise", "Kreis", 2 })
                .Table("USysSecurityParameter", "ParameterID,PermissionName,RuleName,UserType,UserName,CompareOperator,CompareValue,CompareValue2",
                    new object[] { 1, "Artikel", "Kreise", Group, "Buchhaltung", 6, "10", "20" })
                .Table("USysSecurityFormOptions", "FormName,ControlKey,Description,Rightsmask",
                    new object[] { "Artikel", "Preis", "Preis", 5 })
                .Table("USysSecurityFormRestrictions", "FormName,ControlKey,UserType,UserName,UserRights",
                    new object[] { "Artikel", "Preis", Group, "Leitung", 4 })
                // The deputy is named DeputyUser here, after the parameter the query filters it by.
                .Table("KHKWiedervorlagenVertreter", "Mandant,Application,State,DeputyUser,Deputeed",
                    new object[] { 1, "OL", 1, "anna", "ben" }, new object[] { 1, "OL", 1, "ben", "anna" },
                    new object[] { 1, "OL", 1, "ben", "dora" });

            var security = new OLSecurity();
            // The factory receives the OLSecurity being created and wraps Principals over it in a
            // SecPrincipalPolicy.
            Assert.True(security.Create(rows.Device(), null, null, null, null, root => new SecPrincipalPolicy(new Principals(root), null)));
            return security;
        }

        [Fact]
        public void CompanyAccessOfUsersFollowsNoneReadOnlyUnlimitedThenGroups()
        {
            var clients = Security().Clients;
            // A user entry beats the entries of the user's groups.
            Assert.Equal(ClientRights.ReadOnly, clients.ValidateUser(1, UserRights.Read, "anna"));
            // anna's own entry makes company 1 read-only for her, so Read yields ReadOnly and
            // Update yields None, even though her group Buchhaltung has an entry of its own.
            Assert.Equal(ClientRights.None, clients.ValidateUser(1, UserRights.Update, "anna"));
            // None on any NT identity of the user beats Unlimited on the user itself.
            Assert.Equal(ClientRights.None, clients.ValidateUser(1, UserRights.Read, "ben"));
            // Without a user entry the group entry counts; without any entry the caller decides.
            Assert.Equal(ClientRights.Unlimited, clients.ValidateUser(1, UserRights.Update, "carl"));
            Assert.Equal(ClientRights.Default, clients.ValidateUser(1, UserRights.Read, "dora"));
        }

        [Fact]
        public void OptionRightsComeFromGroupsAndDeniedBitsWin()
        {
            var security = Security();
            var option = security.Permissions["Artikel"].Options["Preise"];

            // Company 5 has no company entry, so the option rows decide. anna gets Buchhaltung's
            // 5, which passes Update but not Delete. carl has the same group row plus his own 64,
            // and keeps Read but loses Update.
            Assert.True(option.ValidateUser(5, UserRights.Update, "anna"));
            Assert.True(option.ValidateUser(5, UserRights.Read, "carl"));
            Assert.False(option.ValidateUser(5, UserRights.Update, "carl"));
            Assert.False(option.ValidateUser(5, UserRights.Delete, "anna"));
            // Unlimited company access passes, no company access refuses.
            Assert.True(option.ValidateUser(1, UserRights.Update, "carl"));
            // ben's None in company 1 comes from the entry of DOM\Vertrieb, as in the first test.
            Assert.False(option.ValidateUser(1, UserRights.Read, "ben"));

            // With CustomizationError set, even carl's Unlimited access to company 1 is refused.
            security.CustomizationError = true;
            Assert.False(option.ValidateUser(1, UserRights.Read, "carl"));
        }

        [Fact]
        public void RowRuleLimitsOnlyThoseItAppliesTo()
        {
            var rule = Security().Permissions["Artikel"].Rules["Kreise"];

            // Buchhaltung's parameter row, with values 10 and 20, bounds its member carl to that
            // range: 15 passes and 25 fails. dora is in no group the rule names, so 25 passes for
            // her. In company 1, carl's Unlimited access passes despite the rule.
            Assert.True(rule.Validate(5, 15, "carl"));
            Assert.False(rule.Validate(5, 25, "carl"));
            Assert.True(rule.Validate(5, 25, "dora"));
            Assert.True(rule.Validate(1, 25, "carl"));
            Assert.Equal("($&$>=10 AND $&$<=20)", rule.ToSqlString("carl").Replace(" OR ", "|"));
        }

        [Fact]
        public void ReadOnlyCompanyAccessOfAGroupHoldsForItsMemberGroupsAndItsFields()
        {
            var security = Security();
            // Leitung may only read company 2; its member group Buchhaltung has no entry there.
            Assert.Equal(ClientRights.ReadOnly, security.Clients.ValidateGroup(2, UserRights.Read, "Leitung"));
            // Buchhaltung has no company 2 entry of its own, so it inherits read-only access as a
            // member of Leitung, and Update is refused.
            Assert.Equal(ClientRights.ReadOnly, security.Clients.ValidateGroup(2, UserRights.Read, "Buchhaltung"));
            Assert.Equal(ClientRights.None, security.Clients.ValidateGroup(2, UserRights.Update, "Buchhaltung"));

            // As for a read-only user, field restrictions do not apply under read-only company
            // access; elsewhere the group's restriction holds.
            var field = security.FormPermissions["Artikel"].FormOptions["Preis"];
            // The field row gives Leitung 4 against the control's mask 5. Under read-only access
            // in company 2 the restriction is not applied, neither to Leitung nor to its member
            // group. In company 5 it holds for Leitung.
            Assert.False(field.IsDeniedForGroup(2, FieldRightOptions.EnablePossible, "Leitung"));
            Assert.False(field.IsDeniedForGroup(2, FieldRightOptions.EnablePossible, "Buchhaltung"));
            Assert.True(field.IsDeniedForGroup(5, FieldRightOptions.EnablePossible, "Leitung"));
        }

        [Fact]
        public void DeputiesAreFollowedThroughChainsAndMutualDeputies()
        {
            var security = Security();
            // anna stands in for ben and ben for anna, and ben also stands in for dora.
            var anna = security.Users["anna"];
            // anna reaches ben directly, dora through ben, and herself through ben's row back to
            // her. The result holds each name only once, so the mutual pair does not loop.
            Assert.Equal(new[] { "anna", "ben", "dora" }, anna.GetDeputeedUsers(1, "OL").Select(user => user.Name).OrderBy(name => name));
            // IsDeputyOf follows the same chain, from anna through ben to dora, while carl appears
            // in no deputy row.
            Assert.True(anna.IsDeputyOf(security.Users["dora"], 1, "OL"));
            Assert.False(security.Users["carl"].IsDeputyOf(anna, 1, "OL"));
        }
    }
}
