// Stand-in for a DotNetNuke portal page (Host.aspx inherits it): the page that holds module panes.
// When a request fails, the error goes to the module it came from (UserControl.Error is never raised
// by ASP.NET, so the page raises it): the module whose own code is innermost on the failing stack,
// or every module when no module's code is on it. If that handling cleared the error (the exception
// service shows it in the module's place), the page is rendered as it stands, so the portal shows the
// error inside the page instead of ending the request.
// A portal is an application of its own, with its own session, while this page is served inside the
// web program's site: so the page keeps the portal's session items apart from the site's (the site's
// are set aside while the page runs and come back when it unloads), and the modules' session state
// (e.g. their proxy, a type of their own under a name the site's pages also use) never meets the site's.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Web.UI;
using DotNetNuke.Entities.Modules;

namespace DotNetNuke.Host
{
    public class HostPage : Page
    {
        private const string SiteItems = "DotNetNuke.Host.SiteItems";
        private const string PortalItems = "DotNetNuke.Host.PortalItems";

        protected override void OnPreInit(EventArgs e)
        {
            SwapSession(PortalItems, SiteItems);
            base.OnPreInit(e);
        }

        protected override void OnUnload(EventArgs e)
        {
            base.OnUnload(e);
            SwapSession(SiteItems, PortalItems);
        }

        // Sets the session's items aside under saveKey and puts back the ones set aside under restoreKey.
        private void SwapSession(string restoreKey, string saveKey)
        {
            Hashtable restore = Session[restoreKey] as Hashtable;
            Hashtable save = new Hashtable();
            foreach (string key in new ArrayList(Session.Keys))
            {
                if (key == restoreKey)
                    continue;
                save[key] = Session[key];
                Session.Remove(key);
            }
            Session.Remove(restoreKey);
            if (restore != null)
                foreach (DictionaryEntry item in restore)
                    Session[(string)item.Key] = item.Value;
            Session[saveKey] = save;
        }

        protected override void OnError(EventArgs e)
        {
            base.OnError(e);
            List<PortalModuleBase> modules = new List<PortalModuleBase>();
            FindModules(this, modules);
            Exception exc = Server.GetLastError();
            foreach (PortalModuleBase module in FailedModules(exc, modules))
            {
                // Each module reads the error itself; one that showed it has cleared it.
                if (Server.GetLastError() == null)
                    Context.AddError(exc);
                module.RaiseError();
            }
            if (Server.GetLastError() == null)
            {
                Response.ClearContent();
                HtmlTextWriter writer = new HtmlTextWriter(Response.Output);
                RenderControl(writer);
                writer.Flush();
            }
        }

        private static void FindModules(Control parent, List<PortalModuleBase> modules)
        {
            foreach (Control ctl in parent.Controls)
            {
                ModulePane pane = ctl as ModulePane;
                if (pane != null && pane.LoadedModule != null)
                    modules.Add(pane.LoadedModule);
                else
                    FindModules(ctl, modules);
            }
        }

        private static List<PortalModuleBase> FailedModules(Exception exc, List<PortalModuleBase> modules)
        {
            for (Exception x = exc; x != null; x = x.InnerException)
            {
                StackFrame[] frames = new StackTrace(x, false).GetFrames() ?? new StackFrame[0];
                foreach (StackFrame frame in frames)
                {
                    Type declaring = frame.GetMethod() != null ? frame.GetMethod().DeclaringType : null;
                    if (declaring == null || !typeof(PortalModuleBase).IsAssignableFrom(declaring))
                        continue;
                    List<PortalModuleBase> owners = modules.FindAll(m => declaring.IsAssignableFrom(m.GetType()));
                    if (owners.Count == 1)
                        return owners;
                }
            }
            return modules;
        }
    }
}
