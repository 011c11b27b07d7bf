// Stand-in for AjaxMin (Microsoft.Ajax.Utilities.Minifier, not served here): MinifyJavaScript and MinifyStyleSheet
// hand the code on to NUglify. Code NUglify reports errors in is not minified: it comes back as it was, as AjaxMin
// keeps its errors in its error list and throws none.
using System;
using System.Linq;
using NUglify;

namespace Microsoft.Ajax.Utilities
{
    public class Minifier
    {
        public string MinifyJavaScript(string source)
        {
            return Take(Uglify.Js(source ?? ""), source);
        }

        public string MinifyStyleSheet(string source)
        {
            return Take(Uglify.Css(source ?? ""), source);
        }

        private static string Take(UglifyResult result, string source)
        {
            if (result.HasErrors)
                return source ?? "";
            return result.Code ?? "";
        }
    }
}
