// Stands in for the Torvozo framework's helpers (Torvozo.Helpers): method-call tracing and e-mail address check.
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;

namespace Torvozo.Helpers
{
    /// <summary>
    /// Writes method entries and exits to the trace listeners while UseMethodCallTracking is on.
    /// </summary>
    public static class TraceHelper
    {
        public static bool UseMethodCallTracking { get; set; }

        public static void TraceMethodEntered(MethodBase method, params object[] arguments)
            => Trace.WriteLine("> " + Describe(method, arguments));

        public static void TraceMethodLeft(MethodBase method, params object[] arguments)
            => Trace.WriteLine("< " + Describe(method, arguments));

        private static string Describe(MethodBase method, object[] arguments)
            => method.DeclaringType?.Name + "." + method.Name + "(" + string.Join(", ", arguments.Select(a => a?.ToString())) + ")";
    }

    public static class EMailHelper
    {
        /// <summary>
        /// name@domain.tld, with no blank.
        /// </summary>
        public static readonly Regex EMailExpression = new Regex(@"^[^@\s]+@[^@\s]+\.[^@\s]+$");

        public static bool IsEmailAddress(string text) => !string.IsNullOrEmpty(text) && EMailExpression.IsMatch(text);
    }
}
