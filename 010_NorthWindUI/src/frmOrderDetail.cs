/*
 * The concrete order-detail form. Its constructor creates a components container of its own, and
 * Dispose releases that container only when disposing is true, before the base Dispose runs.
 */
using System.Windows.Forms;
using VelreLor.Windows.Forms;

namespace NorthWindUI
{
	public class frmOrderDetail : frmOrderDetailBase__
	{
		#region SetUp Member Variables Declarations
		
		#endregion
		private System.ComponentModel.IContainer components = null;
 		#region Constructor
		public frmOrderDetail()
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
			base.Dispose(disposing);
		}
		#endregion
		
	}
}
