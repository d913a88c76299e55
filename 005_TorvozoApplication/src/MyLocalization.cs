/*
 * Builds an .mdb file name from the executing assembly's simple name.
 */
using System.Reflection;

namespace Torvozo.Application
{
    internal static class MyLocalization
    {
        public static string MdbFileName => Assembly.GetExecutingAssembly().GetName().Name + ".mdb";
    }
}
