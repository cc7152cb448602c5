/*
 * Provides an MDI child editing form for a single Customer. InitializeComponent builds a General
 * tab (company, ID, region and an address frame) and a Contact tab (name, title, phones, faxes,
 * cell phones). DataBind ties each text box's Text to the matching Customer property, and Format
 * runs shared formatters over each box before calling LoadLayout. Exceptions caught in DataBind
 * and Format, and those raised through OnError, all go to Global.ErrorMsg with the form type and
 * routine name.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using VelreLor.Windows.Forms;
using System.ComponentModel;
using NorthWind.BusinessObject;

namespace NorthWindUI
{
	/// <summary>
	/// Builds on CXMdiChildForm's DataBind, Format and LoadChildrenData overrides, and implements
	/// IPrintableForm through ReportViewer.
	/// </summary>
	public class frmCustomerBase__ : CXMdiChildForm,IPrintableForm
	{
		#region " Windows Form Designer generated code "
		public frmCustomerBase__()
		{	
			// InitializeComponent creates the controls and also subscribes OnError and OnCurrent,
			// so each instance attaches those handlers once, here.
			InitializeComponent();
		}
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				// components is not assigned in InitializeComponent, so this check keeps Dispose
				// from calling through a null reference.
				if(components != null)
					components.Dispose();
			}
			base.Dispose( disposing );
		}
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// Controls are protected so derived forms can reach them, and each text box is paired with
		/// the label that Format passes as its caption.
		/// </summary>
		protected System.Windows.Forms.TextBox txtAddress;
		protected System.Windows.Forms.Label lblAddress;
		protected System.Windows.Forms.TextBox txtCity;
		protected System.Windows.Forms.Label lblCity;
		protected System.Windows.Forms.TextBox txtCompanyName;
		protected System.Windows.Forms.Label lblCompanyName;
		protected System.Windows.Forms.TextBox txtContactName;
		protected System.Windows.Forms.Label lblContactName;
		protected System.Windows.Forms.TextBox txtContactTitle;
		protected System.Windows.Forms.Label lblContactTitle;
		protected System.Windows.Forms.TextBox txtCountry;
		protected System.Windows.Forms.Label lblCountry;
		protected System.Windows.Forms.TextBox txtCustomerID;
		protected System.Windows.Forms.Label lblCustomerID;
		protected System.Windows.Forms.TextBox txtFax;
		protected System.Windows.Forms.Label lblFax;
		protected System.Windows.Forms.TextBox txtPhone;
		protected System.Windows.Forms.Label lblPhone;
		protected System.Windows.Forms.TextBox txtPostalCode;
		protected System.Windows.Forms.Label lblPostalCode;
		protected System.Windows.Forms.TextBox txtRegion;
		protected System.Windows.Forms.Label lblRegion;
		protected System.Windows.Forms.TextBox txtPhone2;
		protected System.Windows.Forms.Label lblPhone2;
		protected System.Windows.Forms.TextBox txtFax2;
		protected System.Windows.Forms.Label lblFax2;
		protected System.Windows.Forms.TextBox txtCellPhone;
		protected System.Windows.Forms.Label lblCellPhone;
		protected System.Windows.Forms.TextBox txtCellPhone2;
		protected System.Windows.Forms.Label lblCellPhone2;
		/// <summary>
		/// Holds the address, city, country and postal code boxes inside the General page, while
		/// company, ID and region sit directly on that page.
		/// </summary>
		protected System.Windows.Forms.GroupBox Address__frame;
		protected System.Windows.Forms.TabPage tpGeneral__;
		protected System.Windows.Forms.TabPage tpContact__;
		/// <summary>
		/// Docked to fill the form with its tabs drawn along the bottom, and each page scrolls when
		/// the form is smaller than its content.
		/// </summary>
		protected System.Windows.Forms.TabControl tabMain;
		/// <summary>
		/// Adds the controls to the frame, then the pages, then tabMain and the form, and hooks the
		/// error and current-record handlers after ResumeLayout.
		/// </summary>
		private void InitializeComponent()
		{		
            this.txtAddress = new System.Windows.Forms.TextBox();
            this.lblAddress = new System.Windows.Forms.Label();
            this.txtCity = new System.Windows.Forms.TextBox();
            this.lblCity = new System.Windows.Forms.Label();
            this.txtCompanyName = new System.Windows.Forms.TextBox();
            this.lblCompanyName = new System.Windows.Forms.Label();
            this.txtContactName = new System.Windows.Forms.TextBox();
            this.lblContactName = new System.Windows.Forms.Label();
            this.txtContactTitle = new System.Windows.Forms.TextBox();
            this.lblContactTitle = new System.Windows.Forms.Label();
            this.txtCountry = new System.Windows.Forms.TextBox();
            this.lblCountry = new System.Windows.Forms.Label();
            this.txtCustomerID = new System.Windows.Forms.TextBox();
            this.lblCustomerID = new System.Windows.Forms.Label();
            this.txtFax = new System.Windows.Forms.TextBox();
            this.lblFax = new System.Windows.Forms.Label();
            this.txtPhone = new System.Windows.Forms.TextBox();
            this.lblPhone = new System.Windows.Forms.Label();
            this.txtPostalCode = new System.Windows.Forms.TextBox();
            this.lblPostalCode = new System.Windows.Forms.Label();
            this.txtRegion = new System.Windows.Forms.TextBox();
            this.lblRegion = new System.Windows.Forms.Label();
            this.txtPhone2 = new System.Windows.Forms.TextBox();
            this.lblPhone2 = new System.Windows.Forms.Label();
            this.txtFax2 = new System.Windows.Forms.TextBox();
            this.lblFax2 = new System.Windows.Forms.Label();
            this.txtCellPhone = new System.Windows.Forms.TextBox();
            this.lblCellPhone = new System.Windows.Forms.Label();
            this.txtCellPhone2 = new System.Windows.Forms.TextBox();
            this.lblCellPhone2 = new System.Windows.Forms.Label();
            this.Address__frame = new System.Windows.Forms.GroupBox();
            this.tpGeneral__ = new System.Windows.Forms.TabPage();
            this.tpContact__ = new System.Windows.Forms.TabPage();
            this.tabMain = new System.Windows.Forms.TabControl();
            this.SuspendLayout();
            // 
            // txtAddress
            // 
            this.txtAddress.Location = new System.Drawing.Point(138, 103);
            this.txtAddress.Name = "txtAddress";
            this.txtAddress.Size = new System.Drawing.Size(225, 102);
            this.txtAddress.TabIndex = 5;
            // 
            // lblAddress
            // 
            this.lblAddress.BackColor = System.Drawing.Color.Transparent;
            this.lblAddress.Location = new System.Drawing.Point(10, 106);
            this.lblAddress.Name = "lblAddress";
            this.lblAddress.Size = new System.Drawing.Size(121, 17);
            this.lblAddress.TabIndex = 42;
            this.lblAddress.Text = "Address";
            // 
            // txtCity
            // 
            this.txtCity.Location = new System.Drawing.Point(138, 38);
            this.txtCity.Name = "txtCity";
            this.txtCity.Size = new System.Drawing.Size(225, 21);
            this.txtCity.TabIndex = 5;
            // 
            // lblCity
            // 
            this.lblCity.BackColor = System.Drawing.Color.Transparent;
            this.lblCity.Location = new System.Drawing.Point(10, 40);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new System.Drawing.Size(121, 17);
            this.lblCity.TabIndex = 4;
            this.lblCity.Text = "City";
            // 
            // txtCompanyName
            // 
            this.txtCompanyName.Location = new System.Drawing.Point(138, 10);
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Size = new System.Drawing.Size(225, 21);
            this.txtCompanyName.TabIndex = 2;
            // 
            // lblCompanyName
            // 
            this.lblCompanyName.BackColor = System.Drawing.Color.Transparent;
            this.lblCompanyName.Location = new System.Drawing.Point(10, 12);
            this.lblCompanyName.Name = "lblCompanyName";
            this.lblCompanyName.Size = new System.Drawing.Size(121, 17);
            this.lblCompanyName.TabIndex = 1;
            this.lblCompanyName.Text = "Company Name";
            // 
            // txtContactName
            // 
            this.txtContactName.Location = new System.Drawing.Point(147, 15);
            this.txtContactName.Name = "txtContactName";
            this.txtContactName.Size = new System.Drawing.Size(225, 21);
            this.txtContactName.TabIndex = 20;
            // 
            // lblContactName
            // 
            this.lblContactName.BackColor = System.Drawing.Color.Transparent;
            this.lblContactName.Location = new System.Drawing.Point(19, 18);
            this.lblContactName.Name = "lblContactName";
            this.lblContactName.Size = new System.Drawing.Size(121, 17);
            this.lblContactName.TabIndex = 47;
            this.lblContactName.Text = "Contact Name";
            // 
            // txtContactTitle
            // 
            this.txtContactTitle.Location = new System.Drawing.Point(147, 37);
            this.txtContactTitle.Name = "txtContactTitle";
            this.txtContactTitle.Size = new System.Drawing.Size(225, 21);
            this.txtContactTitle.TabIndex = 26;
            // 
            // lblContactTitle
            // 
            this.lblContactTitle.BackColor = System.Drawing.Color.Transparent;
            this.lblContactTitle.Location = new System.Drawing.Point(19, 41);
            this.lblContactTitle.Name = "lblContactTitle";
            this.lblContactTitle.Size = new System.Drawing.Size(121, 17);
            this.lblContactTitle.TabIndex = 46;
            this.lblContactTitle.Text = "Contact Title";
            // 
            // txtCountry
            // 
            this.txtCountry.Location = new System.Drawing.Point(138, 59);
            this.txtCountry.Name = "txtCountry";
            this.txtCountry.Size = new System.Drawing.Size(225, 21);
            this.txtCountry.TabIndex = 7;
            // 
            // lblCountry
            // 
            this.lblCountry.BackColor = System.Drawing.Color.Transparent;
            this.lblCountry.Location = new System.Drawing.Point(10, 62);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.Size = new System.Drawing.Size(121, 17);
            this.lblCountry.TabIndex = 6;
            this.lblCountry.Text = "Country";
            // 
            // txtCustomerID
            // 
            this.txtCustomerID.Location = new System.Drawing.Point(138, 32);
            this.txtCustomerID.Name = "txtCustomerID";
            this.txtCustomerID.Size = new System.Drawing.Size(225, 21);
            this.txtCustomerID.TabIndex = 4;
            // 
            // lblCustomerID
            // 
            this.lblCustomerID.BackColor = System.Drawing.Color.Transparent;
            this.lblCustomerID.Location = new System.Drawing.Point(10, 34);
            this.lblCustomerID.Name = "lblCustomerID";
            this.lblCustomerID.Size = new System.Drawing.Size(121, 17);
            this.lblCustomerID.TabIndex = 3;
            this.lblCustomerID.Text = "Customer ID";
            // 
            // txtFax
            // 
            this.txtFax.Location = new System.Drawing.Point(147, 61);
            this.txtFax.Name = "txtFax";
            this.txtFax.Size = new System.Drawing.Size(225, 21);
            this.txtFax.TabIndex = 16;
            // 
            // lblFax
            // 
            this.lblFax.BackColor = System.Drawing.Color.Transparent;
            this.lblFax.Location = new System.Drawing.Point(19, 62);
            this.lblFax.Name = "lblFax";
            this.lblFax.Size = new System.Drawing.Size(109, 21);
            this.lblFax.TabIndex = 50;
            this.lblFax.Text = "Fax";
            // 
            // txtPhone
            // 
            this.txtPhone.Location = new System.Drawing.Point(147, 107);
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.Size = new System.Drawing.Size(225, 21);
            this.txtPhone.TabIndex = 41;
            // 
            // lblPhone
            // 
            this.lblPhone.BackColor = System.Drawing.Color.Transparent;
            this.lblPhone.Location = new System.Drawing.Point(19, 109);
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Size = new System.Drawing.Size(109, 19);
            this.lblPhone.TabIndex = 51;
            this.lblPhone.Text = "Phone";
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.Location = new System.Drawing.Point(138, 81);
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.Size = new System.Drawing.Size(225, 21);
            this.txtPostalCode.TabIndex = 9;
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.BackColor = System.Drawing.Color.Transparent;
            this.lblPostalCode.Location = new System.Drawing.Point(10, 83);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new System.Drawing.Size(121, 17);
            this.lblPostalCode.TabIndex = 8;
            this.lblPostalCode.Text = "Postal Code";
            // 
            // txtRegion
            // 
            this.txtRegion.Location = new System.Drawing.Point(138, 55);
            this.txtRegion.Name = "txtRegion";
            this.txtRegion.Size = new System.Drawing.Size(225, 21);
            this.txtRegion.TabIndex = 32;
            // 
            // lblRegion
            // 
            this.lblRegion.BackColor = System.Drawing.Color.Transparent;
            this.lblRegion.Location = new System.Drawing.Point(10, 57);
            this.lblRegion.Name = "lblRegion";
            this.lblRegion.Size = new System.Drawing.Size(121, 17);
            this.lblRegion.TabIndex = 54;
            this.lblRegion.Text = "Region";
            // 
            // txtPhone2
            // 
            this.txtPhone2.Location = new System.Drawing.Point(146, 129);
            this.txtPhone2.Name = "txtPhone2";
            this.txtPhone2.Size = new System.Drawing.Size(225, 21);
            this.txtPhone2.TabIndex = 35;
            // 
            // lblPhone2
            // 
            this.lblPhone2.BackColor = System.Drawing.Color.Transparent;
            this.lblPhone2.Location = new System.Drawing.Point(19, 133);
            this.lblPhone2.Name = "lblPhone2";
            this.lblPhone2.Size = new System.Drawing.Size(109, 19);
            this.lblPhone2.TabIndex = 54;
            this.lblPhone2.Text = "Phone 2";
            // 
            // txtFax2
            // 
            this.txtFax2.Location = new System.Drawing.Point(147, 84);
            this.txtFax2.Name = "txtFax2";
            this.txtFax2.Size = new System.Drawing.Size(225, 21);
            this.txtFax2.TabIndex = 13;
            // 
            // lblFax2
            // 
            this.lblFax2.BackColor = System.Drawing.Color.Transparent;
            this.lblFax2.Location = new System.Drawing.Point(19, 87);
            this.lblFax2.Name = "lblFax2";
            this.lblFax2.Size = new System.Drawing.Size(103, 19);
            this.lblFax2.TabIndex = 55;
            this.lblFax2.Text = "Fax 2";
            // 
            // txtCellPhone
            // 
            this.txtCellPhone.Location = new System.Drawing.Point(147, 176);
            this.txtCellPhone.Name = "txtCellPhone";
            this.txtCellPhone.Size = new System.Drawing.Size(225, 21);
            this.txtCellPhone.TabIndex = 21;
            // 
            // lblCellPhone
            // 
            this.lblCellPhone.BackColor = System.Drawing.Color.Transparent;
            this.lblCellPhone.Location = new System.Drawing.Point(19, 180);
            this.lblCellPhone.Name = "lblCellPhone";
            this.lblCellPhone.Size = new System.Drawing.Size(91, 19);
            this.lblCellPhone.TabIndex = 56;
            this.lblCellPhone.Text = "Cell Phone";
            // 
            // txtCellPhone2
            // 
            this.txtCellPhone2.Location = new System.Drawing.Point(147, 153);
            this.txtCellPhone2.Name = "txtCellPhone2";
            this.txtCellPhone2.Size = new System.Drawing.Size(225, 21);
            this.txtCellPhone2.TabIndex = 22;
            // 
            // lblCellPhone2
            // 
            this.lblCellPhone2.BackColor = System.Drawing.Color.Transparent;
            this.lblCellPhone2.Location = new System.Drawing.Point(19, 157);
            this.lblCellPhone2.Name = "lblCellPhone2";
            this.lblCellPhone2.Size = new System.Drawing.Size(94, 19);
            this.lblCellPhone2.TabIndex = 57;
            this.lblCellPhone2.Text = "Cell Phone 2";
            // 
            // Address__frame
            // 
            this.Address__frame.BackColor = System.Drawing.Color.Transparent;
            this.Address__frame.Controls.AddRange(new System.Windows.Forms.Control[] {
																						  this.txtAddress,
																						  this.lblAddress,
																						  this.txtCity,
																						  this.lblCity,
																						  this.txtCountry,
																						  this.lblCountry,
																						  this.txtPostalCode,
																						  this.lblPostalCode});
            this.Address__frame.Location = new System.Drawing.Point(9, 83);
            this.Address__frame.Name = "Address__frame";
            this.Address__frame.Size = new System.Drawing.Size(381, 220);
            this.Address__frame.TabIndex = 0;
            this.Address__frame.TabStop = false;
            this.Address__frame.Text = "Address";
            // 
            // tpGeneral__
            // 
            this.tpGeneral__.Controls.AddRange(new System.Windows.Forms.Control[] {
																					  this.Address__frame,
																					  this.txtCompanyName,
																					  this.lblCompanyName,
																					  this.txtCustomerID,
																					  this.lblCustomerID,
																					  this.txtRegion,
																					  this.lblRegion});
            this.tpGeneral__.Location = new System.Drawing.Point(0, 0);
            this.tpGeneral__.Name = "tpGeneral__";
            this.tpGeneral__.Size = new System.Drawing.Size(392, 264);
            this.tpGeneral__.TabIndex = 0;
            this.tpGeneral__.Text = "General";
            this.tpGeneral__.AutoScroll = true;
            // 
            // tpContact__
            // 
            this.tpContact__.Controls.AddRange(new System.Windows.Forms.Control[] {
																					  this.txtContactName,
																					  this.lblContactName,
																					  this.txtContactTitle,
																					  this.lblContactTitle,
																					  this.txtFax,
																					  this.lblFax,
																					  this.txtPhone,
																					  this.lblPhone,
																					  this.txtPhone2,
																					  this.lblPhone2,
																					  this.txtFax2,
																					  this.lblFax2,
																					  this.txtCellPhone,
																					  this.lblCellPhone,
																					  this.txtCellPhone2,
																					  this.lblCellPhone2});
            this.tpContact__.Location = new System.Drawing.Point(0, 0);
            this.tpContact__.Name = "tpContact__";
            this.tpContact__.Size = new System.Drawing.Size(392, 264);
            this.tpContact__.TabIndex = 0;
            this.tpContact__.Text = "Contact";
            this.tpContact__.AutoScroll = true;
            // 
            // tabMain
            // 
            this.tabMain.Controls.AddRange(new System.Windows.Forms.Control[] {
																				  this.tpGeneral__,
																				  this.tpContact__});
            this.tabMain.Location = new System.Drawing.Point(0, 0);
            this.tabMain.Name = "tabMain";
            this.tabMain.SelectedIndex = 0;
            this.tabMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabMain.Size = new System.Drawing.Size(392, 264);
            this.tabMain.TabIndex = 0;
            this.tabMain.Alignment = TabAlignment.Bottom;
            // 
            // frmCustomerBase__
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
            this.AutoScroll = true;
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.ClientSize = new System.Drawing.Size(560, 421);
            this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.tabMain});
            this.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.Name = "Customer";
			this.Text = "2120";
            this.ResumeLayout(false);

			OnError += new CustomObjectErrorEventHandler(FormOnError);
			OnCurrent += new EventHandler(frmCustomer_OnCurrent);

		}
		#endregion

		#region " DataBinding "
		/// <summary>
		/// Binds all fifteen text boxes to the current Customer after the base class has done its
		/// own binding.
		/// </summary>
		public override void DataBind()
		{
			// The cast sits outside the try, so an InvalidCastException here reaches the caller
			// instead of Global.ErrorMsg.
			Customer _current = (Customer)Current;
			try
			{
				// Runs first so the base class's binding work is done before the field bindings
				// are added.
				base.DataBind();

				// Property names are passed as strings, so renaming a Customer property is not
				// caught by the compiler and must be matched here and in Format.
				BindField(this.txtAddress,"Text",_current,"Address"); 
				BindField(this.txtCity,"Text",_current,"City"); 
				BindField(this.txtCompanyName,"Text",_current,"CompanyName"); 
				BindField(this.txtContactName,"Text",_current,"ContactName"); 
				BindField(this.txtContactTitle,"Text",_current,"ContactTitle"); 
				BindField(this.txtCountry,"Text",_current,"Country"); 
				BindField(this.txtCustomerID,"Text",_current,"CustomerID"); 
				BindField(this.txtFax,"Text",_current,"Fax"); 
				BindField(this.txtPhone,"Text",_current,"Phone"); 
				BindField(this.txtPostalCode,"Text",_current,"PostalCode"); 
				BindField(this.txtRegion,"Text",_current,"Region"); 
				BindField(this.txtPhone2,"Text",_current,"Phone2"); 
				BindField(this.txtFax2,"Text",_current,"Fax2"); 
				BindField(this.txtCellPhone,"Text",_current,"CellPhone"); 
				BindField(this.txtCellPhone2,"Text",_current,"CellPhone2"); 
			}
			catch (Exception ex)
			{
				// One failing binding skips every BindField call after it, and the error is
				// reported under the routine name "DataBind".
				Global.ErrorMsg(ex,this.GetType(),"DataBind");
			}
		}

		/// <summary>
		/// Delegates edit-status handling to FormatControlEditStatus, passing null as its argument.
		/// </summary>
		protected override void UpdateControlEditStatus()
		{
			this.FormatControlEditStatus( null );
		}
		#endregion
		#region " Data Formatting "
        /// <summary>
        /// 格式化所有控件
        /// </summary>
		public override void Format()
		{
			try
			{
				base.Format();
				
				// Each call gives the control, its Customer property name, its caption label, the
				// text-box formatter, null for the fourth argument, and the read-only status
				// supporter.
				this.FormatControl(this.txtAddress,
					"Address",this.lblAddress,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtCity,
					"City",this.lblCity,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtCompanyName,
					"CompanyName",this.lblCompanyName,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtContactName,
					"ContactName",this.lblContactName,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtContactTitle,
					"ContactTitle",this.lblContactTitle,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtCountry,
					"Country",this.lblCountry,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtCustomerID,
					"CustomerID",this.lblCustomerID,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtFax,
					"Fax",this.lblFax,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtPhone,
					"Phone",this.lblPhone,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtPostalCode,
					"PostalCode",this.lblPostalCode,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtRegion,
					"Region",this.lblRegion,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtPhone2,
					"Phone2",this.lblPhone2,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtFax2,
					"Fax2",this.lblFax2,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtCellPhone,
					"CellPhone",this.lblCellPhone,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				this.FormatControl(this.txtCellPhone2,
					"CellPhone2",this.lblCellPhone2,
					new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),
					null,
					new ControlStatusFormatterDelegate ( mControlHelper.ReadOnlySupporter )
					);

				// Called only after every control is formatted, so LoadLayout sees the finished
				// controls.
				this.LoadLayout();
			}
			catch (Exception ex)
			{
				// An exception in any FormatControl call skips the remaining controls and
				// LoadLayout, and is reported under "Format".
				Global.ErrorMsg(ex,this.GetType(),"Format");
			}

		}

		#endregion 

		#region " Load Children Data "
		/// <summary>
		/// The body is empty, so the current-record change does nothing here and blnReset is
		/// ignored.
		/// </summary>
		protected override void LoadChildrenData(bool blnReset)
		{
		}
		#endregion
		/// <summary>
		/// Runs whenever OnCurrent fires and reloads child data without reset.
		/// </summary>
		private void frmCustomer_OnCurrent(object sender, EventArgs e)
		{
			this.LoadChildrenData(false);
		}


		#region " Reporting "

		/// <summary>
		/// Always returns null.
		/// </summary>
		public override object ReportViewer
		{
			get{
				return null;
			}
		}
		#endregion


		/// <summary>
		/// Forwards the exception, class type and routine carried by the event to Global.ErrorMsg.
		/// </summary>
		private void FormOnError(object sender, FormExceptionEventArgs e)
		{
			FormExceptionEventArgs err = e;
			Global.ErrorMsg(err.Exception,err.ClassType,err.Routine);
		}


	}
}
