/*
 * Derives from the framework mail message without adding or overriding members.
 */
using System.Net.Mail;

namespace Renlarex.OfficeLine.Shared
{
    public class MailMessage : System.Net.Mail.MailMessage
    {
    }
}
