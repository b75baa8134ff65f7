/*
 * Groups fixed company and message-title strings as compile-time constants for shared use.
 */
namespace Pango.Utils
{
    public static class Constants
    {
        public const string COMPANY = "Contoso Engineering";
        public const string COMPANY_CODE = "CNTS";
        public const string MSG_TITLE = "Pango";
        public const string MSG_TITLE_EX = "Pango Exception";
    }
}
