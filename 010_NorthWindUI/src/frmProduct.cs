/*
 * Concrete product form: all controls, binding and formatting come from frmProductBase__, and this
 * class adds only its own component container, disposed with the form.
 */
using System.ComponentModel;
using System.Windows.Forms;
using VelreLor.UserInterface.Layout;
using VelreLor.Windows.Forms;
using VelreLor.Configuration;
using VelreLor.ExceptionsHandling;
using VelreLor.Module.Base;
using NorthWind.BusinessObject;

namespace NorthWindUI
{
	public class frmProduct : frmProductBase__
	{
		private System.ComponentModel.IContainer components = null;

		public frmProduct()
		{
			InitializeComponent();
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing && components != null )
				components.Dispose();
			base.Dispose( disposing );
		}

		/// <summary>
		/// The base constructor has already built every control before this runs.
		/// </summary>
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}
	}
}
