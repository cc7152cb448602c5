/*
 * The concrete serial-number dialog. The base constructor builds every visible control first; this
 * class then creates its own components container.
 */
using System.Windows.Forms;
using VelreLor.Windows.Forms;

namespace NorthWindUI
{
	public class frmOrderDetailSN : frmOrderDetailSNBase__
	{
		#region SetUp Member Variables Declarations
		
		#endregion
		private System.ComponentModel.IContainer components = null;
 		#region Constructor
		public frmOrderDetailSN()
		{
			InitializeComponent();
		}
		#endregion

		#region SetUp InitializeComponent
		/// <summary>
		/// 设计器支持所需的方法 - 不要使用代码编辑器修改
		/// 此方法的内容。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
		}
		#endregion
		
		#region 清理所有正在使用的资源
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			}
			// Its own container is released before the base form disposes its container and
			// controls.
			base.Dispose(disposing);
		}
		#endregion
		
	}
}
