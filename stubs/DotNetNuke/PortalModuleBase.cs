// Stand-in for DotNetNuke's PortalModuleBase, the base class of a portal module control.
// Part 002 uses what System.Web.UI.UserControl already gives (Session, ViewState, Server, Page,
// Error, OnInit, OnPreRender); the module code-behinds read Module.Name, the name the portal gave the
// module on its page. A host page places a module with a ModulePane (Host/ModulePane.cs), which loads
// the .ascx, whose code-behind inherits 002's CXWebDataForm, and sets Module.
using System;

namespace DotNetNuke.Entities.Modules
{
    public class PortalModuleBase : System.Web.UI.UserControl
    {
        // The module as the portal placed it on the page.
        public PortalModule Module { get; set; }

        // The portal raises the module's Error event when the page failed while the module was on it,
        // so the module's own error handling runs (UserControl.Error is never raised by ASP.NET).
        internal void RaiseError()
        {
            OnError(EventArgs.Empty);
        }
    }

    // A module as placed on a portal page; the module code-behinds read its Name (their column list).
    public class PortalModule
    {
        public PortalModule(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }
    }
}
