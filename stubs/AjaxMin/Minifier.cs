// Stand-in for AjaxMin (Microsoft.Ajax.Utilities.Minifier, not served here): MinifyJavaScript and MinifyStyleSheet
// hand the code on to NUglify. Code NUglify reports errors in is not minified: an exception tells why, and the
// callers then keep the code they had.
using System;
using System.Linq;
using NUglify;

namespace Microsoft.Ajax.Utilities
{
    public class Minifier
    {
        public string MinifyJavaScript(string source)
        {
            return Take(Uglify.Js(source ?? ""), "JavaScript");
        }

        public string MinifyStyleSheet(string source)
        {
            return Take(Uglify.Css(source ?? ""), "style sheet");
        }

        private static string Take(UglifyResult result, string what)
        {
            if (result.HasErrors)
                throw new FormatException("The " + what + " could not be minified: " + string.Join("; ", result.Errors.Where(e => e.IsError).Select(e => e.ToString())));
            return result.Code ?? "";
        }
    }
}
