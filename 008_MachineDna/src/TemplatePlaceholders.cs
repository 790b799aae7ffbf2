/*
 * Exposes three fixed angle-bracketed token strings through static read-only properties, each
 * returning the same literal.
 */
namespace MachineDna
{
    class TemplatePlaceholders
    {
        public static string MaxFeedrate { get { return "<MaxFeedrate>"; } }
        public static string FolderName { get { return "<FolderName>"; } }
        public static string UniqueID { get { return "<UniqueID>"; } }
    }
}
