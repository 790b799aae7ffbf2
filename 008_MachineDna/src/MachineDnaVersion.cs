/*
 * Joins fixed major, minor and revision numbers with dots, giving the version string 1.1.35.
 */
using System;

namespace MachineDna
{
    static class MachineDnaVersion
    {
        public static int Major { get { return 1; } }
        public static int Minor { get { return 1; } }
        public static int Revision { get { return 35; } }

        public static string Version { get { return Major.ToString() + "." + Minor.ToString() + "." + Revision.ToString(); } }
    }
}
