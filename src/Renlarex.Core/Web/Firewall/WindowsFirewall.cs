/*
 * Adds and removes inbound TCP allow rules in the Windows Firewall through late-bound COM objects
 * created from ProgIDs. A single lazily created policy object is shared by every call, and
 * OpenPort removes any rule of the same name before adding its own. Both public methods return
 * false without touching the firewall when SystemUtilities.OSInfos.bisVista() is true.
 */
using System;

namespace Renlarex.Core.Web.Firewall
{
    public class WindowsFirewall
    {
        //:::::::::::::::::::::::::::::::::::::::::::::::::::: MEMB :::::::::::::::::::::::::::::::::::::::::::::::::::::
        private const int NET_FW_ACTION_ALLOW = 1;
        private const int NET_FW_RULE_DIR_IN = 1;
        private const int NET_FW_IP_PROTOCOL_TCP = 6;
        /// <summary>
        /// With the default mode, Lazy creates the policy once in a thread-safe way; if GetPolicy
        /// throws, that exception is cached and rethrown on each later access.
        /// </summary>
        private static readonly Lazy<dynamic> FirewallPolicy = new Lazy<dynamic>(GetPolicy);
        //:::::::::::::::::::::::::::::::::::::::::::::::::::: FUNC :::::::::::::::::::::::::::::::::::::::::::::::::::::   
        private static dynamic GetPolicy()
        {
            return Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FwPolicy2"));
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::: FUNC :::::::::::::::::::::::::::::::::::::::::::::::::::::   
        public static bool OpenPort(string ruleName, string description, string ports)
        {
            if (SystemUtilities.OSInfos.bisVista())
            {
                return false;
            }
            try
            {
                // Its result is ignored, so a missing rule does not stop the add, and repeated
                // calls replace the named rule rather than adding another.
                DeleteFirewallRule(ruleName);
                var firewallRule = CreateFirewallRule();
                firewallRule.Action = NET_FW_ACTION_ALLOW;
                firewallRule.Description = description;
                firewallRule.Direction = NET_FW_RULE_DIR_IN;
                firewallRule.Protocol = NET_FW_IP_PROTOCOL_TCP;
                firewallRule.LocalPorts = ports;
                firewallRule.Enabled = true;
                firewallRule.InterfaceTypes = "All";
                firewallRule.Name = ruleName;
                FirewallPolicy.Value.Rules.Add(firewallRule);
            }
            catch
            {
                return false;
            }
            return true;
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::: FUNC :::::::::::::::::::::::::::::::::::::::::::::::::::::   
        private static dynamic CreateFirewallRule()
        {
            return Activator.CreateInstance(Type.GetTypeFromProgID("HNetCfg.FWRule"));
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::: FUNC :::::::::::::::::::::::::::::::::::::::::::::::::::::  
        public static bool DeleteFirewallRule(string ruleName)
        {
            if (SystemUtilities.OSInfos.bisVista())
            {
                return false;
            }
            // Unlike in OpenPort, the policy is fetched outside the try, so a failure creating it
            // reaches the caller as an exception instead of false.
            var policy = FirewallPolicy.Value;
            try
            {
                policy.Rules.Remove(ruleName);
            }
            catch
            {
                return false;
            }
            return true;
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::: FUNC :::::::::::::::::::::::::::::::::::::::::::::::::::::   
    }
    //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
}
