/*
 * Lays out a window for editing one order line: a scrollable field panel at the top, a splitter,
 * and a bottom-aligned tab control that fills the rest with one grid per child collection. Format
 * prepares each field and tab caption from the application layout. DataBind then ties the controls
 * to the current OrderDetail and points the grids at its serial-number and colour collections.
 * Each change of current record loads both collections through OnCurrent, and every caught error
 * goes to Global.ErrorMsg.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using VelreLor.UserInterface.Layout;
using VelreLor.Windows.Forms;
using VelreLor.Configuration;
using NorthWind.BusinessObject;

namespace NorthWindUI
{
	/// <summary>
	/// Summary description for OrderDetail.
	/// </summary>
	public class frmOrderDetailBase__ : VelreLor.Windows.Forms.CXMdiChildForm, VelreLor.Windows.Forms.IPrintableForm
    {
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// pnlMain is added last, so it docks first. This splitter therefore sits below the
		/// 287-pixel field panel and lets the user resize it.
		/// </summary>
		protected System.Windows.Forms.Splitter splMain;
		protected System.Windows.Forms.TextBox txtDiscount;
		protected System.Windows.Forms.Label lblDiscount;
		protected System.Windows.Forms.TextBox txtOrderID;
		protected System.Windows.Forms.Label lblOrderID;
		protected System.Windows.Forms.ComboBox cboProductID;
		protected System.Windows.Forms.Label lblProductID;
		protected System.Windows.Forms.TextBox txtQuantity;
		protected System.Windows.Forms.Label lblQuantity;
		protected System.Windows.Forms.TextBox txtUnitPrice;
		protected System.Windows.Forms.Label lblUnitPrice;
		protected System.Windows.Forms.TextBox txtSubtotal;
		protected System.Windows.Forms.Label lblSubtotal;
		protected System.Windows.Forms.TextBox txtProductName;
		protected System.Windows.Forms.Label lblProductName;
		protected System.Windows.Forms.Panel pnlMain;
		protected System.Windows.Forms.TabPage tp__OrderDetailSN;
		/// <summary>
		/// The grid must stay the first control on its tab page, because SelectedIGrid reads
		/// Controls[0] of the selected page.
		/// </summary>
		protected VelreLor.Windows.Forms.DataGrid gd__OrderDetailSN;
		protected System.Windows.Forms.TabPage tp__OrderDetailColor;
		protected VelreLor.Windows.Forms.DataGrid gd__OrderDetailColor;
		protected System.Windows.Forms.TabControl tabGrid;
		
		#region "Constructors"
		public frmOrderDetailBase__() : base()
		{
			//This call is required by the Windows Form Designer.
			InitializeComponent();
		}
		#endregion //End "Constructors"
		
		#region  "Destructor"
		//Form overrides dispose to clean up the component list.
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
		#endregion //End "Destructor"
		
		#region "Windows Form Designer generated code"
		//Required by the Windows Form Designer
		private void InitializeComponent(){
            this.splMain = new System.Windows.Forms.Splitter();
            this.txtDiscount = new System.Windows.Forms.TextBox();
            this.lblDiscount = new System.Windows.Forms.Label();
            this.txtOrderID = new System.Windows.Forms.TextBox();
            this.lblOrderID = new System.Windows.Forms.Label();
            this.cboProductID = new System.Windows.Forms.ComboBox();
            this.lblProductID = new System.Windows.Forms.Label();
            this.txtQuantity = new System.Windows.Forms.TextBox();
            this.lblQuantity = new System.Windows.Forms.Label();
            this.txtUnitPrice = new System.Windows.Forms.TextBox();
            this.lblUnitPrice = new System.Windows.Forms.Label();
            this.txtSubtotal = new System.Windows.Forms.TextBox();
            this.lblSubtotal = new System.Windows.Forms.Label();
            this.txtProductName = new System.Windows.Forms.TextBox();
            this.lblProductName = new System.Windows.Forms.Label();
            this.pnlMain = new System.Windows.Forms.Panel();
            this.gd__OrderDetailSN = new VelreLor.Windows.Forms.DataGrid();
            this.tp__OrderDetailSN = new System.Windows.Forms.TabPage();
            this.gd__OrderDetailColor = new VelreLor.Windows.Forms.DataGrid();
            this.tp__OrderDetailColor = new System.Windows.Forms.TabPage();
            this.tabGrid = new System.Windows.Forms.TabControl();
            ((System.ComponentModel.ISupportInitialize)(this.gd__OrderDetailSN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gd__OrderDetailColor)).BeginInit();
            this.SuspendLayout();
            // 
            // splMain
            // 
            this.splMain.Dock = System.Windows.Forms.DockStyle.Top;
            this.splMain.Location = new System.Drawing.Point(0, 287);
            this.splMain.Name = "splMain";
            this.splMain.Size = new System.Drawing.Size(520, 7);
            this.splMain.TabIndex = 0;
            this.splMain.TabStop = false;
            // 
            // txtDiscount
            // 
            this.txtDiscount.Location = new System.Drawing.Point(144, 10);
            this.txtDiscount.Name = "txtDiscount";
            this.txtDiscount.Size = new System.Drawing.Size(235, 21);
            this.txtDiscount.TabIndex = 2;
            // 
            // lblDiscount
            // 
            this.lblDiscount.BackColor = System.Drawing.Color.Transparent;
            this.lblDiscount.Location = new System.Drawing.Point(10, 12);
            this.lblDiscount.Name = "lblDiscount";
            this.lblDiscount.Size = new System.Drawing.Size(135, 17);
            this.lblDiscount.TabIndex = 1;
            this.lblDiscount.Text = "Discount";
            // 
            // txtOrderID
            // 
            this.txtOrderID.Location = new System.Drawing.Point(144, 32);
            this.txtOrderID.Name = "txtOrderID";
            this.txtOrderID.Size = new System.Drawing.Size(235, 21);
            this.txtOrderID.TabIndex = 4;
            // 
            // lblOrderID
            // 
            this.lblOrderID.BackColor = System.Drawing.Color.Transparent;
            this.lblOrderID.Location = new System.Drawing.Point(10, 34);
            this.lblOrderID.Name = "lblOrderID";
            this.lblOrderID.Size = new System.Drawing.Size(135, 17);
            this.lblOrderID.TabIndex = 3;
            this.lblOrderID.Text = "Order ID";
            // 
            // cboProductID
            // 
            this.cboProductID.Location = new System.Drawing.Point(144, 54);
            this.cboProductID.Name = "cboProductID";
            this.cboProductID.Size = new System.Drawing.Size(235, 21);
            this.cboProductID.TabIndex = 6;
            // 
            // lblProductID
            // 
            this.lblProductID.BackColor = System.Drawing.Color.Transparent;
            this.lblProductID.Location = new System.Drawing.Point(10, 56);
            this.lblProductID.Name = "lblProductID";
            this.lblProductID.Size = new System.Drawing.Size(135, 17);
            this.lblProductID.TabIndex = 5;
            this.lblProductID.Text = "Product";
            // 
            // txtQuantity
            // 
            this.txtQuantity.Location = new System.Drawing.Point(144, 76);
            this.txtQuantity.Name = "txtQuantity";
            this.txtQuantity.Size = new System.Drawing.Size(235, 21);
            this.txtQuantity.TabIndex = 8;
            // 
            // lblQuantity
            // 
            this.lblQuantity.BackColor = System.Drawing.Color.Transparent;
            this.lblQuantity.Location = new System.Drawing.Point(10, 78);
            this.lblQuantity.Name = "lblQuantity";
            this.lblQuantity.Size = new System.Drawing.Size(135, 17);
            this.lblQuantity.TabIndex = 7;
            this.lblQuantity.Text = "Quantity";
            // 
            // txtUnitPrice
            // 
            this.txtUnitPrice.Location = new System.Drawing.Point(144, 98);
            this.txtUnitPrice.Name = "txtUnitPrice";
            this.txtUnitPrice.Size = new System.Drawing.Size(235, 21);
            this.txtUnitPrice.TabIndex = 10;
            // 
            // lblUnitPrice
            // 
            this.lblUnitPrice.BackColor = System.Drawing.Color.Transparent;
            this.lblUnitPrice.Location = new System.Drawing.Point(10, 100);
            this.lblUnitPrice.Name = "lblUnitPrice";
            this.lblUnitPrice.Size = new System.Drawing.Size(135, 17);
            this.lblUnitPrice.TabIndex = 9;
            this.lblUnitPrice.Text = "Unit Price";
            // 
            // txtSubtotal
            // 
            this.txtSubtotal.Location = new System.Drawing.Point(144, 119);
            this.txtSubtotal.Name = "txtSubtotal";
            this.txtSubtotal.Size = new System.Drawing.Size(194, 21);
            this.txtSubtotal.TabIndex = 12;
            // 
            // lblSubtotal
            // 
            this.lblSubtotal.BackColor = System.Drawing.Color.Transparent;
            this.lblSubtotal.Location = new System.Drawing.Point(10, 122);
            this.lblSubtotal.Name = "lblSubtotal";
            this.lblSubtotal.Size = new System.Drawing.Size(135, 17);
            this.lblSubtotal.TabIndex = 11;
            this.lblSubtotal.Text = "Sub total";
            // 
            // txtProductName
            // 
            this.txtProductName.Location = new System.Drawing.Point(139812, 139812);
            this.txtProductName.Name = "txtProductName";
            this.txtProductName.Size = new System.Drawing.Size(139812, 139812);
            this.txtProductName.TabIndex = 2097184;
            // 
            // lblProductName
            // 
            this.lblProductName.BackColor = System.Drawing.Color.Transparent;
            this.lblProductName.Location = new System.Drawing.Point(139812, 139812);
            this.lblProductName.Name = "lblProductName";
            this.lblProductName.Size = new System.Drawing.Size(139812, 139812);
            this.lblProductName.TabIndex = 2097184;
            this.lblProductName.Text = "ProductName";
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Controls.Add(this.txtDiscount);
            this.pnlMain.Controls.Add(this.lblDiscount);
            this.pnlMain.Controls.Add(this.txtOrderID);
            this.pnlMain.Controls.Add(this.lblOrderID);
            this.pnlMain.Controls.Add(this.cboProductID);
            this.pnlMain.Controls.Add(this.lblProductID);
            this.pnlMain.Controls.Add(this.txtQuantity);
            this.pnlMain.Controls.Add(this.lblQuantity);
            this.pnlMain.Controls.Add(this.txtUnitPrice);
            this.pnlMain.Controls.Add(this.lblUnitPrice);
            this.pnlMain.Controls.Add(this.txtSubtotal);
            this.pnlMain.Controls.Add(this.lblSubtotal);
            this.pnlMain.Controls.Add(this.txtProductName);
            this.pnlMain.Controls.Add(this.lblProductName);
            this.pnlMain.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new System.Drawing.Size(520, 287);
            this.pnlMain.TabIndex = 0;
            this.pnlMain.TabStop = false;
            // 
            // gd__OrderDetailSN
            // 
            this.gd__OrderDetailSN.Cursor = System.Windows.Forms.Cursors.Default;
            this.gd__OrderDetailSN.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gd__OrderDetailSN.Location = new System.Drawing.Point(0, 0);
            this.gd__OrderDetailSN.Name = "gd__OrderDetailSN";
            this.gd__OrderDetailSN.Size = new System.Drawing.Size(520, 228);
            this.gd__OrderDetailSN.TabIndex = 2097186;
            // 
            // tp__OrderDetailSN
            // 
            this.tp__OrderDetailSN.AutoScroll = true;
            this.tp__OrderDetailSN.Controls.Add(this.gd__OrderDetailSN);
            this.tp__OrderDetailSN.Location = new System.Drawing.Point(4, 4);
            this.tp__OrderDetailSN.Name = "tp__OrderDetailSN";
            this.tp__OrderDetailSN.Size = new System.Drawing.Size(520, 228);
            this.tp__OrderDetailSN.TabIndex = 0;
            this.tp__OrderDetailSN.Text = "Order Detail Serial Numbers";
            // 
            // gd__OrderDetailColor
            // 
            this.gd__OrderDetailColor.Cursor = System.Windows.Forms.Cursors.Default;
            this.gd__OrderDetailColor.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gd__OrderDetailColor.Location = new System.Drawing.Point(0, 0);
            this.gd__OrderDetailColor.Name = "gd__OrderDetailColor";
            this.gd__OrderDetailColor.Size = new System.Drawing.Size(520, 228);
            this.gd__OrderDetailColor.TabIndex = 2097187;
            // 
            // tp__OrderDetailColor
            // 
            this.tp__OrderDetailColor.AutoScroll = true;
            this.tp__OrderDetailColor.Controls.Add(this.gd__OrderDetailColor);
            this.tp__OrderDetailColor.Location = new System.Drawing.Point(4, 4);
            this.tp__OrderDetailColor.Name = "tp__OrderDetailColor";
            this.tp__OrderDetailColor.Size = new System.Drawing.Size(520, 228);
            this.tp__OrderDetailColor.TabIndex = 0;
            this.tp__OrderDetailColor.Text = "Order Detail Colors";
            // 
            // tabGrid
            // 
            this.tabGrid.Controls.Add(this.tp__OrderDetailSN);
            this.tabGrid.Controls.Add(this.tp__OrderDetailColor);
            this.tabGrid.Location = new System.Drawing.Point(0, 0);
            this.tabGrid.Name = "tabGrid";
            this.tabGrid.SelectedIndex = 0;
            this.tabGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabGrid.Size = new System.Drawing.Size(520, 228);
            this.tabGrid.TabIndex = 2097185;
            this.tabGrid.Alignment = System.Windows.Forms.TabAlignment.Bottom;
            this.tabGrid.SelectedIndexChanged += new System.EventHandler(this.tabGrid_SelectedIndexChanged);
            // 
            // OrderDetail
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(528, 365);
            this.Controls.Add(this.tabGrid);
            this.Controls.Add(this.splMain);
            this.Controls.Add(this.pnlMain);
            this.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, ((byte)(0)));
            this.Name = "OrderDetail";
            this.Text = "2086";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            ((System.ComponentModel.ISupportInitialize)(this.gd__OrderDetailSN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gd__OrderDetailColor)).EndInit();
            this.ResumeLayout(false);
            this.OnError += new CustomObjectErrorEventHandler(FormOnError);
            this.OnCurrent += new System.EventHandler(frmOrderDetail_OnCurrent);
        }
		#endregion //Windows Form Designer generated code
		
		#region "Methods"
		public override void DataBind()
		{
            // The cast runs outside the try, so a Current that is not an OrderDetail throws to the
            // caller instead of reaching Global.ErrorMsg.
            OrderDetail obj = (OrderDetail)this.Current;

			try
			{
                base.DataBind();
				
                this.BindField(txtDiscount, "Text", obj, "Discount");
                this.BindField(txtOrderID, "Text", obj, "OrderID");
                // The combo binds SelectedValue rather than Text, so ProductID follows the picked
                // list item and not its displayed text.
                this.BindField(cboProductID, "SelectedValue", obj, "ProductID");
                this.BindField(txtQuantity, "Text", obj, "Quantity");
                this.BindField(txtUnitPrice, "Text", obj, "UnitPrice");
                this.BindField(txtSubtotal, "Text", obj, "Subtotal");
                this.BindField(txtProductName, "Text", obj, "ProductName");
				
				//For including the grids into the binding mechanism.
				gd__OrderDetailSN.DataSource = obj.OrderDetailSNs;
				// The grids show the collection objects held by obj. LoadChildrenData is what
				// fills them.
				gd__OrderDetailColor.DataSource = obj.OrderDetailColors;
			}
			catch(Exception ex)
			{
				Global.ErrorMsg(ex,this.GetType(),"DataBind");
			}
		}

		protected override void UpdateControlEditStatus()
		{
			// The grids are not registered through FormatControl, so each one gets its edit mode
			// set separately after the base status pass.
			base.FormatControlEditStatus(null);

			this.SetChildGridEditMode(this.gd__OrderDetailSN);
			this.SetChildGridEditMode(this.gd__OrderDetailColor);
		}
		
		public override void Format()
		{
			try
			{
				//Calling Parent Form Format Procedure First
				base.Format();

			// Each field is registered with its property name, caption label, formatter, optional
			// list loader and status supporter. Text boxes pass no loader and use
			// ReadOnlySupporter.
			base.FormatControl(txtDiscount, "Discount", lblDiscount, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
			base.FormatControl(txtOrderID, "OrderID", lblOrderID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
			// The product combo gets a list loader and uses EnabledSupporter, since a WinForms
			// ComboBox has no ReadOnly property.
			base.FormatControl(cboProductID, "ProductID", lblProductID, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), new LoadComboListDelegate(mControlHelper.ComboListBoxLoader), new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
			base.FormatControl(txtQuantity, "Quantity", lblQuantity, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
			base.FormatControl(txtUnitPrice, "UnitPrice", lblUnitPrice, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
			base.FormatControl(txtSubtotal, "Subtotal", lblSubtotal, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
			base.FormatControl(txtProductName, "ProductName", lblProductName, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));

				// The tab caption comes from the layout entry keyed by the child class name,
				// replacing the designer text.
				tp__OrderDetailSN.Text = ((IApplicationManager)mobjApp).GetLayout().CXObjectLays[typeof(NorthWind.BusinessObject.OrderDetailSN).Name].ColCaptionText;
				gd__OrderDetailSN.FormatGrid();

				tp__OrderDetailColor.Text = ((IApplicationManager)mobjApp).GetLayout().CXObjectLays[typeof(NorthWind.BusinessObject.OrderDetailColor).Name].ColCaptionText;
				gd__OrderDetailColor.FormatGrid();
				
                // The saved layout loads only after every control and grid is formatted. It is
                // skipped if any earlier step throws.
                base.LoadLayout();
			}
			catch(Exception ex)
			{
				Global.ErrorMsg(ex,this.GetType(),"Format");
			}
		}

		private void tabGrid_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			this.UpdateEditStatus();
		}

		#endregion //End "Methods"

		#region "Properties"

		protected override IGrid SelectedIGrid
		{
			get
			{
                // Returns the first control on the selected page. For example, SelectedIndex 1
                // gives gd__OrderDetailColor.
                return (IGrid)this.tabGrid.TabPages[this.tabGrid.SelectedIndex].Controls[0];
			}
		}

		#endregion //End "Properties"
		
		#region "Public functions"
		/// <summary>
		/// Used to load children collections that are either sub-collections or lives outside the database boundary.
		/// </summary>
		protected override void LoadChildrenData(bool blnReset)
		{
            ((OrderDetail)this.Current).LoadOrderDetailSNs(blnReset);
            ((OrderDetail)this.Current).LoadOrderDetailColors(blnReset);
		}
		#endregion //End "Public functions"
		
		#region "Events"
        /// <summary>
        /// Loads both child collections with blnReset false, serial numbers first and colours
        /// second.
        /// </summary>
        private void frmOrderDetail_OnCurrent(object sender, System.EventArgs e)
		{
            LoadChildrenData(false);
		}
		#endregion //End "Events"
		
		#region "IPrintableForm"
		
		public override object ReportViewer
		{
			get
			{
				//Should not be used from a designer form.
				return null;
			}
		}
		#endregion //End "IPrintableForm"

        /// <summary>
        /// Passes the event's exception, class type and routine to Global.ErrorMsg, the same place
        /// the catch blocks report to.
        /// </summary>
        private void FormOnError(object sender, FormExceptionEventArgs e)
        {
            FormExceptionEventArgs eventArgs = e;
            Global.ErrorMsg(eventArgs.Exception, eventArgs.ClassType, eventArgs.Routine);
        }
	}//End Of Class
}//End Of Namespace
