/*
 * An MDI child form, opened maximized, that edits one colour record: a combo box for Color and
 * text boxes for order ID, product ID, quantity and line ID on a docked, scrolling panel. DataBind
 * casts the current object to OrderDetailColor and binds the combo's SelectedValue and each box's
 * Text to the matching properties. Format gives the combo a general formatter, a list loader and
 * an Enabled-based status handler, and gives the text boxes the text formatter with read-only
 * status, then calls LoadLayout. Errors from these steps and from OnError all go to
 * Global.ErrorMsg, and each OnCurrent calls LoadChildrenData(false).
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using VelreLor.Windows;
using VelreLor.Windows.Forms;

namespace NorthWindUI 
{ 
	public class frmOrderDetailColorBase__ : VelreLor.Windows.Forms.CXMdiChildForm, VelreLor.Windows.Forms.IPrintableForm 
	{
		#region 窗口设计代码
		private System.ComponentModel.IContainer components;
		protected System.Windows.Forms.ComboBox cboColor;
		protected System.Windows.Forms.Label lblColor;
		
		protected System.Windows.Forms.TextBox txtOrderID;
		protected System.Windows.Forms.Label lblOrderID;
		
		protected System.Windows.Forms.TextBox txtProductID;
		protected System.Windows.Forms.Label lblProductID;
		
		protected System.Windows.Forms.TextBox txtQty;
		protected System.Windows.Forms.Label lblQty;
		
		protected System.Windows.Forms.TextBox txtLineID;
		protected System.Windows.Forms.Label lblLineID;
		
		#region SetUp Panel
		protected System.Windows.Forms.Panel pnlMain;

		#endregion
		
		public frmOrderDetailColorBase__()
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
			this.cboColor = new System.Windows.Forms.ComboBox();
			this.lblColor = new System.Windows.Forms.Label();
			this.txtOrderID = new System.Windows.Forms.TextBox();
			this.lblOrderID = new System.Windows.Forms.Label();
			this.txtProductID = new System.Windows.Forms.TextBox();
			this.lblProductID = new System.Windows.Forms.Label();
			this.txtQty = new System.Windows.Forms.TextBox();
			this.lblQty = new System.Windows.Forms.Label();
			this.txtLineID = new System.Windows.Forms.TextBox();
			this.lblLineID = new System.Windows.Forms.Label();
			this.pnlMain = new System.Windows.Forms.Panel();
			this.SuspendLayout();

			//
			// cboColor
			//
			this.cboColor.Location = new System.Drawing.Point(138, 10);
			this.cboColor.Name = "cboColor";
			this.cboColor.Size = new System.Drawing.Size(225, 21);
			this.cboColor.TabIndex = 2;

			//
			// lblColor
			//
			this.lblColor.BackColor = System.Drawing.Color.Transparent;
			this.lblColor.Location = new System.Drawing.Point(10, 12);
			this.lblColor.Name = "lblColor";
			this.lblColor.Size = new System.Drawing.Size(121, 17);
			this.lblColor.TabIndex = 1;
			this.lblColor.Text = "Color";

			//
			// txtOrderID
			//
			this.txtOrderID.Location = new System.Drawing.Point(138, 32);
			this.txtOrderID.Name = "txtOrderID";
			this.txtOrderID.Size = new System.Drawing.Size(225, 21);
			this.txtOrderID.TabIndex = 4;

			//
			// lblOrderID
			//
			this.lblOrderID.BackColor = System.Drawing.Color.Transparent;
			this.lblOrderID.Location = new System.Drawing.Point(10, 34);
			this.lblOrderID.Name = "lblOrderID";
			this.lblOrderID.Size = new System.Drawing.Size(121, 17);
			this.lblOrderID.TabIndex = 3;
			this.lblOrderID.Text = "OrderID";

			//
			// txtProductID
			//
			this.txtProductID.Location = new System.Drawing.Point(138, 53);
			this.txtProductID.Name = "txtProductID";
			this.txtProductID.Size = new System.Drawing.Size(225, 21);
			this.txtProductID.TabIndex = 6;

			//
			// lblProductID
			//
			this.lblProductID.BackColor = System.Drawing.Color.Transparent;
			this.lblProductID.Location = new System.Drawing.Point(10, 56);
			this.lblProductID.Name = "lblProductID";
			this.lblProductID.Size = new System.Drawing.Size(121, 17);
			this.lblProductID.TabIndex = 5;
			this.lblProductID.Text = "ProductID";

			//
			// txtQty
			//
			this.txtQty.Location = new System.Drawing.Point(138, 75);
			this.txtQty.Name = "txtQty";
			this.txtQty.Size = new System.Drawing.Size(225, 21);
			this.txtQty.TabIndex = 8;

			//
			// lblQty
			//
			this.lblQty.BackColor = System.Drawing.Color.Transparent;
			this.lblQty.Location = new System.Drawing.Point(10, 77);
			this.lblQty.Name = "lblQty";
			this.lblQty.Size = new System.Drawing.Size(121, 17);
			this.lblQty.TabIndex = 7;
			this.lblQty.Text = "Qty";

			//
			// txtLineID
			//
			this.txtLineID.Location = new System.Drawing.Point(138, 97);
			this.txtLineID.Name = "txtLineID";
			this.txtLineID.Size = new System.Drawing.Size(225, 21);
			this.txtLineID.TabIndex = 10;

			//
			// lblLineID
			//
			this.lblLineID.BackColor = System.Drawing.Color.Transparent;
			this.lblLineID.Location = new System.Drawing.Point(10, 99);
			this.lblLineID.Name = "lblLineID";
			this.lblLineID.Size = new System.Drawing.Size(121, 17);
			this.lblLineID.TabIndex = 9;
			this.lblLineID.Text = "Line ID";
			#region Sizer AnchorConfig generated code, do not change
			this.pnlMain.Controls.AddRange(new System.Windows.Forms.Control[] {this.cboColor, this.lblColor, this.txtOrderID, this.lblOrderID, this.txtProductID, this.lblProductID, this.txtQty, this.lblQty, this.txtLineID, this.lblLineID}); 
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
			// frmOrderDetailColor
			//
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
			this.AutoScroll = true;
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.ClientSize = new System.Drawing.Size(560, 421);
			#region Sizer AnchorConfig generated code, do not change
			this.Controls.AddRange(new System.Windows.Forms.Control[] {this.pnlMain}); 
			#endregion

			#region Sizer DockConfig generated code, do not change
			#endregion
			#region Sizer DockPaddingConfig generated code, do not change
			#endregion
			this.Font = new System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.Name = "OrderDetailColor";
			this.Text = "2059";
			this.ResumeLayout(false);
			
			this.OnError += new VelreLor.Windows.Forms.CustomObjectErrorEventHandler(this.FormOnError);
			this.OnCurrent += new EventHandler(this.frmOrderDetailColor_OnCurrent);
		}
		#endregion
		#endregion
		
		public override void DataBind()
		{
			// Because this cast is outside the try, a current object of the wrong type throws to
			// the caller and is not reported through Global.ErrorMsg.
			NorthWind.BusinessObject.OrderDetailColor _loObject = (NorthWind.BusinessObject.OrderDetailColor) this.Current;
			try
			{
				base.DataBind();
				// The binding goes through SelectedValue rather than Text, so Color follows the
				// value of the chosen list entry rather than the typed text.
				BindField(this.cboColor, "SelectedValue", _loObject, "Color");
				BindField(this.txtOrderID, "Text", _loObject, "OrderID");
				BindField(this.txtProductID, "Text", _loObject, "ProductID");
				BindField(this.txtQty, "Text", _loObject, "Qty");
				BindField(this.txtLineID, "Text", _loObject, "LineID");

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
				// ComboBox has no ReadOnly property, so EnabledSupporter controls its edit state,
				// and ComboListBoxLoader supplies its entries.
				this.FormatControl(this.cboColor, "Color", this.lblColor, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), new LoadComboListDelegate(mControlHelper.ComboListBoxLoader), new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				this.FormatControl(this.txtOrderID, "OrderID", this.lblOrderID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				this.FormatControl(this.txtProductID, "ProductID", this.lblProductID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				// Qty is edited as plain text like the ID fields.
				this.FormatControl(this.txtQty, "Qty", this.lblQty, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				this.FormatControl(this.txtLineID, "LineID", this.lblLineID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				// LoadLayout runs only after all five fields have been formatted.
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

		private void frmOrderDetailColor_OnCurrent(object sender, EventArgs e)
		{
			// This is the same refresh the serial-number form runs when its current record
			// changes.
			this.LoadChildrenData(false);
		}
		#region SetUp Event procedures
		#endregion
		
		#region Report Viewer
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
			// Forwards the event's exception, class type and routine name unchanged.
			Global.ErrorMsg(i_e.Exception, i_e.ClassType, i_e.Routine);
		}
	}
}
