// Stand-in for the part of a DotNetNuke portal that puts a module on a page: a pane that loads the
// module control (.ascx) named by ControlSrc on every request (so postbacks and view state work),
// gives it its Module, and shows a failure to load it through Exceptions.ProcessModuleLoadException.
// Errors later in the request are handed to the module by the host page (HostPage.OnError).
using System;
using System.Web.UI;
using DotNetNuke.Entities.Modules;

namespace DotNetNuke.Host
{
    public class ModulePane : Control, INamingContainer
    {
        public string ModuleName { get; set; }
        public string ControlSrc { get; set; }

        public PortalModuleBase LoadedModule { get; private set; }

        protected override void OnInit(EventArgs e)
        {
            base.OnInit(e);
            try
            {
                Control ctl = Page.LoadControl(ControlSrc);
                ctl.ID = "Module";
                LoadedModule = ctl as PortalModuleBase;
                if (LoadedModule == null)
                    throw new InvalidOperationException(ControlSrc + " is not a portal module control.");
                LoadedModule.Module = new PortalModule(ModuleName);
                Controls.Add(LoadedModule);
            }
            catch (Exception exc)
            {
                LoadedModule = null;
                DotNetNuke.Services.Exceptions.Exceptions.ProcessModuleLoadException(this, exc);
            }
        }
    }
}
