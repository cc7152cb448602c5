/*
 * Shows one Product for editing: a top panel of fields, a splitter, and a tab holding a grid of
 * the product's order details. When the framework raises OnCurrent, the order details are loaded
 * first, so DataBind can then bind each field to a Product property and hand the loaded collection
 * to the grid. Format sets up each control's formatting, caption, list items and read-only or
 * enabled behaviour, then restores the saved layout. Errors from DataBind, Format and the
 * framework's OnError all go to Global.ErrorMsg and are not rethrown.
 */
using VelreLor.Configuration;
using VelreLor.ExceptionsHandling;
using VelreLor.Module.Base;
using VelreLor.Reflection;
using VelreLor.UserInterface.Layout;
using VelreLor.Windows.Forms;
using NorthWind.BusinessObject;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace NorthWindUI
{
	public class frmProductBase__ : CXMdiChildForm, IPrintableForm
	{
		private IContainer components;

		protected Splitter splMain;

		protected ListBox lstCategoryID;

		protected Label lblCategoryID;

		protected CheckBox chkDiscontinued;

		protected TextBox txtProductID;

		protected Label lblProductID;

		protected TextBox txtProductName;

		protected Label lblProductName;

		protected TextBox txtQuantityPerUnit;

		protected Label lblQuantityPerUnit;

		protected TextBox txtReorderLevel;

		protected Label lblReorderLevel;

		protected ComboBox cboSupplierID;

		protected Label lblSupplierID;

		protected TextBox txtUnitPrice;

		protected Label lblUnitPrice;

		protected TextBox txtUnitsInStock;

		protected Label lblUnitsInStock;

		protected TextBox txtUnitsOnOrder;

		protected Label lblUnitsOnOrder;

		protected Panel pnlMain;

		protected TabPage tp__OrderDetail;

		protected NetAdvantageSuite.DataGrid gd__OrderDetail;

		protected TabControl tabGrid;

		/// <summary>
		/// Casts the first control on the selected tab page, so every tab page must hold its grid
		/// as Controls[0]; with the single tab this is gd__OrderDetail.
		/// </summary>
		protected override IGrid SelectedIGrid
		{
			get
			{
				return (IGrid)tabGrid.TabPages[tabGrid.SelectedIndex].Controls[0];
			}
		}

		/// <summary>
		/// Always null, so this form offers no report viewer.
		/// </summary>
		public override object ReportViewer
		{
			get
			{
				return null;
			}
		}

		public frmProductBase__()
		{
			this.InitializeComponent();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && this.components != null)
			{
				this.components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Windows Forms docks controls in reverse order of addition, so pnlMain (added last) takes
		/// the top, splMain sits under it, and tabGrid fills what remains.
		/// </summary>
		private void InitializeComponent()
		{
			this.splMain = new Splitter();
			this.lstCategoryID = new ListBox();
			this.lblCategoryID = new Label();
			this.chkDiscontinued = new CheckBox();
			this.txtProductID = new TextBox();
			this.lblProductID = new Label();
			this.txtProductName = new TextBox();
			this.lblProductName = new Label();
			this.txtQuantityPerUnit = new TextBox();
			this.lblQuantityPerUnit = new Label();
			this.txtReorderLevel = new TextBox();
			this.lblReorderLevel = new Label();
			this.cboSupplierID = new ComboBox();
			this.lblSupplierID = new Label();
			this.txtUnitPrice = new TextBox();
			this.lblUnitPrice = new Label();
			this.txtUnitsInStock = new TextBox();
			this.lblUnitsInStock = new Label();
			this.txtUnitsOnOrder = new TextBox();
			this.lblUnitsOnOrder = new Label();
			this.pnlMain = new Panel();
			this.gd__OrderDetail = new NetAdvantageSuite.DataGrid();
			this.tp__OrderDetail = new TabPage();
			this.tabGrid = new TabControl();
			this.gd__OrderDetail.BeginInit();
			base.SuspendLayout();
			this.splMain.Dock = DockStyle.Top;
			this.splMain.Location = new Point(0, 264);
			this.splMain.Name = "splMain";
			this.splMain.Size = new Size(480, 8);
			this.splMain.TabStop = false;
			this.lstCategoryID.ItemHeight = 12;
			this.lstCategoryID.Location = new Point(386, 30);
			this.lstCategoryID.Name = "lstCategoryID";
			this.lstCategoryID.Size = new Size(190, 151);
			this.lstCategoryID.TabIndex = 2;
			this.lblCategoryID.BackColor = Color.Transparent;
			this.lblCategoryID.Location = new Point(390, 11);
			this.lblCategoryID.Name = "lblCategoryID";
			this.lblCategoryID.Size = new Size(116, 17);
			this.lblCategoryID.TabIndex = 38;
			this.lblCategoryID.Text = "Category";
			this.chkDiscontinued.Location = new Point(180, 8);
			this.chkDiscontinued.Name = "chkDiscontinued";
			this.chkDiscontinued.Size = new Size(161, 21);
			this.chkDiscontinued.TabIndex = 3;
			this.chkDiscontinued.Text = "Discontinued";
			this.txtProductID.Location = new Point(58, 8);
			this.txtProductID.Name = "txtProductID";
			this.txtProductID.Size = new Size(106, 21);
			this.txtProductID.TabIndex = 5;
			this.lblProductID.BackColor = Color.Transparent;
			this.lblProductID.Location = new Point(13, 11);
			this.lblProductID.Name = "lblProductID";
			this.lblProductID.Size = new Size(33, 17);
			this.lblProductID.TabIndex = 39;
			this.lblProductID.Text = "#";
			this.txtProductName.Location = new Point(141, 30);
			this.txtProductName.Name = "txtProductName";
			this.txtProductName.Size = new Size(225, 21);
			this.txtProductName.TabIndex = 7;
			this.lblProductName.BackColor = Color.Transparent;
			this.lblProductName.Location = new Point(13, 33);
			this.lblProductName.Name = "lblProductName";
			this.lblProductName.Size = new Size(121, 17);
			this.lblProductName.TabIndex = 40;
			this.lblProductName.Text = "Product Name";
			this.txtQuantityPerUnit.Location = new Point(141, 51);
			this.txtQuantityPerUnit.Name = "txtQuantityPerUnit";
			this.txtQuantityPerUnit.Size = new Size(225, 21);
			this.txtQuantityPerUnit.TabIndex = 9;
			this.lblQuantityPerUnit.BackColor = Color.Transparent;
			this.lblQuantityPerUnit.Location = new Point(13, 54);
			this.lblQuantityPerUnit.Name = "lblQuantityPerUnit";
			this.lblQuantityPerUnit.Size = new Size(121, 17);
			this.lblQuantityPerUnit.TabIndex = 41;
			this.lblQuantityPerUnit.Text = "Qty Per Unit";
			this.txtReorderLevel.Location = new Point(141, 73);
			this.txtReorderLevel.Name = "txtReorderLevel";
			this.txtReorderLevel.Size = new Size(225, 21);
			this.txtReorderLevel.TabIndex = 11;
			this.lblReorderLevel.BackColor = Color.Transparent;
			this.lblReorderLevel.Location = new Point(13, 75);
			this.lblReorderLevel.Name = "lblReorderLevel";
			this.lblReorderLevel.Size = new Size(121, 17);
			this.lblReorderLevel.TabIndex = 42;
			this.lblReorderLevel.Text = "Reorder Level";
			this.cboSupplierID.Location = new Point(141, 95);
			this.cboSupplierID.Name = "cboSupplierID";
			this.cboSupplierID.Size = new Size(225, 21);
			this.cboSupplierID.TabIndex = 13;
			this.lblSupplierID.BackColor = Color.Transparent;
			this.lblSupplierID.Location = new Point(13, 97);
			this.lblSupplierID.Name = "lblSupplierID";
			this.lblSupplierID.Size = new Size(121, 17);
			this.lblSupplierID.TabIndex = 43;
			this.lblSupplierID.Text = "Supplier";
			this.txtUnitPrice.Location = new Point(141, 116);
			this.txtUnitPrice.Name = "txtUnitPrice";
			this.txtUnitPrice.Size = new Size(225, 21);
			this.txtUnitPrice.TabIndex = 15;
			this.lblUnitPrice.BackColor = Color.Transparent;
			this.lblUnitPrice.Location = new Point(13, 119);
			this.lblUnitPrice.Name = "lblUnitPrice";
			this.lblUnitPrice.Size = new Size(121, 17);
			this.lblUnitPrice.TabIndex = 44;
			this.lblUnitPrice.Text = "Unit Price";
			this.txtUnitsInStock.Location = new Point(141, 138);
			this.txtUnitsInStock.Name = "txtUnitsInStock";
			this.txtUnitsInStock.Size = new Size(225, 21);
			this.txtUnitsInStock.TabIndex = 17;
			this.lblUnitsInStock.BackColor = Color.Transparent;
			this.lblUnitsInStock.Location = new Point(13, 140);
			this.lblUnitsInStock.Name = "lblUnitsInStock";
			this.lblUnitsInStock.Size = new Size(121, 17);
			this.lblUnitsInStock.TabIndex = 45;
			this.lblUnitsInStock.Text = "# In Stock";
			this.txtUnitsOnOrder.Location = new Point(141, 160);
			this.txtUnitsOnOrder.Name = "txtUnitsOnOrder";
			this.txtUnitsOnOrder.Size = new Size(225, 21);
			this.txtUnitsOnOrder.TabIndex = 19;
			this.lblUnitsOnOrder.BackColor = Color.Transparent;
			this.lblUnitsOnOrder.Location = new Point(13, 162);
			this.lblUnitsOnOrder.Name = "lblUnitsOnOrder";
			this.lblUnitsOnOrder.Size = new Size(121, 17);
			this.lblUnitsOnOrder.TabIndex = 46;
			this.lblUnitsOnOrder.Text = "# On Order";
			this.pnlMain.Controls.AddRange(new Control[]
			{
				this.lstCategoryID,
				this.lblCategoryID,
				this.chkDiscontinued,
				this.txtProductID,
				this.lblProductID,
				this.txtProductName,
				this.lblProductName,
				this.txtQuantityPerUnit,
				this.lblQuantityPerUnit,
				this.txtReorderLevel,
				this.lblReorderLevel,
				this.cboSupplierID,
				this.lblSupplierID,
				this.txtUnitPrice,
				this.lblUnitPrice,
				this.txtUnitsInStock,
				this.lblUnitsInStock,
				this.txtUnitsOnOrder,
				this.lblUnitsOnOrder
			});
			this.pnlMain.Location = new Point(0, 0);
			this.pnlMain.Name = "pnlMain";
			this.pnlMain.Size = new Size(392, 204);
			this.pnlMain.TabIndex = 0;
			this.pnlMain.TabStop = false;
			this.pnlMain.AutoScroll = true;
			this.pnlMain.Dock = DockStyle.Top;
			this.gd__OrderDetail.Cursor = Cursors.Default;
			this.gd__OrderDetail.Dock = DockStyle.Fill;
			this.gd__OrderDetail.Name = "this.gd__OrderDetail";
			this.gd__OrderDetail.Size = new Size(552, 116);
			this.gd__OrderDetail.TabIndex = 21;
			this.tp__OrderDetail.Controls.AddRange(new Control[]
			{
				this.gd__OrderDetail
			});
			this.tp__OrderDetail.Location = new Point(0, 0);
			this.tp__OrderDetail.Name = "tp__OrderDetail";
			this.tp__OrderDetail.Size = new Size(392, 264);
			this.tp__OrderDetail.TabIndex = 0;
			this.tp__OrderDetail.Text = "Order Details ";
			this.tp__OrderDetail.AutoScroll = true;
			this.tabGrid.Controls.AddRange(new Control[]
			{
				this.tp__OrderDetail
			});
			this.tabGrid.Location = new Point(0, 0);
			this.tabGrid.Name = "tabGrid";
			this.tabGrid.SelectedIndex = 0;
			this.tabGrid.Dock = DockStyle.Fill;
			this.tabGrid.Size = new Size(392, 264);
			this.tabGrid.TabIndex = 20;
			this.tabGrid.Alignment = TabAlignment.Bottom;
			this.tabGrid.SelectedIndexChanged += new System.EventHandler(this.tabGrid_SelectedIndexChanged);
			base.AutoScaleBaseSize = new Size(5, 14);
			this.AutoScroll = true;
			base.WindowState = FormWindowState.Maximized;
			base.ClientSize = new Size(560, 421);
			base.Controls.AddRange(new Control[]
			{
				this.tabGrid,
				this.splMain,
				this.pnlMain
			});
			this.Font = new Font("宋体", 9f, FontStyle.Regular, GraphicsUnit.Point, 0);
			base.Name = "Product";
			this.Text = "2094";
			this.gd__OrderDetail.EndInit();
			base.ResumeLayout(false);
			base.OnError += new CustomObjectErrorEventHandler(this.FormOnError);
			base.OnCurrent += new EventHandler(this.frmProduct_OnCurrent);
		}

		/// <summary>
		/// The cast sits outside the try, so a Current that is not a Product throws to the caller
		/// instead of reaching ErrorMsg.
		/// </summary>
		public override void DataBind()
		{
			Product parent = (Product)base.Current;
			try
			{
				base.DataBind();
				// Binding SelectedValue passes the item's value, not its display text, into
				// CategoryID; the items are loaded by ComboListBoxLoader in Format.
				base.BindField(this.lstCategoryID, "SelectedValue", parent, "CategoryID");
				base.BindField(this.chkDiscontinued, "Checked", parent, "Discontinued");
				base.BindField(this.txtProductID, "Text", parent, "ProductID");
				base.BindField(this.txtProductName, "Text", parent, "ProductName");
				base.BindField(this.txtQuantityPerUnit, "Text", parent, "QuantityPerUnit");
				base.BindField(this.txtReorderLevel, "Text", parent, "ReorderLevel");
				base.BindField(this.cboSupplierID, "SelectedValue", parent, "SupplierID");
				base.BindField(this.txtUnitPrice, "Text", parent, "UnitPrice");
				base.BindField(this.txtUnitsInStock, "Text", parent, "UnitsInStock");
				base.BindField(this.txtUnitsOnOrder, "Text", parent, "UnitsOnOrder");
				// Set directly rather than through BindField; it relies on LoadOrderDetails having
				// already run from frmProduct_OnCurrent.
				this.gd__OrderDetail.DataSource = parent.OrderDetails;
			}
			catch (Exception ce)
			{
				Global.ErrorMsg(ce, base.GetType(), "DataBind");
			}
		}

		protected override void UpdateControlEditStatus()
		{
			// null is passed on to the framework, which decides the edit status of the bound
			// fields before the grid's edit mode is set.
			base.FormatControlEditStatus(null);
			base.SetChildGridEditMode(this.gd__OrderDetail);
		}

		public override void Format()
		{
			try
			{
				base.Format();
				// Each call pairs a control with its Product property, caption label, formatter,
				// optional list loader and status handler; text boxes become read-only, while the
				// list, combo and check box are disabled instead.
				base.FormatControl(this.lstCategoryID, "CategoryID", this.lblCategoryID, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), new LoadComboListDelegate(mControlHelper.ComboListBoxLoader), new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				base.FormatControl(this.chkDiscontinued, "Discontinued", null, new ControlFormatterDelegate(mControlHelper.CheckBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				base.FormatControl(this.txtProductID, "ProductID", this.lblProductID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				base.FormatControl(this.txtProductName, "ProductName", this.lblProductName, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				base.FormatControl(this.txtQuantityPerUnit, "QuantityPerUnit", this.lblQuantityPerUnit, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				base.FormatControl(this.txtReorderLevel, "ReorderLevel", this.lblReorderLevel, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				base.FormatControl(this.cboSupplierID, "SupplierID", this.lblSupplierID, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), new LoadComboListDelegate(mControlHelper.ComboListBoxLoader), new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
				base.FormatControl(this.txtUnitPrice, "UnitPrice", this.lblUnitPrice, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				base.FormatControl(this.txtUnitsInStock, "UnitsInStock", this.lblUnitsInStock, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				base.FormatControl(this.txtUnitsOnOrder, "UnitsOnOrder", this.lblUnitsOnOrder, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
				// The tab caption comes from the layout entry keyed by the type name OrderDetail;
				// if this lookup throws, FormatGrid and LoadLayout are skipped and the error is
				// reported.
				this.tp__OrderDetail.Text = ((IApplicationManager)this.mobjApp).GetLayout().CXObjectLays[typeof(OrderDetail).Name].ColCaptionText;
				this.gd__OrderDetail.FormatGrid();
				base.LoadLayout();
			}
			catch (Exception e)
			{
				Global.ErrorMsg(e, base.GetType(), "Format");
			}
		}

		private void tabGrid_SelectedIndexChanged(object sender, EventArgs e)
		{
			this.UpdateEditStatus();
		}

		/// <summary>
		/// OnCurrent passes false; blnReset is handed to LoadOrderDetails unchanged.
		/// </summary>
		protected override void LoadChildrenData(bool blnReset)
		{
			((Product)base.Current).LoadOrderDetails(blnReset);
		}

		private void frmProduct_OnCurrent(object sender, EventArgs e)
		{
			this.LoadChildrenData(false);
		}

		/// <summary>
		/// Passes the exception, class type and routine name from the framework to the same
		/// reporter that DataBind and Format use.
		/// </summary>
		private void FormOnError(object sender, FormExceptionEventArgs e)
		{
			FormExceptionEventArgs formExceptionEventArgs = e;
			Global.ErrorMsg(formExceptionEventArgs.Exception, formExceptionEventArgs.ClassType, formExceptionEventArgs.Routine);
		}
	}
}
