using System;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Linq;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>Enthält alle Eigenschaften einer Sicherheitsregel.</summary>
    public class SecRule
    {
        #region Fields

        private string _permissionName;
        private OLSecurity _securityRoot;
        private SecParameters _parameters;

        #endregion

        #region Properties

        /// <summary>Gets or sets the name of this rule.</summary>
        /// <value>The name of this rule.</value>
        public string Name { get; set; }

        /// <summary>Gets or sets the description of this rule.</summary>
        /// <value>The description of this rule.</value>
        public string Description { get; set; }

        /// <summary>Gets or sets the name of the parameter of this rule.</summary>
        /// <value>The name of the parameter for this rule.</value>
        public string ParameterName { get; set; }

        /// <summary>Gets or sets the datatype for the parameter (SecParameterType).</summary>
        /// <value>The datatype for the parameter (SecParameterType).</value>
        public short ParameterType { get; set; }

        /// <summary>Gets the SecParameters collection.</summary>
        /// <value>The SecParameters collection.</value>
        public SecParameters Parameters
        {
            get
            {
                // Parameters load lazily on first access using the permission and rule name, so
                // Create must have run before this getter is used.
                if (_parameters == null)
                {
                    _parameters = new SecParameters();
                    _parameters.Create(_securityRoot, _permissionName, Name, ParameterType);
                }

                return _parameters;
            }
        }

        #endregion

        #region Public methods

        /// <summary>Aktualisiert den aktuellen Datensatz in der Datenbank.</summary>
        /// <returns><c>true</c> wenn die Aktualisierung erfolgreich war; <c>false</c> im Fehlerfall.</returns>
        /// <example>
        /// Die folgende Funktion ändert die Beschreibung für eine Sicherheitsregel:
        /// <code>
        /// void ChangeRuleDescription(string username, string passwordOriginal, string permissionName, string ruleName)
        /// {
        ///     // Security-Objekt erstellen
        ///     Security sec = new Security();
        ///     
        ///     // Verbindung zum Office-System herstellen
        ///     bool connected = sec.Connect(username, passwordOriginal);
        ///     
        ///     if (connected) {
        ///         // angegebenes Recht aus der Datenbank auslesen
        ///         SecPermission permission = sec.Permissions[permissionName];
        ///         SecRule rule = permission.Rules[ruleName];
        ///         
        ///         rule.Description = "Neue Beschreibung";
        ///         rule.Update();
        ///         
        ///         sec.Disconnect();
        ///     }
        ///     
        ///     // Objekt entfernen
        ///     sec.Dispose();
        /// }
        /// </code>
        /// </example>
        public bool Update()
        {
            var command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = @"UPDATE USysSecurityRules SET
                                        ParameterDesc=@ParameterDesc, Description=@Description
                                    WHERE
                                        PermissionName=@PermissionName AND RuleName=@RuleName";
            command.AppendInParameter("ParameterDesc", typeof(string), ParameterName);
            command.AppendInParameter("Description", typeof(string), Description);
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);
            command.AppendInParameter("RuleName", typeof(string), Name);
            command.ExecuteNonQuery();

            // Bumping the revision signals that security data changed; the method returns true
            // unless the command throws.
            _securityRoot.IncrementRevision();

            return true;
        }

        /// <summary>Prüft, ob der User eine Berechtigung für den angegebenen Wert hat.</summary>
        /// <param name="mandantId">Id des Mandanten.</param>
        /// <param name="parameterValue">Zu prüfender Wert.</param>
        /// <param name="userName">User</param>
        /// <returns><c>true</c> wenn der User die entsprechende Berechtigung für den Wert hat; <c>false</c> im Fehlerfall.</returns>
        /// <example>Die folgende Prozedur prüft, ob der aktuelle User eine Mandantenberechtigung hat: 
        /// <code>
        /// void CurrentUser_Validate(int mandantId, SystemException ex)
        /// {
        ///     // angegebenes Recht aus der Datenbank auslesen
        ///     SecRule rule = Sec.Permissions["Mandant"].Rules["Mandantennr"];
        ///     
        ///     // Recht für aktuellen User und aktuellen Wert prüfen
        ///     if (!rule.Validate(mandantId, null, Sec.CurrentUser.Name) {
        ///         // Bypass setzen
        ///         ex.Bypass = true;
        ///     }
        /// }
        /// </code>
        /// </example>
        public bool Validate(short mandantId, object parameterValue, string userName)
        {
            // Set by IsRuleConfirmed once any parameter addresses the user or one of its groups;
            // used to allow access when no rule applies.
            var ruleFound = false;

            // Clients
            var clientRights = _securityRoot.Clients.ValidateUser(mandantId, UserRights.Read, userName);
            // An invalid client denies at once; unlimited or read-only client rights allow at once
            // without checking rule parameters.
            if (clientRights == ClientRights.Invalid)
            {
                return false;
            }

            if (clientRights == ClientRights.Unlimited || clientRights == ClientRights.ReadOnly)
            {
                return true;
            }

            // Checks the user and each entry of its NT group membership, with their groups; the
            // first match allows access.
            foreach (var user in _securityRoot.GetNTGroupMembership(userName))
            {
                // Rule for User?
                if (IsRuleConfirmed(UserType.User, user.Name, parameterValue, ref ruleFound))
                {
                    return true;
                }

                // Rule for Group?
                if (user.Groups.Any(group => IsRuleConfirmed(UserType.Group, group.Name, parameterValue, ref ruleFound)))
                {
                    return true;
                }
            }

            // Access is denied only when some parameter applied to the user and none confirmed the
            // value.
            return !ruleFound;
        }

        /// <summary>Prüft, ob die Gruppe eine Berechtigung für den angegebenen Wert hat.</summary>
        /// <param name="mandantId">Id des Mandanten.</param>
        /// <param name="parameterValue">Zu prüfender Wert.</param>
        /// <param name="groupName">Gruppe</param>
        /// <returns><c>true</c> wenn die Gruppe die entsprechende Berechtigung für den Wert hat; <c>false</c> im Fehlerfall.</returns>
        public bool ValidateGroup(short mandantId, object parameterValue, string groupName)
        {
            var ruleFound = false;

            // Clients
            var clientRights = _securityRoot.Clients.ValidateGroup(mandantId, UserRights.Read, groupName);
            if (clientRights == ClientRights.Invalid)
            {
                return false;
            }

            // Unlike Validate, a read-only client right does not bypass the rule check for groups.
            if (clientRights == ClientRights.Unlimited)
            {
                return true;
            }

            // This group?
            if (IsRuleConfirmed(UserType.Group, groupName, parameterValue, ref ruleFound))
            {
                return true;
            }

            // Any containing group?
            if (_securityRoot.Groups.Where(group => group.IsGroupMemberInGroup(groupName)).Any(group => IsRuleConfirmed(UserType.Group, group.Name, parameterValue, ref ruleFound)))
            {
                return true;
            }

            // If there was no rule for this type of parameter value, it is ok
            return !ruleFound;
        }

        #endregion

        #region internal methods

        internal bool Create(OLSecurity securityRoot, string permissionName)
        {
            _securityRoot = securityRoot;
            _permissionName = permissionName;
            return true;
        }

        /// <summary>
        /// Releases the lazily created parameters and the root; the rule cannot be validated or
        /// updated afterwards.
        /// </summary>
        internal void Destroy()
        {
            if (_parameters != null)
            {
                _parameters.Destroy();
            }

            _securityRoot = null;
        }

        #endregion

        #region private methods

        /// <summary>
        /// True if any parameter for this user or group accepts the value, so matching parameters
        /// combine with OR; ruleFound is only ever set, never reset.
        /// </summary>
        private bool IsRuleConfirmed(UserType userType, string userName, object parameterValue, ref bool ruleFound)
        {
            var result = false;
            foreach (var parameter in Parameters)
            {
                if (userType == parameter.UserType && userName.EqualsIgnCase(parameter.UserName))
                {
                    ruleFound = true;

                    // rule #1 ==> value fulfils the operator with the first value
                    bool confirmed;
                    // Type codes 2 and 3 compare as Int32, 8 as string, 6 and 14 as decimal; other
                    // codes compare the raw objects.
                    switch (ParameterType)
                    {
                        case 2:
                        case 3:
                            confirmed = PredicateValueComparer.Compare(
                                ConversionHelper.ToInt32(parameterValue),
                                ConversionHelper.ToInt32(parameter.Value1),
                                ToComparisonOperatorType(parameter.Operator),
                                ComparisonNullHandlingType.NullAsMin);
                            break;

                        case 8:
                            confirmed = PredicateValueComparer.Compare(
                                ConversionHelper.ToString(parameterValue),
                                ConversionHelper.ToString(parameter.Value1),
                                ToComparisonOperatorType(parameter.Operator),
                                ComparisonNullHandlingType.NullAsMin);
                            break;

                        case 6:
                        case 14:
                            confirmed = PredicateValueComparer.Compare(
                                ConversionHelper.ToDecimal(parameterValue),
                                ConversionHelper.ToDecimal(parameter.Value1),
                                ToComparisonOperatorType(parameter.Operator),
                                ComparisonNullHandlingType.NullAsMin);
                            break;

                        default:
                            confirmed = PredicateValueComparer.Compare(parameterValue, parameter.Value1, ToComparisonOperatorType(parameter.Operator), ComparisonNullHandlingType.NullAsMin);
                            break;
                    }

                    // rule #2 ==> between also checks the second value with "<="
                    if (confirmed && parameter.Operator == ParameterOperator.Between)
                    {
                        switch (ParameterType)
                        {
                            case 2:
                            case 3:
                                confirmed = PredicateValueComparer.Compare(
                                    ConversionHelper.ToInt32(parameterValue),
                                    ConversionHelper.ToInt32(parameter.Value2),
                                    ComparisonOperatorType.LessThanOrEqual,
                                    ComparisonNullHandlingType.NullAsMin);
                                break;

                            case 8:
                                confirmed = PredicateValueComparer.Compare(
                                    ConversionHelper.ToString(parameterValue),
                                    ConversionHelper.ToString(parameter.Value2),
                                    ComparisonOperatorType.LessThanOrEqual,
                                    ComparisonNullHandlingType.NullAsMin);
                                break;

                            case 6:
                            case 14:
                                confirmed = PredicateValueComparer.Compare(
                                    ConversionHelper.ToDecimal(parameterValue),
                                    ConversionHelper.ToDecimal(parameter.Value2),
                                    ComparisonOperatorType.LessThanOrEqual,
                                    ComparisonNullHandlingType.NullAsMin);
                                break;

                            default:
                                confirmed = PredicateValueComparer.Compare(parameterValue, parameter.Value2, ComparisonOperatorType.LessThanOrEqual, ComparisonNullHandlingType.NullAsMin);
                                break;
                        }
                    }

                    if (confirmed)
                    {
                        result = true;
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Builds an OR of the clauses for the user, its NT memberships and their groups, wrapped
        /// in brackets; for example "(A OR B)". Empty if no parameter applies.
        /// </summary>
        public string ToSqlString(string userName)
        {
            var queryClause = string.Empty;
            foreach (var user in _securityRoot.GetNTGroupMembership(userName))
            {
                queryClause = SqlStrings.ClauseOr(queryClause, ToSqlString(UserType.User, user.Name));

                foreach (var group in user.Groups)
                {
                    queryClause = SqlStrings.ClauseOr(queryClause, ToSqlString(UserType.Group, group.Name));
                }
            }

            if (!string.IsNullOrEmpty(queryClause))
            {
                return string.Format(CultureInfo.InvariantCulture, "({0})", queryClause);
            }

            return queryClause;
        }

        private string ToSqlString(UserType userType, string userName)
        {
            var queryClause = string.Empty;
            foreach (var parameter in Parameters)
            {
                if (userType == parameter.UserType && userName.EqualsIgnCase(parameter.UserName))
                {
                    // "$&$" marks where the caller inserts the column name; for example Between 1
                    // and 5 becomes "$&$>=1 AND $&$<=5".
                    var tempSqlClause = "$&$";

                    // Operator
                    switch (parameter.Operator)
                    {
                        case ParameterOperator.Equal:
                            tempSqlClause += "=";
                            break;
                        case ParameterOperator.Less:
                            tempSqlClause += "<";
                            break;
                        case ParameterOperator.LessEqual:
                            tempSqlClause += "<=";
                            break;
                        case ParameterOperator.Greater:
                            tempSqlClause += ">";
                            break;
                        case ParameterOperator.GreaterEqual:
                            tempSqlClause += ">=";
                            break;
                        case ParameterOperator.NotEqual:
                            tempSqlClause += "<>";
                            break;
                        case ParameterOperator.Between:
                            tempSqlClause += ">=";
                            break;
                    }

                    // Value1
                    tempSqlClause += ParameterToSqlString(parameter.Value1, ParameterType);

                    // Value2
                    if (parameter.Operator == ParameterOperator.Between)
                    {
                        // The second bound reuses the same placeholder so both sides refer to the
                        // same column.
                        tempSqlClause += " AND " + "$&$" + "<=" + ParameterToSqlString(parameter.Value2, ParameterType);
                    }

                    queryClause = SqlStrings.ClauseOr(queryClause, tempSqlClause);
                }
            }

            return queryClause;
        }

        /// <summary>
        /// Values are formatted by the device's query formatter, so strings and dates get the
        /// database's literal syntax; unknown types are inserted as invariant text unformatted.
        /// </summary>
        private string ParameterToSqlString(object parameterValue, short parameterType)
        {
            switch (parameterType)
            {
                case 2:
                case 3:
                    return string.Format(_securityRoot.Device.QueryParameterFormatter, "{0}", Convert.ToInt32(parameterValue, CultureInfo.InvariantCulture));
                case 8:
                    return string.Format(_securityRoot.Device.QueryParameterFormatter, "{0}", Convert.ToString(parameterValue, CultureInfo.InvariantCulture));
                case 6:
                case 14:
                    return string.Format(_securityRoot.Device.QueryParameterFormatter, "{0}", Convert.ToDecimal(parameterValue, CultureInfo.InvariantCulture));
                case 7:
                    return string.Format(_securityRoot.Device.QueryParameterFormatter, "{0}", Convert.ToDateTime(parameterValue, CultureInfo.InvariantCulture));
                default:
                    return Convert.ToString(parameterValue, CultureInfo.InvariantCulture);
            }
        }

        /// <summary>
        /// Between and any unlisted operator map to GreaterEqual; Between's upper bound is checked
        /// separately.
        /// </summary>
        private static ComparisonOperatorType ToComparisonOperatorType(ParameterOperator secOperator)
        {
            switch (secOperator)
            {
                case ParameterOperator.Equal:
                    return ComparisonOperatorType.Equal;
                case ParameterOperator.Less:
                    return ComparisonOperatorType.LessThan;
                case ParameterOperator.LessEqual:
                    return ComparisonOperatorType.LessThanOrEqual;
                case ParameterOperator.Greater:
                    return ComparisonOperatorType.GreaterThan;
                case ParameterOperator.GreaterEqual:
                    return ComparisonOperatorType.GreaterThanOrEqual;
                case ParameterOperator.NotEqual:
                    return ComparisonOperatorType.NonEqual;
                default:
                    return ComparisonOperatorType.GreaterThanOrEqual;
            }
        }

        #endregion
    }

    /// <summary>Enthält alle Sicherheitsregeln für ein Recht.</summary>
    public class SecRuleCollection : KeyedCollection<string, SecRule>
    {
        /// <summary>
        /// Rule names are looked up ignoring case.
        /// </summary>
        public SecRuleCollection()
            : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        protected override string GetKeyForItem(SecRule item)
        {
            return item.Name;
        }

        /// <summary>Liefert die Regel mit dem angegebenen Namen zurück.</summary>
        /// <param name="name">Name der Regel.</param>
        /// <param name="item">Regel mit dem angegebenen Namen oder <c>null</c> wenn keine Regel gefunden wurde.</param>
        /// <returns><c>true</c> wenn eine Regel mit dem angegebenen Namen gefunden wird, <c>false</c> wenn keine Regel gefunden wird.</returns>
        public bool TryGetValue(string name, out SecRule item)
        {
            if (Contains(name))
            {
                item = this[name];
                return true;
            }

            item = null;
            return false;
        }
    }
}
