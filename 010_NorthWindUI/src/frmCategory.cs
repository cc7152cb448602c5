/*
 * Defines the concrete category form, which adds to frmCategoryBase__ only its own component
 * container. The base constructor builds all controls first, then this class's InitializeComponent
 * creates the container, which Dispose releases before the base form's resources.
 */
using System.Windows.Forms;
using VelreLor.BusinessObject;
using NorthWind.BusinessObject;
using NorthWindUI;
using VelreLor.UserInterface.Layout;
using VelreLor.Windows.Forms;
using VelreLor.Windows.Controls.DataGrid;
using VelreLor.Windows.Controls;


namespace NorthWindUI
{
  //cxTemplate Class must be declared to allow template developer to
  //populate it.
  
  public class frmCategory: frmCategoryBase__
  {
      private System.ComponentModel.Container components = null;

      public frmCategory()
      {
          InitializeComponent();
      }


      protected override void Dispose(bool disposing)
      {
          if (disposing && components != null)
          {
              components.Dispose();
          }
          base.Dispose(disposing);
      }

        /// <summary>
        /// Private, so it does not hide or replace the base form's InitializeComponent; both run,
        /// the base's one first.
        /// </summary>
        private void InitializeComponent()
      {
          this.components = new System.ComponentModel.Container();
      }
  }
}
