using NorthWind.BusinessObject;
using System;

namespace NorthWindUI
{
	public class frmEmployeesBase__ : VelreLor.Windows.Forms.CXMdiChildForm, VelreLor.Windows.Forms.IPrintableForm
	{
		public frmEmployeesBase__()
		{
			this.InitializeComponent();
		}

		#region "Windows Form Designer generated code"

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Dispose the form and all of its components before closing it
		/// </summary>
		/// <param name="disposing">
		///     Whether the process is invoked by the underlying modules (True, in most
		///     cases) or by the programmers (False).
		/// </param>
		///-----------------------------------------------------------------------------
		protected override void Dispose(bool disposing)
		{
			if (disposing  && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.txtEmployeeID = new System.Windows.Forms.TextBox();
			this.lblEmployeeID = new System.Windows.Forms.Label();
			this.txtLastName = new System.Windows.Forms.TextBox();
			this.lblLastName = new System.Windows.Forms.Label();
			this.txtFirstName = new System.Windows.Forms.TextBox();
			this.lblFirstName = new System.Windows.Forms.Label();
			this.txtTitle = new System.Windows.Forms.TextBox();
			this.lblTitle = new System.Windows.Forms.Label();
			this.txtTitleOfCourtesy = new System.Windows.Forms.TextBox();
			this.lblTitleOfCourtesy = new System.Windows.Forms.Label();
			this.dtpBirthDate = new System.Windows.Forms.DateTimePicker();
			this.lblBirthDate = new System.Windows.Forms.Label();
			this.dtpHireDate = new System.Windows.Forms.DateTimePicker();
			this.lblHireDate = new System.Windows.Forms.Label();
			this.txtAddress = new System.Windows.Forms.TextBox();
			this.lblAddress = new System.Windows.Forms.Label();
			this.txtCity = new System.Windows.Forms.TextBox();
			this.lblCity = new System.Windows.Forms.Label();
			this.cogRegion = new VelreLor.Windows.Controls.CXOptionGroup();
			this.cogRegion_EU = new System.Windows.Forms.RadioButton();
			this.cogRegion_US = new System.Windows.Forms.RadioButton();
			this.cogRegion_CA = new System.Windows.Forms.RadioButton();
			this.cogRegion_JP = new System.Windows.Forms.RadioButton();
			this.cogRegion_AF = new System.Windows.Forms.RadioButton();
			this.cogRegion_SA = new System.Windows.Forms.RadioButton();
			this.cogRegion_AS = new System.Windows.Forms.RadioButton();
			this.txtPostalCode = new System.Windows.Forms.TextBox();
			this.lblPostalCode = new System.Windows.Forms.Label();
			this.txtCountry = new System.Windows.Forms.TextBox();
			this.lblCountry = new System.Windows.Forms.Label();
			this.txtHomePhone = new System.Windows.Forms.TextBox();
			this.lblHomePhone = new System.Windows.Forms.Label();
			this.txtExtension = new System.Windows.Forms.TextBox();
			this.lblExtension = new System.Windows.Forms.Label();
			this.picPhoto = new VelreLor.Windows.Controls.CXPicture();
			this.lblPhoto = new System.Windows.Forms.Label();
			this.txtNotes = new System.Windows.Forms.TextBox();
			this.lblNotes = new System.Windows.Forms.Label();
			this.lstReportsTo = new System.Windows.Forms.ListBox();
			this.lblReportsTo = new System.Windows.Forms.Label();
			this.txtAge = new System.Windows.Forms.TextBox();
			this.lblAge = new System.Windows.Forms.Label();
			this.tpGeneral__ = new System.Windows.Forms.TabPage();
			this.tpCompany__ = new System.Windows.Forms.TabPage();
			this.tpContact__ = new System.Windows.Forms.TabPage();
			this.tpOther___ = new System.Windows.Forms.TabPage();
			this.tabMain = new System.Windows.Forms.TabControl();
			this.SuspendLayout();
			//
			//txtEmployeeID
			//
			this.txtEmployeeID.Location = new System.Drawing.Point(138, 10);
			this.txtEmployeeID.Name = "txtEmployeeID";
			this.txtEmployeeID.Size = new System.Drawing.Size(225, 21);
			this.txtEmployeeID.TabIndex = 2;
			//
			//lblEmployeeID
			//
			this.lblEmployeeID.BackColor = System.Drawing.Color.Transparent;
			this.lblEmployeeID.Location = new System.Drawing.Point(10, 12);
			this.lblEmployeeID.Name = "lblEmployeeID";
			this.lblEmployeeID.Size = new System.Drawing.Size(121, 17);
			this.lblEmployeeID.TabIndex = 1;
			this.lblEmployeeID.Text = "#";
			//
			//txtLastName
			//
			this.txtLastName.Location = new System.Drawing.Point(138, 32);
			this.txtLastName.Name = "txtLastName";
			this.txtLastName.Size = new System.Drawing.Size(225, 21);
			this.txtLastName.TabIndex = 4;
			//
			//lblLastName
			//
			this.lblLastName.BackColor = System.Drawing.Color.Transparent;
			this.lblLastName.Location = new System.Drawing.Point(10, 34);
			this.lblLastName.Name = "lblLastName";
			this.lblLastName.Size = new System.Drawing.Size(121, 17);
			this.lblLastName.TabIndex = 3;
			this.lblLastName.Text = "Last Name";
			//
			//txtFirstName
			//
			this.txtFirstName.Location = new System.Drawing.Point(138, 53);
			this.txtFirstName.Name = "txtFirstName";
			this.txtFirstName.Size = new System.Drawing.Size(225, 21);
			this.txtFirstName.TabIndex = 6;
			//
			//lblFirstName
			//
			this.lblFirstName.BackColor = System.Drawing.Color.Transparent;
			this.lblFirstName.Location = new System.Drawing.Point(10, 56);
			this.lblFirstName.Name = "lblFirstName";
			this.lblFirstName.Size = new System.Drawing.Size(121, 17);
			this.lblFirstName.TabIndex = 5;
			this.lblFirstName.Text = "First Name";
			//
			//txtTitle
			//
			this.txtTitle.Location = new System.Drawing.Point(138, 75);
			this.txtTitle.Name = "txtTitle";
			this.txtTitle.Size = new System.Drawing.Size(225, 21);
			this.txtTitle.TabIndex = 8;
			//
			//lblTitle
			//
			this.lblTitle.BackColor = System.Drawing.Color.Transparent;
			this.lblTitle.Location = new System.Drawing.Point(10, 77);
			this.lblTitle.Name = "lblTitle";
			this.lblTitle.Size = new System.Drawing.Size(121, 17);
			this.lblTitle.TabIndex = 7;
			this.lblTitle.Text = "Title";
			//
			//txtTitleOfCourtesy
			//
			this.txtTitleOfCourtesy.Location = new System.Drawing.Point(138, 97);
			this.txtTitleOfCourtesy.Name = "txtTitleOfCourtesy";
			this.txtTitleOfCourtesy.Size = new System.Drawing.Size(225, 21);
			this.txtTitleOfCourtesy.TabIndex = 10;
			//
			//lblTitleOfCourtesy
			//
			this.lblTitleOfCourtesy.BackColor = System.Drawing.Color.Transparent;
			this.lblTitleOfCourtesy.Location = new System.Drawing.Point(10, 99);
			this.lblTitleOfCourtesy.Name = "lblTitleOfCourtesy";
			this.lblTitleOfCourtesy.Size = new System.Drawing.Size(121, 17);
			this.lblTitleOfCourtesy.TabIndex = 9;
			this.lblTitleOfCourtesy.Text = "Title Of Courtesy";
			//
			//dtpBirthDate
			//
			this.dtpBirthDate.Location = new System.Drawing.Point(138, 118);
			this.dtpBirthDate.Name = "dtpBirthDate";
			this.dtpBirthDate.ShowCheckBox = true;
			this.dtpBirthDate.Size = new System.Drawing.Size(225, 21);
			this.dtpBirthDate.TabIndex = 12;
			this.dtpBirthDate.Format = System.Windows.Forms.DateTimePickerFormat.Long;
			//
			//lblBirthDate
			//
			this.lblBirthDate.BackColor = System.Drawing.Color.Transparent;
			this.lblBirthDate.Location = new System.Drawing.Point(10, 121);
			this.lblBirthDate.Name = "lblBirthDate";
			this.lblBirthDate.Size = new System.Drawing.Size(121, 17);
			this.lblBirthDate.TabIndex = 11;
			this.lblBirthDate.Text = "Birth Date";
			//
			//dtpHireDate
			//
			this.dtpHireDate.Location = new System.Drawing.Point(138, 10);
			this.dtpHireDate.Name = "dtpHireDate";
			this.dtpHireDate.ShowCheckBox = true;
			this.dtpHireDate.Size = new System.Drawing.Size(225, 21);
			this.dtpHireDate.TabIndex = 2;
			this.dtpHireDate.Format = System.Windows.Forms.DateTimePickerFormat.Long;
			//
			//lblHireDate
			//
			this.lblHireDate.BackColor = System.Drawing.Color.Transparent;
			this.lblHireDate.Location = new System.Drawing.Point(10, 12);
			this.lblHireDate.Name = "lblHireDate";
			this.lblHireDate.Size = new System.Drawing.Size(121, 17);
			this.lblHireDate.TabIndex = 1;
			this.lblHireDate.Text = "Hire Date";
			//
			//txtAddress
			//
			this.txtAddress.Location = new System.Drawing.Point(138, 10);
			this.txtAddress.Name = "txtAddress";
			this.txtAddress.Size = new System.Drawing.Size(225, 21);
			this.txtAddress.TabIndex = 2;
			//
			//lblAddress
			//
			this.lblAddress.BackColor = System.Drawing.Color.Transparent;
			this.lblAddress.Location = new System.Drawing.Point(10, 12);
			this.lblAddress.Name = "lblAddress";
			this.lblAddress.Size = new System.Drawing.Size(121, 17);
			this.lblAddress.TabIndex = 1;
			this.lblAddress.Text = "Address";
			//
			//txtCity
			//
			this.txtCity.Location = new System.Drawing.Point(138, 32);
			this.txtCity.Name = "txtCity";
			this.txtCity.Size = new System.Drawing.Size(225, 21);
			this.txtCity.TabIndex = 4;
			//
			//lblCity
			//
			this.lblCity.BackColor = System.Drawing.Color.Transparent;
			this.lblCity.Location = new System.Drawing.Point(10, 34);
			this.lblCity.Name = "lblCity";
			this.lblCity.Size = new System.Drawing.Size(121, 17);
			this.lblCity.TabIndex = 3;
			this.lblCity.Text = "City";
			//
			//cogRegion_EU
			//
			this.cogRegion_EU.Location = new System.Drawing.Point(18, 13);
			this.cogRegion_EU.Name = "cogRegion_EU";
			this.cogRegion_EU.Size = new System.Drawing.Size(130, 19);
			this.cogRegion_EU.Text = "Europe";
			this.cogRegion_EU.Tag = "EU";
			//
			//cogRegion_US
			//
			this.cogRegion_US.Location = new System.Drawing.Point(160, 13);
			this.cogRegion_US.Name = "cogRegion_US";
			this.cogRegion_US.Size = new System.Drawing.Size(130, 19);
			this.cogRegion_US.Text = "USA";
			this.cogRegion_US.Tag = "US";
			//
			//cogRegion_CA
			//
			this.cogRegion_CA.Location = new System.Drawing.Point(18, 33);
			this.cogRegion_CA.Name = "cogRegion_CA";
			this.cogRegion_CA.Size = new System.Drawing.Size(130, 19);
			this.cogRegion_CA.Text = "Canada";
			this.cogRegion_CA.Tag = "CA";
			//
			//cogRegion_JP
			//
			this.cogRegion_JP.Location = new System.Drawing.Point(160, 33);
			this.cogRegion_JP.Name = "cogRegion_JP";
			this.cogRegion_JP.Size = new System.Drawing.Size(130, 19);
			this.cogRegion_JP.Text = "Japan";
			this.cogRegion_JP.Tag = "JP";
			//
			//cogRegion_AF
			//
			this.cogRegion_AF.Location = new System.Drawing.Point(18, 53);
			this.cogRegion_AF.Name = "cogRegion_AF";
			this.cogRegion_AF.Size = new System.Drawing.Size(130, 19);
			this.cogRegion_AF.Text = "Africa";
			this.cogRegion_AF.Tag = "AF";
			//
			//cogRegion_SA
			//
			this.cogRegion_SA.Location = new System.Drawing.Point(160, 53);
			this.cogRegion_SA.Name = "cogRegion_SA";
			this.cogRegion_SA.Size = new System.Drawing.Size(130, 19);
			this.cogRegion_SA.Text = "South America";
			this.cogRegion_SA.Tag = "SA";
			//
			//cogRegion_AS
			//
			this.cogRegion_AS.Location = new System.Drawing.Point(18, 73);
			this.cogRegion_AS.Name = "cogRegion_AS";
			this.cogRegion_AS.Size = new System.Drawing.Size(130, 19);
			this.cogRegion_AS.Text = "Asia";
			this.cogRegion_AS.Tag = "AS";
			//
			//cogRegion
			//
			this.cogRegion.BackColor = System.Drawing.Color.Transparent;
			this.cogRegion.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.cogRegion_EU,
				this.cogRegion_US,
				this.cogRegion_CA,
				this.cogRegion_JP,
				this.cogRegion_AF,
				this.cogRegion_SA,
				this.cogRegion_AS
			});
			this.cogRegion.Location = new System.Drawing.Point(10, 53);
			this.cogRegion.Name = "cogRegion";
			this.cogRegion.Size = new System.Drawing.Size(353, 103);
			this.cogRegion.TabIndex = 12;
			//
			//txtPostalCode
			//
			this.txtPostalCode.Location = new System.Drawing.Point(138, 157);
			this.txtPostalCode.Name = "txtPostalCode";
			this.txtPostalCode.Size = new System.Drawing.Size(225, 21);
			this.txtPostalCode.TabIndex = 14;
			//
			//lblPostalCode
			//
			this.lblPostalCode.BackColor = System.Drawing.Color.Transparent;
			this.lblPostalCode.Location = new System.Drawing.Point(10, 160);
			this.lblPostalCode.Name = "lblPostalCode";
			this.lblPostalCode.Size = new System.Drawing.Size(121, 17);
			this.lblPostalCode.TabIndex = 13;
			this.lblPostalCode.Text = "Postal Code";
			//
			//txtCountry
			//
			this.txtCountry.Location = new System.Drawing.Point(138, 179);
			this.txtCountry.Name = "txtCountry";
			this.txtCountry.Size = new System.Drawing.Size(225, 21);
			this.txtCountry.TabIndex = 16;
			//
			//lblCountry
			//
			this.lblCountry.BackColor = System.Drawing.Color.Transparent;
			this.lblCountry.Location = new System.Drawing.Point(10, 181);
			this.lblCountry.Name = "lblCountry";
			this.lblCountry.Size = new System.Drawing.Size(121, 17);
			this.lblCountry.TabIndex = 15;
			this.lblCountry.Text = "Country";
			//
			//txtHomePhone
			//
			this.txtHomePhone.Location = new System.Drawing.Point(138, 201);
			this.txtHomePhone.Name = "txtHomePhone";
			this.txtHomePhone.Size = new System.Drawing.Size(225, 21);
			this.txtHomePhone.TabIndex = 18;
			//
			//lblHomePhone
			//
			this.lblHomePhone.BackColor = System.Drawing.Color.Transparent;
			this.lblHomePhone.Location = new System.Drawing.Point(10, 203);
			this.lblHomePhone.Name = "lblHomePhone";
			this.lblHomePhone.Size = new System.Drawing.Size(121, 17);
			this.lblHomePhone.TabIndex = 17;
			this.lblHomePhone.Text = "Home Phone";
			//
			//txtExtension
			//
			this.txtExtension.Location = new System.Drawing.Point(138, 32);
			this.txtExtension.Name = "txtExtension";
			this.txtExtension.Size = new System.Drawing.Size(225, 21);
			this.txtExtension.TabIndex = 4;
			//
			//lblExtension
			//
			this.lblExtension.BackColor = System.Drawing.Color.Transparent;
			this.lblExtension.Location = new System.Drawing.Point(10, 34);
			this.lblExtension.Name = "lblExtension";
			this.lblExtension.Size = new System.Drawing.Size(121, 17);
			this.lblExtension.TabIndex = 3;
			this.lblExtension.Text = "Extension";
			//
			//picPhoto
			//
			this.picPhoto.Location = new System.Drawing.Point(138, 131);
			this.picPhoto.Name = "picPhoto";
			this.picPhoto.Size = new System.Drawing.Size(225, 251);
			this.picPhoto.TabIndex = 8;
			//
			//lblPhoto
			//
			this.lblPhoto.BackColor = System.Drawing.Color.Transparent;
			this.lblPhoto.Location = new System.Drawing.Point(10, 133);
			this.lblPhoto.Name = "lblPhoto";
			this.lblPhoto.Size = new System.Drawing.Size(121, 17);
			this.lblPhoto.TabIndex = 67;
			this.lblPhoto.Text = "Photo";
			//
			//txtNotes
			//
			this.txtNotes.Location = new System.Drawing.Point(138, 140);
			this.txtNotes.Multiline = true;
			this.txtNotes.Name = "txtNotes";
			this.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.txtNotes.Size = new System.Drawing.Size(225, 212);
			this.txtNotes.TabIndex = 16;
			//
			//lblNotes
			//
			this.lblNotes.BackColor = System.Drawing.Color.Transparent;
			this.lblNotes.Location = new System.Drawing.Point(10, 142);
			this.lblNotes.Name = "lblNotes";
			this.lblNotes.Size = new System.Drawing.Size(121, 17);
			this.lblNotes.TabIndex = 13;
			this.lblNotes.Text = "Notes";
			//
			//lstReportsTo
			//
			this.lstReportsTo.ItemHeight = 12;
			this.lstReportsTo.Location = new System.Drawing.Point(138, 56);
			this.lstReportsTo.Name = "lstReportsTo";
			this.lstReportsTo.Size = new System.Drawing.Size(225, 72);
			this.lstReportsTo.TabIndex = 9;
			//
			//lblReportsTo
			//
			this.lblReportsTo.BackColor = System.Drawing.Color.Transparent;
			this.lblReportsTo.Location = new System.Drawing.Point(10, 58);
			this.lblReportsTo.Name = "lblReportsTo";
			this.lblReportsTo.Size = new System.Drawing.Size(121, 17);
			this.lblReportsTo.TabIndex = 69;
			this.lblReportsTo.Text = "Reports To";
			//
			//txtAge
			//
			this.txtAge.Location = new System.Drawing.Point(138, 10);
			this.txtAge.Name = "txtAge";
			this.txtAge.Size = new System.Drawing.Size(225, 21);
			this.txtAge.TabIndex = 2;
			//
			//lblAge
			//
			this.lblAge.BackColor = System.Drawing.Color.Transparent;
			this.lblAge.Location = new System.Drawing.Point(10, 12);
			this.lblAge.Name = "lblAge";
			this.lblAge.Size = new System.Drawing.Size(121, 17);
			this.lblAge.TabIndex = 1;
			this.lblAge.Text = "Age";
			//
			//tpGeneral__
			//
			this.tpGeneral__.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.txtEmployeeID,
				this.lblEmployeeID,
				this.txtLastName,
				this.lblLastName,
				this.txtFirstName,
				this.lblFirstName,
				this.txtTitle,
				this.lblTitle,
				this.txtTitleOfCourtesy,
				this.lblTitleOfCourtesy,
				this.dtpBirthDate,
				this.lblBirthDate,
				this.txtNotes,
				this.lblNotes
			});
			this.tpGeneral__.Location = new System.Drawing.Point(0, 0);
			this.tpGeneral__.Name = "tpGeneral__";
			this.tpGeneral__.Size = new System.Drawing.Size(392, 264);
			this.tpGeneral__.TabIndex = 0;
			this.tpGeneral__.Text = "General";
			this.tpGeneral__.AutoScroll = true;
			//
			//tpCompany__
			//
			this.tpCompany__.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.dtpHireDate,
				this.lblHireDate,
				this.txtExtension,
				this.lblExtension,
				this.picPhoto,
				this.lblPhoto,
				this.lstReportsTo,
				this.lblReportsTo
			});
			this.tpCompany__.Location = new System.Drawing.Point(0, 0);
			this.tpCompany__.Name = "tpCompany__";
			this.tpCompany__.Size = new System.Drawing.Size(392, 264);
			this.tpCompany__.TabIndex = 0;
			this.tpCompany__.Text = "Company";
			this.tpCompany__.AutoScroll = true;
			//
			//tpContact__
			//
			this.tpContact__.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.txtAddress,
				this.lblAddress,
				this.txtCity,
				this.lblCity,
				this.cogRegion,
				this.txtPostalCode,
				this.lblPostalCode,
				this.txtCountry,
				this.lblCountry,
				this.txtHomePhone,
				this.lblHomePhone
			});
			this.tpContact__.Location = new System.Drawing.Point(0, 0);
			this.tpContact__.Name = "tpContact__";
			this.tpContact__.Size = new System.Drawing.Size(392, 264);
			this.tpContact__.TabIndex = 0;
			this.tpContact__.Text = "Contact";
			this.tpContact__.AutoScroll = true;
			//
			//tpOther___
			//
			this.tpOther___.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.txtAge,
				this.lblAge
			});
			this.tpOther___.Location = new System.Drawing.Point(0, 0);
			this.tpOther___.Name = "tpOther___";
			this.tpOther___.Size = new System.Drawing.Size(392, 264);
			this.tpOther___.TabIndex = 0;
			this.tpOther___.Text = "Other";
			this.tpOther___.AutoScroll = true;
			//
			//tabMain
			//
			this.tabMain.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.tpGeneral__,
				this.tpCompany__,
				this.tpContact__,
				this.tpOther___
			});
			this.tabMain.Location = new System.Drawing.Point(0, 0);
			this.tabMain.Name = "tabMain";
			this.tabMain.SelectedIndex = 0;
			this.tabMain.Dock = System.Windows.Forms.DockStyle.Fill;
			this.tabMain.Size = new System.Drawing.Size(392, 264);
			this.tabMain.TabIndex = 0;
			this.tabMain.Alignment = System.Windows.Forms.TabAlignment.Top;
			//
			//frmEmployeesBase__
			//
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
			this.AutoScroll = true;
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.ClientSize = new System.Drawing.Size(560, 421);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.tabMain
			});
			this.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)(0));
			this.Name = "Employees";
			this.Text = "2137";
			this.ResumeLayout(false);

			this.OnError += FormOnError;
			this.OnCurrent += frmEmployees_OnCurrent;
		}


		private System.ComponentModel.IContainer components;

		#endregion

		#region "Data Binding "

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Bind data to Controls
		/// </summary>
		/// <history>
		///     Generated by CodeSmith Templates
		/// </history>
		///-----------------------------------------------------------------------------
		public override void DataBind()
		{
			NorthWind.BusinessObject.Employees employeesBE = (NorthWind.BusinessObject.Employees) this.Current;
			try
			{
				base.DataBind();

				this.BindField(this.txtEmployeeID, "Text", employeesBE, "EmployeeID");
				this.BindField(this.txtLastName, "Text", employeesBE, "LastName");
				this.BindField(this.txtFirstName, "Text", employeesBE, "FirstName");
				this.BindField(this.txtTitle, "Text", employeesBE, "Title");
				this.BindField(this.txtTitleOfCourtesy, "Text", employeesBE, "TitleOfCourtesy");
				this.BindField(this.dtpBirthDate, "Text", employeesBE, "BirthDate");
				this.BindField(this.dtpHireDate, "Text", employeesBE, "HireDate");
				this.BindField(this.txtAddress, "Text", employeesBE, "Address");
				this.BindField(this.txtCity, "Text", employeesBE, "City");
				this.BindField(this.cogRegion, "Value", employeesBE, "Region");
				this.BindField(this.txtPostalCode, "Text", employeesBE, "PostalCode");
				this.BindField(this.txtCountry, "Text", employeesBE, "Country");
				this.BindField(this.txtHomePhone, "Text", employeesBE, "HomePhone");
				this.BindField(this.txtExtension, "Text", employeesBE, "Extension");
				this.BindField(this.picPhoto, "Value", employeesBE, "Photo");
				this.BindField(this.txtNotes, "Text", employeesBE, "Notes");
				this.BindField(this.lstReportsTo, "SelectedValue", employeesBE, "ReportsTo");
				this.BindField(this.txtAge, "Text", employeesBE, "Age");
			}
			catch (Exception ex)
			{
				Global.ErrorMsg(ex, this.GetType(), "DataBind");
			}
		}

		#endregion

		#region "自动生成的代码, 请勿直接修改"

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Updates the status for all the controls on the form
		/// </summary>
		/// <remarks>
		///	You may need to override this routine if the form needs complicated
		///		status control, like the situation when we need to show a control
		///		only when a detail form is called.
		/// </remarks>
		/// <history>
		///     Generated by CodeSmith Templates.
		/// </history>
		///-----------------------------------------------------------------------------
		protected override void UpdateControlEditStatus()
		{
			this.FormatControlEditStatus(null);
		}

		#endregion

		#region "Format Controls "

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Format all the controls on the form to meet the need of the applications
		/// </summary>
		/// <history>
		///     Generated by CodeSmith Templates
		/// </history>
		///-----------------------------------------------------------------------------
		public override void Format()
		{
			try
			{
				base.Format();

				this.FormatControl(this.txtEmployeeID, "EmployeeID", lblEmployeeID, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtLastName, "LastName", lblLastName, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtFirstName, "FirstName", lblFirstName, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtTitle, "Title", lblTitle, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtTitleOfCourtesy, "TitleOfCourtesy", lblTitleOfCourtesy, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.dtpBirthDate, "BirthDate", lblBirthDate, mControlHelper.GeneralControlFormatter, null, mControlHelper.EnabledSupporter);
				this.FormatControl(this.dtpHireDate, "HireDate", lblHireDate, mControlHelper.GeneralControlFormatter, null, mControlHelper.EnabledSupporter);
				this.FormatControl(this.txtAddress, "Address", lblAddress, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtCity, "City", lblCity, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.cogRegion, "Region", null, null, null, mControlHelper.EnabledSupporter);
				this.FormatControl(this.txtPostalCode, "PostalCode", lblPostalCode, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtCountry, "Country", lblCountry, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtHomePhone, "HomePhone", lblHomePhone, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.txtExtension, "Extension", lblExtension, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);
				this.FormatControl(this.picPhoto, "Photo", lblPhoto, mControlHelper.GeneralControlFormatter, null, mControlHelper.EnabledSupporter);
				this.FormatControl(this.txtNotes, "Notes", lblNotes, mControlHelper.TextBoxFormatter, null, mControlHelper.EnabledSupporter);
				this.FormatControl(this.lstReportsTo, "ReportsTo", lblReportsTo, mControlHelper.GeneralControlFormatter, mControlHelper.ComboListBoxLoader, mControlHelper.EnabledSupporter);
				this.FormatControl(this.txtAge, "Age", lblAge, mControlHelper.TextBoxFormatter, null, mControlHelper.ReadOnlySupporter);

				this.LoadLayout();
			}
			catch (Exception ex)
			{
				Global.ErrorMsg(ex, this.GetType(), "Format");
			}
		}

		#endregion

		#region "Manual Code to Load Children Data "

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Loads all the children collection
		/// </summary>
		/// <history>
		///     Generated by CodeSmith Templates.
		/// </history>
		///-----------------------------------------------------------------------------
		protected override void LoadChildrenData(bool blnReset)
		{

		}

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Load 1:M collection relationships when current record changed
		/// </summary>
		/// <param name="sender">
		///	Could be ignored
		///	</param>
		/// <param name="e">
		///	Could be ignored
		///	</param>
		/// <history>
		///     Generated by CodeSmith Templates
		/// </history>
		///-----------------------------------------------------------------------------
		private void frmEmployees_OnCurrent(object sender, System.EventArgs e)
		{
			this.LoadChildrenData(false);
		}


		#endregion

		#region "Report Viewer "

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Provide a reference to the virtual report viewer of the form for
		///     access by the report screen (frmReport)
		/// </summary>
		/// <value>
		///     Windows report viewer for the current form
		/// </value>
		/// <returns>
		///     Windows report viewer for the current form
		/// </returns>
		/// <remarks>
		///     You need to use CType when getting the actual report viewer object
		/// </remarks>
		/// <history>
		///     Created automatically by the CodeSmith template
		/// </history>
		///-----------------------------------------------------------------------------
		public override object ReportViewer
		{
			get
			{
				return null;
			}
		}

		#endregion

		#region "Error Handling"

		///-----------------------------------------------------------------------------
		/// <summary>
		///     Default error handling routine, output errors to a popup window
		/// </summary>
		/// <param name="sender">
		///	Weak form reference
		///	</param>
		/// <param name="e">
		///     Error information
		/// </param>
		/// <history>
		///     Autogenerated code
		/// </history>
		///-----------------------------------------------------------------------------
		private void FormOnError(object sender, VelreLor.Windows.Forms.FormExceptionEventArgs e)
		{
			VelreLor.Windows.Forms.FormExceptionEventArgs evt = e;
			Global.ErrorMsg(evt.Exception, evt.ClassType, evt.Routine);
		}

		#endregion

		protected System.Windows.Forms.TextBox txtEmployeeID;
		protected System.Windows.Forms.Label lblEmployeeID;
		protected System.Windows.Forms.TextBox txtLastName;
		protected System.Windows.Forms.Label lblLastName;
		protected System.Windows.Forms.TextBox txtFirstName;
		protected System.Windows.Forms.Label lblFirstName;
		protected System.Windows.Forms.TextBox txtTitle;
		protected System.Windows.Forms.Label lblTitle;
		protected System.Windows.Forms.TextBox txtTitleOfCourtesy;
		protected System.Windows.Forms.Label lblTitleOfCourtesy;
		protected System.Windows.Forms.DateTimePicker dtpBirthDate;
		protected System.Windows.Forms.Label lblBirthDate;
		protected System.Windows.Forms.DateTimePicker dtpHireDate;
		protected System.Windows.Forms.Label lblHireDate;
		protected System.Windows.Forms.TextBox txtAddress;
		protected System.Windows.Forms.Label lblAddress;
		protected System.Windows.Forms.TextBox txtCity;
		protected System.Windows.Forms.Label lblCity;
		protected VelreLor.Windows.Controls.CXOptionGroup cogRegion;
		protected System.Windows.Forms.RadioButton cogRegion_EU;
		protected System.Windows.Forms.RadioButton cogRegion_US;
		protected System.Windows.Forms.RadioButton cogRegion_CA;
		protected System.Windows.Forms.RadioButton cogRegion_JP;
		protected System.Windows.Forms.RadioButton cogRegion_AF;
		protected System.Windows.Forms.RadioButton cogRegion_SA;
		protected System.Windows.Forms.RadioButton cogRegion_AS;
		protected System.Windows.Forms.TextBox txtPostalCode;
		protected System.Windows.Forms.Label lblPostalCode;
		protected System.Windows.Forms.TextBox txtCountry;
		protected System.Windows.Forms.Label lblCountry;
		protected System.Windows.Forms.TextBox txtHomePhone;
		protected System.Windows.Forms.Label lblHomePhone;
		protected System.Windows.Forms.TextBox txtExtension;
		protected System.Windows.Forms.Label lblExtension;
		protected VelreLor.Windows.Controls.CXPicture picPhoto;
		protected System.Windows.Forms.Label lblPhoto;
		protected System.Windows.Forms.TextBox txtNotes;
		protected System.Windows.Forms.Label lblNotes;
		protected System.Windows.Forms.ListBox lstReportsTo;
		protected System.Windows.Forms.Label lblReportsTo;
		protected System.Windows.Forms.TextBox txtAge;
		protected System.Windows.Forms.Label lblAge;
		protected System.Windows.Forms.TabPage tpGeneral__;
		protected System.Windows.Forms.TabPage tpCompany__;
		protected System.Windows.Forms.TabPage tpContact__;
		protected System.Windows.Forms.TabPage tpOther___;
		protected System.Windows.Forms.TabControl tabMain;
	}
}
