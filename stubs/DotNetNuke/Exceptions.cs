// Stand-in for DotNetNuke's module exception service (Exceptions.ProcessModuleLoadException),
// which part 002's CXWebDataForm calls from its Error handler with the last server error.
// The stand-in shows the error in the module's place: it empties the module control and puts a
// label with the error message into it, writes the full error to the trace listeners, and clears
// the request's pending error when it is the one shown, so the page goes on rendering (with the
// message in the module's place) instead of ending on the error page.
using System;
using System.Diagnostics;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace DotNetNuke.Services.Exceptions
{
    public class Exceptions
    {
        public const string ErrorLabelId = "ModuleLoadError";

        public static void ProcessModuleLoadException(Control ctrl, Exception exc)
        {
            HttpContext context = HttpContext.Current;
            Exception pending = context != null ? context.Server.GetLastError() : null;
            if (exc == null)
                exc = pending;
            // A page-level failure arrives wrapped; the module's own exception is the inner one.
            Exception shown = exc;
            while (shown is HttpUnhandledException && shown.InnerException != null)
                shown = shown.InnerException;

            string message = shown != null ? shown.Message : "Unknown error";
            Trace.TraceError("Module {0} failed to load: {1}",
                ctrl != null ? ctrl.ID : "(none)", shown != null ? shown.ToString() : message);

            if (ctrl != null)
            {
                ctrl.Controls.Clear();
                Label label = new Label();
                label.ID = ErrorLabelId;
                label.CssClass = "NormalRed";
                label.Text = "Error: " + HttpUtility.HtmlEncode(message);
                ctrl.Controls.Add(label);
                ctrl.Visible = true;
            }
            if (pending != null && (exc == pending || exc == pending.InnerException))
                context.Server.ClearError();
        }
    }
}
