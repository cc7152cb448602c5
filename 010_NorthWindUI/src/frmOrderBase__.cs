/*
 * An order editing form that shows a header panel of order fields and a tabbed grid of the order's
 * detail lines, all bound to the form's Current object. InitializeComponent builds and arranges
 * the controls and routes the base form's OnError and OnCurrent events here. DataBind ties each
 * control to an Order property and gives the grid the order's OrderDetails collection. Format
 * applies per-field formatting and the grid's tab caption, then loads the layout. Each change of
 * Current calls LoadChildrenData, which asks the Order to load its detail lines.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using VelreLor.Windows.Forms;
using System.Windows.Forms;

namespace NorthWindUI
{
	public class frmOrderBase__ : CXMdiChildForm, IPrintableForm
	{
		/// <summary>
		/// Container released by Dispose when disposing is true.
		/// </summary>
		private System.ComponentModel.IContainer components;
		protected System.Windows.Forms.Splitter splMain;
		protected System.Windows.Forms.ComboBox cboEmployeeID;
		protected System.Windows.Forms.Label lblEmployeeID;
		protected System.Windows.Forms.DateTimePicker dtpOrderDate;
		protected System.Windows.Forms.Label lblOrderDate;
		protected System.Windows.Forms.DateTimePicker dtpRequiredDate;
		protected System.Windows.Forms.Label lblRequiredDate;
		protected System.Windows.Forms.TextBox txtShipCity;
		protected System.Windows.Forms.TextBox txtShipName;
		protected System.Windows.Forms.Label lblShipName;
		protected System.Windows.Forms.ComboBox cboShipVia;
		protected System.Windows.Forms.Label lblShipVia;
		protected System.Windows.Forms.TextBox txtShipRegion;
		protected System.Windows.Forms.Label lblShipRegion;
		protected System.Windows.Forms.TextBox txtOrderID;
		protected System.Windows.Forms.Label lblOrderID;
		protected VelreLor.Windows.Controls.CXPromptForm cpfCustomerID;
		protected System.Windows.Forms.Label lblCustomerID;
		protected System.Windows.Forms.DateTimePicker dtpShippedDate;
		protected System.Windows.Forms.Label lblShippedDate;
		protected System.Windows.Forms.TextBox txtFreight;
		protected System.Windows.Forms.Label lblFreight;
		protected System.Windows.Forms.TextBox txtShipPostalCode;
		protected System.Windows.Forms.TextBox txtShipCountry;
		protected System.Windows.Forms.TextBox txtShipAddress;
		protected System.Windows.Forms.DateTimePicker dtpOrderTime;
		protected System.Windows.Forms.Label lblOrderTime;
		protected System.Windows.Forms.TextBox txtGrossTotal;
		protected System.Windows.Forms.Label lblGrossTotal;
		protected System.Windows.Forms.TextBox txtDiscountTotal;
		protected System.Windows.Forms.Label lblDiscountTotal;
		protected System.Windows.Forms.TextBox txtTotal;
		protected System.Windows.Forms.Label lblTotal;
		protected System.Windows.Forms.TextBox txtFirstName;
		protected System.Windows.Forms.Label lblFirstName;
		/// <summary>
		/// Group box that holds the shipping fields, so their locations are relative to it rather
		/// than to pnlMain.
		/// </summary>
		protected System.Windows.Forms.GroupBox Shipping_Information___frame;
		protected System.Windows.Forms.Panel pnlMain;
		protected System.Windows.Forms.TabPage tp__OrderDetail;
		protected DataGrid gd__OrderDetail;
		protected System.Windows.Forms.TabControl tabGrid;

		#region Contruction Destruction
		/// <summary>
		/// All control setup and event wiring happens in InitializeComponent, so the form is not
		/// bound to any order until DataBind runs.
		/// </summary>
		public frmOrderBase__ ()
		{
			InitializeComponent ();
		}
		
		/// <summary>
		/// The container is released only on an explicit Dispose, not from the finalizer, because
		/// the controls it holds may already be finalized by then.
		/// </summary>
		protected override void Dispose (bool disposing)
		{
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose ();
				}
			}
			base.Dispose (disposing);
		}
		#endregion

		#region Windows Form Designer generated code
		/// <summary>
		/// The form's Controls get pnlMain, splMain and tabGrid in that order, and docking lays out
		/// from the last-added control. So tabGrid takes the top strip, the splitter sits under it
		/// and pnlMain fills the rest. Reordering that list changes the layout. The last two lines
		/// route OnError to FormOnError and OnCurrent to frmOrder_OnCurrent.
		/// </summary>
		private void InitializeComponent()
		{   
			this.Text = ((int) (2066)).ToString ();
            this.splMain = new System.Windows.Forms.Splitter();
            this.cboEmployeeID = new System.Windows.Forms.ComboBox();
            this.lblEmployeeID = new System.Windows.Forms.Label();
            this.dtpOrderDate = new System.Windows.Forms.DateTimePicker();
            this.lblOrderDate = new System.Windows.Forms.Label();
            this.dtpRequiredDate = new System.Windows.Forms.DateTimePicker();
            this.lblRequiredDate = new System.Windows.Forms.Label();
            this.txtShipCity = new System.Windows.Forms.TextBox();
            this.txtShipName = new System.Windows.Forms.TextBox();
            this.lblShipName = new System.Windows.Forms.Label();
            this.cboShipVia = new System.Windows.Forms.ComboBox();
            this.lblShipVia = new System.Windows.Forms.Label();
            this.txtShipRegion = new System.Windows.Forms.TextBox();
            this.lblShipRegion = new System.Windows.Forms.Label();
            this.txtOrderID = new System.Windows.Forms.TextBox();
            this.lblOrderID = new System.Windows.Forms.Label();
            this.cpfCustomerID = new VelreLor.Windows.Controls.CXPromptForm();
            this.lblCustomerID = new System.Windows.Forms.Label();
            this.dtpShippedDate = new System.Windows.Forms.DateTimePicker();
            this.lblShippedDate = new System.Windows.Forms.Label();
            this.txtFreight = new System.Windows.Forms.TextBox();
            this.lblFreight = new System.Windows.Forms.Label();
            this.txtShipPostalCode = new System.Windows.Forms.TextBox();
            this.txtShipCountry = new System.Windows.Forms.TextBox();
            this.txtShipAddress = new System.Windows.Forms.TextBox();
            this.dtpOrderTime = new System.Windows.Forms.DateTimePicker();
            this.lblOrderTime = new System.Windows.Forms.Label();
            this.txtGrossTotal = new System.Windows.Forms.TextBox();
            this.lblGrossTotal = new System.Windows.Forms.Label();
            this.txtDiscountTotal = new System.Windows.Forms.TextBox();
            this.lblDiscountTotal = new System.Windows.Forms.Label();
            this.txtTotal = new System.Windows.Forms.TextBox();
            this.lblTotal = new System.Windows.Forms.Label();
            this.txtFirstName = new System.Windows.Forms.TextBox();
            this.lblFirstName = new System.Windows.Forms.Label();
            this.Shipping_Information___frame = new System.Windows.Forms.GroupBox();
            this.pnlMain = new System.Windows.Forms.Panel();
            this.gd__OrderDetail = new DataGrid();
            this.tp__OrderDetail = new System.Windows.Forms.TabPage();
            this.tabGrid = new System.Windows.Forms.TabControl();
            ((System.ComponentModel.ISupportInitialize)(this.gd__OrderDetail)).BeginInit();
            this.SuspendLayout();
            // 
            // splMain
            // 
            this.splMain.Dock = System.Windows.Forms.DockStyle.Top;
            this.splMain.Location = new System.Drawing.Point(0, 264);
            this.splMain.Name = "splMain";
            this.splMain.Size = new System.Drawing.Size(480, 8);
            this.splMain.TabStop = false;
            // 
            // cboEmployeeID
            // 
            this.cboEmployeeID.Location = new System.Drawing.Point(168, 183);
            this.cboEmployeeID.Name = "cboEmployeeID";
            this.cboEmployeeID.Size = new System.Drawing.Size(165, 21);
            this.cboEmployeeID.TabIndex = 19;
            // 
            // lblEmployeeID
            // 
            this.lblEmployeeID.BackColor = System.Drawing.Color.Transparent;
            this.lblEmployeeID.Location = new System.Drawing.Point(12, 185);
            this.lblEmployeeID.Name = "lblEmployeeID";
            this.lblEmployeeID.Size = new System.Drawing.Size(146, 17);
            this.lblEmployeeID.TabIndex = 21;
            this.lblEmployeeID.Text = "Employee";
            // 
            // dtpOrderDate
            // 
            this.dtpOrderDate.Location = new System.Drawing.Point(411, 9);
            this.dtpOrderDate.Name = "dtpOrderDate";
            this.dtpOrderDate.ShowCheckBox = true;
            this.dtpOrderDate.Size = new System.Drawing.Size(165, 21);
            this.dtpOrderDate.TabIndex = 2;
            this.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Long;
            // 
            // lblOrderDate
            // 
            this.lblOrderDate.BackColor = System.Drawing.Color.Transparent;
            this.lblOrderDate.Location = new System.Drawing.Point(263, 10);
            this.lblOrderDate.Name = "lblOrderDate";
            this.lblOrderDate.Size = new System.Drawing.Size(146, 17);
            this.lblOrderDate.TabIndex = 4;
            this.lblOrderDate.Text = "Order Date";
            // 
            // dtpRequiredDate
            // 
            this.dtpRequiredDate.Location = new System.Drawing.Point(168, 204);
            this.dtpRequiredDate.Name = "dtpRequiredDate";
            this.dtpRequiredDate.ShowCheckBox = true;
            this.dtpRequiredDate.Size = new System.Drawing.Size(165, 21);
            this.dtpRequiredDate.TabIndex = 23;
            this.dtpRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.Long;
            // 
            // lblRequiredDate
            // 
            this.lblRequiredDate.BackColor = System.Drawing.Color.Transparent;
            this.lblRequiredDate.Location = new System.Drawing.Point(12, 206);
            this.lblRequiredDate.Name = "lblRequiredDate";
            this.lblRequiredDate.Size = new System.Drawing.Size(146, 17);
            this.lblRequiredDate.TabIndex = 25;
            this.lblRequiredDate.Text = "Required Date";
            // 
            // txtShipCity
            // 
            this.txtShipCity.Location = new System.Drawing.Point(77, 70);
            this.txtShipCity.Name = "txtShipCity";
            this.txtShipCity.Size = new System.Drawing.Size(332, 21);
            this.txtShipCity.TabIndex = 15;
            // 
            // txtShipName
            // 
            this.txtShipName.Location = new System.Drawing.Point(111, 46);
            this.txtShipName.Name = "txtShipName";
            this.txtShipName.Size = new System.Drawing.Size(154, 21);
            this.txtShipName.TabIndex = 9;
            // 
            // lblShipName
            // 
            this.lblShipName.BackColor = System.Drawing.Color.Transparent;
            this.lblShipName.Location = new System.Drawing.Point(14, 49);
            this.lblShipName.Name = "lblShipName";
            this.lblShipName.Size = new System.Drawing.Size(78, 17);
            this.lblShipName.TabIndex = 11;
            this.lblShipName.Text = "Ship Name";
            // 
            // cboShipVia
            // 
            this.cboShipVia.Location = new System.Drawing.Point(366, 23);
            this.cboShipVia.Name = "cboShipVia";
            this.cboShipVia.Size = new System.Drawing.Size(152, 21);
            this.cboShipVia.TabIndex = 6;
            // 
            // lblShipVia
            // 
            this.lblShipVia.BackColor = System.Drawing.Color.Transparent;
            this.lblShipVia.Location = new System.Drawing.Point(280, 26);
            this.lblShipVia.Name = "lblShipVia";
            this.lblShipVia.Size = new System.Drawing.Size(78, 17);
            this.lblShipVia.TabIndex = 8;
            this.lblShipVia.Text = "Ship Via";
            // 
            // txtShipRegion
            // 
            this.txtShipRegion.Location = new System.Drawing.Point(366, 46);
            this.txtShipRegion.Name = "txtShipRegion";
            this.txtShipRegion.Size = new System.Drawing.Size(152, 21);
            this.txtShipRegion.TabIndex = 10;
            // 
            // lblShipRegion
            // 
            this.lblShipRegion.BackColor = System.Drawing.Color.Transparent;
            this.lblShipRegion.Location = new System.Drawing.Point(279, 49);
            this.lblShipRegion.Name = "lblShipRegion";
            this.lblShipRegion.Size = new System.Drawing.Size(78, 17);
            this.lblShipRegion.TabIndex = 12;
            this.lblShipRegion.Text = "Ship Region";
            // 
            // txtOrderID
            // 
            this.txtOrderID.Location = new System.Drawing.Point(143, 7);
            this.txtOrderID.Name = "txtOrderID";
            this.txtOrderID.Size = new System.Drawing.Size(104, 21);
            this.txtOrderID.TabIndex = 1;
            // 
            // lblOrderID
            // 
            this.lblOrderID.BackColor = System.Drawing.Color.Transparent;
            this.lblOrderID.Location = new System.Drawing.Point(12, 10);
            this.lblOrderID.Name = "lblOrderID";
            this.lblOrderID.Size = new System.Drawing.Size(112, 17);
            this.lblOrderID.TabIndex = 3;
            this.lblOrderID.Text = "OrderID";
            // 
            // cpfCustomerID
            // 
            this.cpfCustomerID.Location = new System.Drawing.Point(168, 162);
            this.cpfCustomerID.Name = "cpfCustomerID";
            this.cpfCustomerID.Size = new System.Drawing.Size(503, 21);
            this.cpfCustomerID.TabIndex = 17;
            // 
            // lblCustomerID
            // 
            this.lblCustomerID.BackColor = System.Drawing.Color.Transparent;
            this.lblCustomerID.Location = new System.Drawing.Point(12, 164);
            this.lblCustomerID.Name = "lblCustomerID";
            this.lblCustomerID.Size = new System.Drawing.Size(146, 17);
            this.lblCustomerID.TabIndex = 18;
            this.lblCustomerID.Text = "Customer #";
            // 
            // dtpShippedDate
            // 
            this.dtpShippedDate.Location = new System.Drawing.Point(111, 23);
            this.dtpShippedDate.Name = "dtpShippedDate";
            this.dtpShippedDate.ShowCheckBox = true;
            this.dtpShippedDate.Size = new System.Drawing.Size(154, 21);
            this.dtpShippedDate.TabIndex = 5;
            this.dtpShippedDate.Format = System.Windows.Forms.DateTimePickerFormat.Long;
            // 
            // lblShippedDate
            // 
            this.lblShippedDate.BackColor = System.Drawing.Color.Transparent;
            this.lblShippedDate.Location = new System.Drawing.Point(14, 26);
            this.lblShippedDate.Name = "lblShippedDate";
            this.lblShippedDate.Size = new System.Drawing.Size(117, 17);
            this.lblShippedDate.TabIndex = 7;
            this.lblShippedDate.Text = "Shipped Date";
            // 
            // txtFreight
            // 
            this.txtFreight.Location = new System.Drawing.Point(500, 183);
            this.txtFreight.Name = "txtFreight";
            this.txtFreight.Size = new System.Drawing.Size(171, 21);
            this.txtFreight.TabIndex = 20;
            // 
            // lblFreight
            // 
            this.lblFreight.BackColor = System.Drawing.Color.Transparent;
            this.lblFreight.Location = new System.Drawing.Point(345, 185);
            this.lblFreight.Name = "lblFreight";
            this.lblFreight.Size = new System.Drawing.Size(146, 17);
            this.lblFreight.TabIndex = 22;
            this.lblFreight.Text = "Freight";
            // 
            // txtShipPostalCode
            // 
            this.txtShipPostalCode.Location = new System.Drawing.Point(13, 69);
            this.txtShipPostalCode.Name = "txtShipPostalCode";
            this.txtShipPostalCode.Size = new System.Drawing.Size(63, 21);
            this.txtShipPostalCode.TabIndex = 13;
            // 
            // txtShipCountry
            // 
            this.txtShipCountry.Location = new System.Drawing.Point(413, 69);
            this.txtShipCountry.Name = "txtShipCountry";
            this.txtShipCountry.Size = new System.Drawing.Size(104, 21);
            this.txtShipCountry.TabIndex = 14;
            // 
            // txtShipAddress
            // 
            this.txtShipAddress.Location = new System.Drawing.Point(13, 92);
            this.txtShipAddress.Name = "txtShipAddress";
            this.txtShipAddress.Size = new System.Drawing.Size(504, 21);
            this.txtShipAddress.TabIndex = 16;
            // 
            // dtpOrderTime
            // 
            this.dtpOrderTime.Location = new System.Drawing.Point(500, 204);
            this.dtpOrderTime.Name = "dtpOrderTime";
            this.dtpOrderTime.ShowCheckBox = true;
            this.dtpOrderTime.Size = new System.Drawing.Size(171, 21);
            this.dtpOrderTime.TabIndex = 24;
            this.dtpOrderTime.Format = System.Windows.Forms.DateTimePickerFormat.Time;
            // 
            // lblOrderTime
            // 
            this.lblOrderTime.BackColor = System.Drawing.Color.Transparent;
            this.lblOrderTime.Location = new System.Drawing.Point(345, 206);
            this.lblOrderTime.Name = "lblOrderTime";
            this.lblOrderTime.Size = new System.Drawing.Size(146, 15);
            this.lblOrderTime.TabIndex = 26;
            this.lblOrderTime.Text = "Order Time";
            // 
            // txtGrossTotal
            // 
            this.txtGrossTotal.Location = new System.Drawing.Point(116, 237);
            this.txtGrossTotal.Name = "txtGrossTotal";
            this.txtGrossTotal.Size = new System.Drawing.Size(107, 21);
            this.txtGrossTotal.TabIndex = 27;
            // 
            // lblGrossTotal
            // 
            this.lblGrossTotal.BackColor = System.Drawing.Color.Transparent;
            this.lblGrossTotal.Location = new System.Drawing.Point(12, 238);
            this.lblGrossTotal.Name = "lblGrossTotal";
            this.lblGrossTotal.Size = new System.Drawing.Size(97, 17);
            this.lblGrossTotal.TabIndex = 30;
            this.lblGrossTotal.Text = "GrossTotal";
            // 
            // txtDiscountTotal
            // 
            this.txtDiscountTotal.Location = new System.Drawing.Point(351, 237);
            this.txtDiscountTotal.Name = "txtDiscountTotal";
            this.txtDiscountTotal.Size = new System.Drawing.Size(107, 21);
            this.txtDiscountTotal.TabIndex = 28;
            // 
            // lblDiscountTotal
            // 
            this.lblDiscountTotal.BackColor = System.Drawing.Color.Transparent;
            this.lblDiscountTotal.Location = new System.Drawing.Point(241, 238);
            this.lblDiscountTotal.Name = "lblDiscountTotal";
            this.lblDiscountTotal.Size = new System.Drawing.Size(97, 17);
            this.lblDiscountTotal.TabIndex = 31;
            this.lblDiscountTotal.Text = "Discount Total";
            // 
            // txtTotal
            // 
            this.txtTotal.Location = new System.Drawing.Point(564, 237);
            this.txtTotal.Name = "txtTotal";
            this.txtTotal.Size = new System.Drawing.Size(107, 21);
            this.txtTotal.TabIndex = 29;
            // 
            // lblTotal
            // 
            this.lblTotal.BackColor = System.Drawing.Color.Transparent;
            this.lblTotal.Location = new System.Drawing.Point(463, 238);
            this.lblTotal.Name = "lblTotal";
            this.lblTotal.Size = new System.Drawing.Size(97, 17);
            this.lblTotal.TabIndex = 32;
            this.lblTotal.Text = "Total";
            // 
            // txtFirstName
            // 
            this.txtFirstName.Location = new System.Drawing.Point(164, 264);
            this.txtFirstName.Name = "txtFirstName";
            this.txtFirstName.Size = new System.Drawing.Size(133, 23);
            this.txtFirstName.TabIndex = 34;
            // 
            // lblFirstName
            // 
            this.lblFirstName.BackColor = System.Drawing.Color.Transparent;
            this.lblFirstName.Location = new System.Drawing.Point(13, 266);
            this.lblFirstName.Name = "lblFirstName";
            this.lblFirstName.Size = new System.Drawing.Size(133, 21);
            this.lblFirstName.TabIndex = 35;
            this.lblFirstName.Text = "FirstName";
            // 
            // Shipping_Information___frame
            // 
            this.Shipping_Information___frame.BackColor = System.Drawing.Color.Transparent;
            this.Shipping_Information___frame.Controls.AddRange(new System.Windows.Forms.Control[] {
																								this.txtShipCity,
																								this.txtShipName,
																								this.lblShipName,
																								this.cboShipVia,
																								this.lblShipVia,
																								this.txtShipRegion,
																								this.lblShipRegion,
																								this.dtpShippedDate,
																								this.lblShippedDate,
																								this.txtShipPostalCode,
																								this.txtShipCountry,
																								this.txtShipAddress});
            this.Shipping_Information___frame.Location = new System.Drawing.Point(12, 38);
            this.Shipping_Information___frame.Name = "Shipping_Information___frame";
            this.Shipping_Information___frame.Size = new System.Drawing.Size(545, 119);
            this.Shipping_Information___frame.TabIndex = 5;
            this.Shipping_Information___frame.TabStop = false;
            this.Shipping_Information___frame.Text = "Shipping Information:";
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.AddRange(new System.Windows.Forms.Control[] {
																				  this.cboEmployeeID,
																				  this.lblEmployeeID,
																				  this.dtpOrderDate,
																				  this.lblOrderDate,
																				  this.dtpRequiredDate,
																				  this.lblRequiredDate,
																				  this.txtOrderID,
																				  this.lblOrderID,
																				  this.cpfCustomerID,
																				  this.lblCustomerID,
																				  this.txtFreight,
																				  this.lblFreight,
																				  this.dtpOrderTime,
																				  this.lblOrderTime,
																				  this.txtGrossTotal,
																				  this.lblGrossTotal,
																				  this.txtDiscountTotal,
																				  this.lblDiscountTotal,
																				  this.txtTotal,
																				  this.lblTotal,
																				  this.txtFirstName,
																				  this.lblFirstName,
																				  this.Shipping_Information___frame});
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new System.Drawing.Size(392, 290);
            this.pnlMain.TabIndex = 0;
            this.pnlMain.TabStop = false;
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // gd__OrderDetail
            // 
            this.gd__OrderDetail.Cursor = System.Windows.Forms.Cursors.Default;
            this.gd__OrderDetail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gd__OrderDetail.Name = "this.gd__OrderDetail";
            this.gd__OrderDetail.Size = new System.Drawing.Size(552, 116);
            this.gd__OrderDetail.TabIndex = 36;
            // 
            // tp__OrderDetail
            // 
            this.tp__OrderDetail.Controls.AddRange(new System.Windows.Forms.Control[] {
																						  this.gd__OrderDetail});
            this.tp__OrderDetail.Location = new System.Drawing.Point(0, 0);
            this.tp__OrderDetail.Name = "tp__OrderDetail";
            this.tp__OrderDetail.Size = new System.Drawing.Size(392, 264);
            this.tp__OrderDetail.TabIndex = 0;
            this.tp__OrderDetail.Text = "Order Details ";
            this.tp__OrderDetail.AutoScroll = true;
            // 
            // tabGrid
            // 
            this.tabGrid.Controls.AddRange(new System.Windows.Forms.Control[] {
																				  this.tp__OrderDetail});
            this.tabGrid.Dock = System.Windows.Forms.DockStyle.Top;
            this.tabGrid.Location = new System.Drawing.Point(0, 0);
            this.tabGrid.Name = "tabGrid";
            this.tabGrid.SelectedIndex = 0;
            this.tabGrid.Size = new System.Drawing.Size(392, 290);
            this.tabGrid.TabIndex = 35;
            this.tabGrid.Alignment = System.Windows.Forms.TabAlignment.Left;
            this.tabGrid.SelectedIndexChanged += new System.EventHandler(this.tabGrid_SelectedIndexChanged);
            // 
            // frmOrderBase__
            // 
            this.AutoScroll = true;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
            this.ClientSize = new System.Drawing.Size(781, 573);
            this.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                          this.pnlMain,
                                                                          this.splMain,
                                                                          this.tabGrid});
            this.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.Name = "Order";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            ((System.ComponentModel.ISupportInitialize)(this.gd__OrderDetail)).EndInit();
            this.ResumeLayout(false);
			this.OnError += new CustomObjectErrorEventHandler (FormOnError);
			this.OnCurrent += new System.EventHandler (frmOrder_OnCurrent);
			
		}
		#endregion

		#region Data Formatting
		public override void DataBind ()
		{
			// The cast runs outside the try, so a Current that is not an Order throws to the
			// caller instead of reaching Global.ErrorMsg.
			NorthWind.BusinessObject.Order mobjOrder = (NorthWind.BusinessObject.Order) Current;
			
			try
			{
				// If base binding throws, none of the field or grid bindings below are made.
				base.DataBind ();
				
				#region Field Binding
				// The combo boxes bind SelectedValue, so the selected item's value goes to
				// EmployeeID or ShipVia rather than its display text. The date pickers and the
				// other controls bind Text.
				BindField (this.cboEmployeeID, "SelectedValue", mobjOrder, "EmployeeID");
				BindField (this.dtpOrderDate, "Text", mobjOrder, "OrderDate");
				BindField (this.dtpRequiredDate, "Text", mobjOrder, "RequiredDate");
				BindField (this.txtShipCity, "Text", mobjOrder, "ShipCity");
				BindField (this.txtShipName, "Text", mobjOrder, "ShipName");
				BindField (this.cboShipVia, "SelectedValue", mobjOrder, "ShipVia");
				BindField (this.txtShipRegion, "Text", mobjOrder, "ShipRegion");
				BindField (this.txtOrderID, "Text", mobjOrder, "OrderID");
				BindField (this.cpfCustomerID, "Text", mobjOrder, "CustomerID");
				BindField (this.dtpShippedDate, "Text", mobjOrder, "ShippedDate");
				BindField (this.txtFreight, "Text", mobjOrder, "Freight");
				BindField (this.txtShipPostalCode, "Text", mobjOrder, "ShipPostalCode");
				BindField (this.txtShipCountry, "Text", mobjOrder, "ShipCountry");
				BindField (this.txtShipAddress, "Text", mobjOrder, "ShipAddress");
				BindField (this.dtpOrderTime, "Text", mobjOrder, "OrderTime");
				BindField (this.txtGrossTotal, "Text", mobjOrder, "GrossTotal");
				BindField (this.txtDiscountTotal, "Text", mobjOrder, "DiscountTotal");
				BindField (this.txtTotal, "Text", mobjOrder, "Total");
				BindField (this.txtFirstName, "Text", mobjOrder, "FirstName");
				
				#endregion			
				
				#region Grid Binding
				// Any failure up to here leaves the bindings already made in place, because the
				// catch only reports the error.
				this.gd__OrderDetail.DataSource = mobjOrder.OrderDetails;
				#endregion
				
			}
			catch (Exception oError)
			{
				Global.ErrorMsg (oError, this.GetType (), "DataBind");
			}

		}
		/// <summary>
		/// Refreshes the header controls first, then the detail grid's edit mode.
		/// </summary>
		protected override void UpdateControlEditStatus()
		{
			//-- General Control
			this.FormatControlEditStatus (null);
			
			//-- Grid Control
			this.SetChildGridEditMode (this.gd__OrderDetail);
			
		}
		public override void Format ( )
		{
			try
			{
				base.Format ();
				
				#region Control Format
				// Arguments are the control, the Order property name, its caption label, a
				// formatter, a list loader and a status supporter. Only the two combo boxes get
				// ComboListBoxLoader. Combos, date pickers and the prompt form use
				// EnabledSupporter, and text boxes use ReadOnlySupporter.
				FormatControl (this.cboEmployeeID, "EmployeeID", this.lblEmployeeID, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), new LoadComboListDelegate(mControlHelper.ComboListBoxLoader), new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				FormatControl (this.dtpOrderDate, "OrderDate", this.lblOrderDate, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				FormatControl (this.dtpRequiredDate, "RequiredDate", this.lblRequiredDate, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				// Ship city, postal code, country and address have no label of their own, so they
				// pass null for the caption.
				FormatControl (this.txtShipCity, "ShipCity", null, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtShipName, "ShipName", this.lblShipName, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.cboShipVia, "ShipVia", this.lblShipVia, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), new LoadComboListDelegate(mControlHelper.ComboListBoxLoader), new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				FormatControl (this.txtShipRegion, "ShipRegion", this.lblShipRegion, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtOrderID, "OrderID", this.lblOrderID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				// The prompt form gets no formatter, only the enabled-state supporter.
				FormatControl (this.cpfCustomerID, "CustomerID", this.lblCustomerID, null, null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				FormatControl (this.dtpShippedDate, "ShippedDate", this.lblShippedDate, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				FormatControl (this.txtFreight, "Freight", this.lblFreight, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtShipPostalCode, "ShipPostalCode", null, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtShipCountry, "ShipCountry", null, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtShipAddress, "ShipAddress", null, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.dtpOrderTime, "OrderTime", this.lblOrderTime, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				FormatControl (this.txtGrossTotal, "GrossTotal", this.lblGrossTotal, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtDiscountTotal, "DiscountTotal", this.lblDiscountTotal, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtTotal, "Total", this.lblTotal, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				FormatControl (this.txtFirstName, "FirstName", this.lblFirstName, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				
				#endregion
				
				
				#region Grid Controls
				
				// Replaces the fixed tab text set in InitializeComponent with the caption stored
				// in the layout under the OrderDetail type name.
				this.tp__OrderDetail.Text = mobjApp.GetLayout().CXObjectLays[typeof(NorthWind.BusinessObject.OrderDetail).Name].ColCaptionText;
				this.gd__OrderDetail.FormatGrid ();
				
				#endregion
				
				// Runs last, after every control and the grid are formatted. An exception in any
				// earlier step skips it.
				LoadLayout ();
				
			}
			catch (Exception oError)
			{
				Global.ErrorMsg (oError, this.GetType (), "Format");
			}


		}
		private void tabGrid_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			this.UpdateEditStatus ();
		}
		/// <summary>
		/// Returns the first control on the selected tab page, so each page must hold its IGrid as
		/// Controls[0]. With the single tab this is gd__OrderDetail.
		/// </summary>
		protected override IGrid SelectedIGrid
		{
			get {return (IGrid) tabGrid.TabPages[tabGrid.SelectedIndex].Controls[0];}
		}
		/// <summary>
		/// Passes blnReset straight to Order.LoadOrderDetails. The same cast of Current applies
		/// here as in DataBind.
		/// </summary>
		protected override void LoadChildrenData (bool blnReset)
		{

			NorthWind.BusinessObject.Order mobjOrder = (NorthWind.BusinessObject.Order) Current;
			mobjOrder.LoadOrderDetails (blnReset);

		}
		private void frmOrder_OnCurrent(object sender, System.EventArgs e)
		{
			// A change of current order loads its detail lines with blnReset false.
			LoadChildrenData (false);
		
		}
		#endregion
		
		#region IPrintableForm Interface
		/// <summary>
		/// Always returns null, so this form hands no viewer object to IPrintableForm callers.
		/// </summary>
		public override Object ReportViewer
		{
			get {return null;}
		}
		#endregion
		
		/// <summary>
		/// Sends the exception, class type and routine from the event to Global.ErrorMsg, the same
		/// reporter that DataBind and Format use in their catch blocks.
		/// </summary>
		private void FormOnError(object sender, FormExceptionEventArgs e)
		{
			FormExceptionEventArgs entArgs = e;
			Global.ErrorMsg (entArgs.Exception, entArgs.ClassType, entArgs.Routine);

		}
	}
}
