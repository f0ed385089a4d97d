using System;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// Definition of the style and button-set toaster window.
    /// The combination of style and buttons dertermine the toaster window's behavior.
    /// </summary>
    /// <remarks>
    /// Calling convention for constants in this enum is "group-flag1-flag2;
    /// </remarks>
    /// <example>MessageBoxFlags.OkButton| MessageBoxFlags.OkButtonAsDefault</example>
    [Flags]
    public enum MessageBoxFlags
    {
        /// <summary>
        /// The image flags share bits. WarningImage 0x3 contains InformationImage 0x1, and
        /// ErrorImage 0x7 contains both, so HasFlag(InformationImage) is also true for warning and
        /// error. Compare the low nibble with equality instead.
        /// </summary>
        None = 0,

        /// <summary>
        /// Style/Icon used by the toaster window: An encircled 'i', indicating some useful information message.
        /// </summary>
        InformationImage = 0x00000001,
        /// <summary>
        /// Style/Icon used by the toaster window: An exclamation mark, indicating some critical information message.
        /// </summary>
        WarningImage = 0x00000003,
        /// <summary>
        /// Style/Icon used by the toaster window: An encircled 'x', indicating some error message.
        /// </summary>
        ErrorImage = 0x00000007,
        /// <summary>
        /// Style/Icon used by the toaster window: A quotation mark, indicating a User Interactive question.
        /// </summary>
        QuestionImage = 0x00000008,

        /// <summary>
        /// Wether to show the 'OK' button on a toaster window.
        /// </summary>
        OkButton = 0x00000010,
        /// <summary>
        /// Wether to show the 'Yes' button on a toaster window.
        /// </summary>
        YesButton = 0x00000020,
        /// <summary>
        /// Wether to show the 'No' button on a toaster window.
        /// </summary>
        NoButton = 0x00000040,
        /// <summary>
        /// Wether to show the 'Cancel' button on a toaster window.
        /// </summary>
        CancelButton = 0x00000080,
        /// <summary>
        /// Wether to show the 'Ignore' button on a toaster window.
        /// </summary>
        IgnoreButton = 0x00000100,
        /// <summary>
        /// Wether to show the 'Close' button on a toaster window.
        /// </summary>
        CloseButton = 0x00000200,
        /// <summary>
        /// Wether to show the 'Retry' button on a toaster window.
        /// </summary>
        RetryButton = 0x00000400,


        /// <summary>
        /// Shortcut to the most commonly used MessageBoxFlags combination: A <see cref="MessageBoxFlags.CloseButton">Close</see> default button.
        /// </summary>
        CloseButtonAsDefault = 0x00010200,

        /// <summary>
        /// Each AsDefault value is its button bit plus a marker in bits 16 to 23. For example,
        /// 0x00030010 is OkButton 0x10 with marker 0x03. The markers also share bits (0x01, 0x03,
        /// 0x07, 0x0f, 0x1f, 0x3f), so find the default by comparing the whole 0x00ff0000 field,
        /// not single bits.
        /// </summary>
        OkButtonAsDefault = 0x00030010,
        YesButtonAsDefault = 0x00070020,
        NoButtonAsDefault = 0x000f0040,
        CancelButtonAsDefault = 0x001f0080,
        IgnoreButtonAsDefault = 0x003f0100,
        RetryButtonAsDefault = 0x00710400,


        /// <summary>
        /// Wether to include the current StackTrace as detail when display this toaster window.
        /// </summary>
        IncludeCurrentStackTraceAsDetail = 0x01000000,


        /// <summary>
        /// Wether to show a disclaimer telling the user to report to the developers.
        /// </summary>
        ShowInternalDisclaimer = 0x02000000,


        /// <summary>
        /// An 'OK' default button with an information image.
        /// </summary>
        Information = 0x00030011,

        /// <summary>
        /// 'Yes' (default) and 'No' buttons with a question image.
        /// </summary>
        Question = 0x00070068,

        /// <summary>
        /// A 'Close' default button with a warning image.
        /// </summary>
        Warning = 0x00010203,

        /// <summary>
        /// A 'Close' default button with an error image.
        /// </summary>
        Error = 0x00010207,

        /// <summary>
        /// Same as <see cref="MessageBoxFlags.Error"/>, including the current StackTrace as detail and the internal disclaimer.
        /// </summary>
        InternalProgrammingError = 0x03010207,
    }

    /// <summary>
    /// The message boxes default button.
    /// </summary>
    public enum DefaultMessageBoxButton : int
    {
        /// <summary>
        /// No default message box button.
        /// </summary>
        None = 0,

        /// <summary>
        /// 'OK' is the default button.
        /// </summary>
        Ok = 1,
        /// <summary>
        /// 'Yes' is the default button.
        /// </summary>
        Yes = 2,
        /// <summary>
        /// 'No' is the default button.
        /// </summary>
        No = 3,
        /// <summary>
        /// 'Cancel' is the default button.
        /// </summary>
        Cancel = 4,
        /// <summary>
        /// 'Ignore' is the default button.
        /// </summary>
        Ignore = 5,
        /// <summary>
        /// 'Close' is the default button.
        /// </summary>
        Close = 6,
        /// <summary>
        /// 'Retry' is the default button.
        /// </summary>
        Retry = 7
    }

    /// <summary>
    /// The message boxes return value.
    /// </summary>
    public enum DlgResult : int
    {
        /// <summary>
        /// The numbering differs from DefaultMessageBoxButton, and there is no Close result. Map
        /// between the two enums by name, never by numeric value.
        /// </summary>
        None = 0,
        No = 1,
        Abort = 2,
        Cancel = 3,
        Ignore = 4,
        Retry = 5,
        OK= 6,
        Yes= 7
    }
}
