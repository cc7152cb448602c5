/*
 * The concrete colour form. The base constructor lays out all the controls, then this class
 * creates its own components container. Dispose releases that container before the base Dispose
 * runs.
 */
using System.Windows.Forms;
using VelreLor.Windows.Forms;

namespace NorthWindUI
{
	public class frmOrderDetailColor : frmOrderDetailColorBase__
	{
		#region SetUp Member Variables Declarations
		
		#endregion
		private System.ComponentModel.IContainer components = null;
 		#region Constructor
		public frmOrderDetailColor()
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
