// Stand-in for DotNetNuke's PortalModuleBase, the base class of a portal module control.
// Part 002 only uses what System.Web.UI.UserControl already gives (Session, ViewState, Server,
// Page, Error, OnInit, OnPreRender), so the stand-in adds nothing to it. A host page loads a
// module with Page.LoadControl("X.ascx"), where the .ascx code-behind inherits 002's CXWebDataForm.
namespace DotNetNuke.Entities.Modules
{
    public class PortalModuleBase : System.Web.UI.UserControl
    {
    }
}
