/*
 * A Windows Forms order window that adds only a designer component container to frmOrderBase__,
 * created on construction and disposed with the form.
 */
using System.ComponentModel;
using System.Windows.Forms;
using NorthWind.BusinessObject;

namespace NorthWindUI
{
	public class frmOrder : frmOrderBase__
	{
        private System.ComponentModel.IContainer components = null;
		
		public frmOrder() : base()
		{
			//This call is required by the Windows Form Designer.
			InitializeComponent();
		}		
		//Form overrides dispose to clean up the component list.
		protected override void Dispose( bool disposing )
		{
			// Only an explicit dispose releases the container. A finalizer call skips it.
			if( disposing )
			{
				if ( components != null )
					components.Dispose();
			}
			base.Dispose( disposing );
		}

		//Required by the Windows Form Designer
       private void InitializeComponent()
       {
           this.components = new System.ComponentModel.Container();
       }
	}//End Of Class
}//End Of Namespace
