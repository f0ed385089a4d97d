using System.Net.Mail;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Builds mail attachments from files.
    /// </summary>
    public static class SMTPAttachmentHelpers
    {
        /// <summary>
        /// Attaches the file under the given display name.
        /// </summary>
        public static Attachment CreateAttachment(string fileName, string displayName)
        {
            var attachment = new Attachment(fileName);
            attachment.Name = displayName;
            attachment.ContentDisposition.FileName = displayName;
            return attachment;
        }
    }
}
