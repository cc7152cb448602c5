/*
 * A dialog base form that shows and edits one serial-number record through three text boxes
 * (serial number, product ID, order ID) placed on a panel that fills the form and scrolls.
 * DataBind casts the form's current object to OrderDetailSN and binds each box's Text to the
 * property of the same name. Format gives every field the shared helper's text formatter and
 * read-only status handler, then calls LoadLayout. Failures in DataBind and Format, and those
 * raised through the form's OnError event, all go to Global.ErrorMsg. Each OnCurrent event calls
 * LoadChildrenData(false).
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using VelreLor.Windows;
using VelreLor.Windows.Forms;

namespace NorthWindUI 
{ 
	public class frmOrderDetailSNBase__ : VelreLor.Windows.Forms.CXDialogForm, VelreLor.Windows.Forms.IPrintableForm 
	{
		#region 窗口设计代码
		private System.ComponentModel.IContainer components;
		protected System.Windows.Forms.TextBox txtSerialNumber;
		protected System.Windows.Forms.Label lblSerialNumber;
		
		protected System.Windows.Forms.TextBox txtProductID;
		protected System.Windows.Forms.Label lblProductID;
		
		protected System.Windows.Forms.TextBox txtOrderID;
		protected System.Windows.Forms.Label lblOrderID;
		
		#region SetUp Panel
		protected System.Windows.Forms.Panel pnlMain;

		#endregion
		
		public frmOrderDetailSNBase__()
		{

			// 此调用是 Windows 窗体设计器所必需的。
			InitializeComponent();
			}

		#region 清理所有正在使用的资源
		protected override void  Dispose(bool disposing)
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
		
		#region SetUp InitializeComponent
		/// <summary>
		/// 设计器支持所需的方法 - 不要使用代码编辑器修改
		/// 此方法的内容。
		/// </summary>
		private void InitializeComponent()
		{
			this.txtSerialNumber = new System.Windows.Forms.TextBox();
			this.lblSerialNumber = new System.Windows.Forms.Label();
			this.txtProductID = new System.Windows.Forms.TextBox();
			this.lblProductID = new System.Windows.Forms.Label();
			this.txtOrderID = new System.Windows.Forms.TextBox();
			this.lblOrderID = new System.Windows.Forms.Label();
			this.pnlMain = new System.Windows.Forms.Panel();
			this.SuspendLayout();

			//
			// txtSerialNumber
			//
			this.txtSerialNumber.Location = new System.Drawing.Point(138, 10);
			this.txtSerialNumber.Name = "txtSerialNumber";
			this.txtSerialNumber.Size = new System.Drawing.Size(225, 21);
			this.txtSerialNumber.TabIndex = 2;

			//
			// lblSerialNumber
			//
			this.lblSerialNumber.BackColor = System.Drawing.Color.Transparent;
			this.lblSerialNumber.Location = new System.Drawing.Point(10, 12);
			this.lblSerialNumber.Name = "lblSerialNumber";
			this.lblSerialNumber.Size = new System.Drawing.Size(121, 17);
			this.lblSerialNumber.TabIndex = 1;
			this.lblSerialNumber.Text = "SerialNumber";

			//
			// txtProductID
			//
			this.txtProductID.Location = new System.Drawing.Point(138, 32);
			this.txtProductID.Name = "txtProductID";
			this.txtProductID.Size = new System.Drawing.Size(225, 21);
			this.txtProductID.TabIndex = 4;

			//
			// lblProductID
			//
			this.lblProductID.BackColor = System.Drawing.Color.Transparent;
			this.lblProductID.Location = new System.Drawing.Point(10, 34);
			this.lblProductID.Name = "lblProductID";
			this.lblProductID.Size = new System.Drawing.Size(121, 17);
			this.lblProductID.TabIndex = 3;
			this.lblProductID.Text = "ProductID";

			//
			// txtOrderID
			//
			this.txtOrderID.Location = new System.Drawing.Point(138, 53);
			this.txtOrderID.Name = "txtOrderID";
			this.txtOrderID.Size = new System.Drawing.Size(225, 21);
			this.txtOrderID.TabIndex = 6;

			//
			// lblOrderID
			//
			this.lblOrderID.BackColor = System.Drawing.Color.Transparent;
			this.lblOrderID.Location = new System.Drawing.Point(10, 56);
			this.lblOrderID.Name = "lblOrderID";
			this.lblOrderID.Size = new System.Drawing.Size(121, 17);
			this.lblOrderID.TabIndex = 5;
			this.lblOrderID.Text = "OrderID";
			#region Sizer AnchorConfig generated code, do not change
			this.pnlMain.Controls.AddRange(new System.Windows.Forms.Control[] {this.txtSerialNumber, this.lblSerialNumber, this.txtProductID, this.lblProductID, this.txtOrderID, this.lblOrderID}); 
			#endregion

			//
			// pnlMain
			//
			this.pnlMain.Location = new System.Drawing.Point(0, 0);
			this.pnlMain.Name = "pnlMain";
			this.pnlMain.Size = new System.Drawing.Size(392, 264);
			this.pnlMain.TabIndex = 0;
			this.pnlMain.TabStop = false;
			this.pnlMain.AutoScroll = true;
			#region Sizer DockConfig generated code, do not change
			this.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill;
			#endregion
			#region Sizer DockPaddingConfig generated code, do not change
			#endregion

			//
			// frmOrderDetailSN
			//
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
			this.AutoScroll = true;
			this.WindowState = System.Windows.Forms.FormWindowState.Normal;
			this.ClientSize = new System.Drawing.Size(560, 421);
			#region Sizer AnchorConfig generated code, do not change
			this.Controls.AddRange(new System.Windows.Forms.Control[] {this.pnlMain}); 
			#endregion

			#region Sizer DockConfig generated code, do not change
			#endregion
			#region Sizer DockPaddingConfig generated code, do not change
			#endregion
			this.Font = new System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.Name = "OrderDetailSN";
			this.Text = "2054";
			this.ResumeLayout(false);
			
			this.OnError += new VelreLor.Windows.Forms.CustomObjectErrorEventHandler(this.FormOnError);
			this.OnCurrent += new EventHandler(this.frmOrderDetailSN_OnCurrent);
		}
		#endregion
		#endregion
		
		public override void DataBind()
		{
			// The cast sits outside the try, so a current object of another type throws
			// InvalidCastException to the caller instead of reaching Global.ErrorMsg.
			NorthWind.BusinessObject.OrderDetailSN _loObject = (NorthWind.BusinessObject.OrderDetailSN) this.Current;
			try
			{
				// The base binding runs first, and the field bindings are added after it.
				base.DataBind();
				BindField(this.txtSerialNumber, "Text", _loObject, "SerialNumber");
				BindField(this.txtProductID, "Text", _loObject, "ProductID");
				BindField(this.txtOrderID, "Text", _loObject, "OrderID");

				#region SetUp DataBind get and set procedures
				#endregion
			}
			catch (Exception ex)
			{
				Global.ErrorMsg(ex, this.GetType(), "DataBind");
			}	
		}

		protected override void UpdateControlEditStatus()
		{
			this.FormatControlEditStatus(null);
			#region SetUp DataBind controls update
			#endregion
		}
		
		
		#region SetUp Format methods
		public override void Format()
		{
			try
			{
				base.Format();
				// Text boxes need no list loader, so that argument is null, and ReadOnlySupporter
				// handles their edit state.
				this.FormatControl(this.txtSerialNumber, "SerialNumber", this.lblSerialNumber, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				this.FormatControl(this.txtProductID, "ProductID", this.lblProductID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				this.FormatControl(this.txtOrderID, "OrderID", this.lblOrderID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				// LoadLayout runs only after all three fields have been formatted.
				LoadLayout();
				#region SetUp Format FastReport Control
				#endregion

			}
			catch (Exception e)
			{
				Global.ErrorMsg(e, this.GetType(), "Format");
			}
		}
		#endregion
		
		#region SetUp Print methods
		protected override void LoadChildrenData(bool blnReset)
		{
			
			#region SetUp Children Data procedures
			
			#endregion
			
		}
		#endregion

		private void frmOrderDetailSN_OnCurrent(object sender, EventArgs e)
		{
			// Passing false means the blnReset argument is never set by this handler.
			this.LoadChildrenData(false);
		}
		#region SetUp Event procedures
		#endregion
		
		#region Report Viewer
		/// <summary>
		/// A null viewer means the form offers no report to print.
		/// </summary>
		public override object ReportViewer
		{
			get
			{
				/* 不包含报表 */
				return null;
			}
		}
		#endregion

		private void FormOnError(object sender, VelreLor.Windows.Forms.FormExceptionEventArgs e)
		{
			VelreLor.Windows.Forms.FormExceptionEventArgs i_e = e;
			// The exception, class type and routine name go to the same reporter that DataBind and
			// Format use.
			Global.ErrorMsg(i_e.Exception, i_e.ClassType, i_e.Routine);
		}
	}
}
