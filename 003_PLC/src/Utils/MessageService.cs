/*
 * Sends every message box through the WarningMessageDisplay delegate that the host sets. The style
 * and result enums use the Win32 MessageBox flag and result values.
 */
namespace PLC.Utils
{
    public static class MessageService
    {
        internal enum MsgBoxResult
        {
            Ok = 1,
            Cancel = 2,
            Abort = 3,
            Retry = 4,
            Ignore = 5,
            Yes = 6,
            No = 7
        }
        /// <summary>
        /// Styles are flags that combine with |; for example, Exclamation | OkCancel is 49. Several
        /// names share 0.
        /// </summary>
        internal enum MsgBoxStyle
        {
            OkOnly = 0,
            DefaultButton1 = 0,
            ApplicationModal = 0,
            OkCancel = 1,
            AbortRetryIgnore = 2,
            YesNoCancel = 3,
            YesNo = 4,
            RetryCancel = 5,
            SaveCancel = 6,
            Critical = 16,
            Question = 32,
            Exclamation = 48,
            Information = 64,
            DefaultButton2 = 256,
            DefaultButton3 = 512,
            SystemModal = 4096,
            MsgBoxHelp = 16384,
            MsgBoxSetForeground = 65536,
            MsgBoxRight = 524288,
            MsgBoxRtlReading = 1048576
        }
        public delegate int ShowWarningMessage(string sText1, int lCode, string sText2, int lHandle = 0);
        public static ShowWarningMessage WarningMessageDisplay;
        /// <summary>
        /// Returns 0 when no delegate is set. Since 0 matches no MsgBoxResult, an OK check reads as
        /// declined. The handle defaults to -1 here, not to the delegate's 0.
        /// </summary>
        internal static int NORROLIXMsgBox(string sText1, MsgBoxStyle lCode, string sText2, int lHandle = -1)
        {
            return WarningMessageDisplay?.Invoke(sText1, (int)lCode, sText2, lHandle) ?? 0;
        }
    }
}
