#pragma warning disable 1591

namespace NorthWindUI
{
    using System;
    using System.Drawing;
    using System.Windows.Forms;
    using System.ComponentModel;
    using VelreLor.Windows.Forms;

    /// <summary>
    /// NorthWind.Windows@Suppliers.Supplier
    /// </summary>
    public class frmSupplierBase__: CXMdiChildForm, IPrintableForm
    {
        #region Contol_Declare

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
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
        protected System.Windows.Forms.TextBox txtFax;
        protected System.Windows.Forms.Label lblFax;
        protected System.Windows.Forms.TextBox txtHomePage;
        protected System.Windows.Forms.Label lblHomePage;
        protected System.Windows.Forms.TextBox txtPhone;
        protected System.Windows.Forms.Label lblPhone;
        protected System.Windows.Forms.TextBox txtPostalCode;
        protected System.Windows.Forms.Label lblPostalCode;
        protected System.Windows.Forms.TextBox txtRegion;
        protected System.Windows.Forms.Label lblRegion;
        protected System.Windows.Forms.TextBox txtSupplierID;
        protected System.Windows.Forms.Label lblSupplierID;
        protected System.Windows.Forms.GroupBox Address__frame;
        protected System.Windows.Forms.Panel pnlMain;

        #endregion

        #region Field_NewMethod

        public frmSupplierBase__()
        {
            //Required for Windows Form Designer support
            InitializeComponent();

        }

        #endregion

        //Form overrides dispose to clean up the component list.

        #region Form_Dispose

        protected override void Dispose(bool disposing)
        {
            if(disposing)
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }
        #endregion

        #region Field_InitControl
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
            this.txtFax = new System.Windows.Forms.TextBox();
            this.lblFax = new System.Windows.Forms.Label();
            this.txtHomePage = new System.Windows.Forms.TextBox();
            this.lblHomePage = new System.Windows.Forms.Label();
            this.txtPhone = new System.Windows.Forms.TextBox();
            this.lblPhone = new System.Windows.Forms.Label();
            this.txtPostalCode = new System.Windows.Forms.TextBox();
            this.lblPostalCode = new System.Windows.Forms.Label();
            this.txtRegion = new System.Windows.Forms.TextBox();
            this.lblRegion = new System.Windows.Forms.Label();
            this.txtSupplierID = new System.Windows.Forms.TextBox();
            this.lblSupplierID = new System.Windows.Forms.Label();
            this.Address__frame = new System.Windows.Forms.GroupBox();
            this.pnlMain = new System.Windows.Forms.Panel();
            this.SuspendLayout();
            // 
            // txtAddress
            // 
            this.txtAddress.Location = new System.Drawing.Point(138, 16);
            this.txtAddress.Name = "txtAddress";
            this.txtAddress.Size = new System.Drawing.Size(225, 21);
            this.txtAddress.TabIndex = 3;
            // 
            // lblAddress
            // 
            this.lblAddress.BackColor = System.Drawing.Color.Transparent;
            this.lblAddress.Location = new System.Drawing.Point(10, 18);
            this.lblAddress.Name = "lblAddress";
            this.lblAddress.Size = new System.Drawing.Size(121, 17);
            this.lblAddress.TabIndex = 2;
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
            this.txtCompanyName.Location = new System.Drawing.Point(236, 4);
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Size = new System.Drawing.Size(225, 21);
            this.txtCompanyName.TabIndex = 16;
            // 
            // lblCompanyName
            // 
            this.lblCompanyName.BackColor = System.Drawing.Color.Transparent;
            this.lblCompanyName.Location = new System.Drawing.Point(129, 7);
            this.lblCompanyName.Name = "lblCompanyName";
            this.lblCompanyName.Size = new System.Drawing.Size(103, 17);
            this.lblCompanyName.TabIndex = 36;
            this.lblCompanyName.Text = "Supplier Name";
            // 
            // txtContactName
            // 
            this.txtContactName.Location = new System.Drawing.Point(171, 42);
            this.txtContactName.Name = "txtContactName";
            this.txtContactName.Size = new System.Drawing.Size(225, 21);
            this.txtContactName.TabIndex = 18;
            // 
            // lblContactName
            // 
            this.lblContactName.BackColor = System.Drawing.Color.Transparent;
            this.lblContactName.Location = new System.Drawing.Point(43, 44);
            this.lblContactName.Name = "lblContactName";
            this.lblContactName.Size = new System.Drawing.Size(121, 17);
            this.lblContactName.TabIndex = 37;
            this.lblContactName.Text = "Supplier Contact";
            // 
            // txtContactTitle
            // 
            this.txtContactTitle.Location = new System.Drawing.Point(171, 63);
            this.txtContactTitle.Name = "txtContactTitle";
            this.txtContactTitle.Size = new System.Drawing.Size(225, 21);
            this.txtContactTitle.TabIndex = 20;
            // 
            // lblContactTitle
            // 
            this.lblContactTitle.BackColor = System.Drawing.Color.Transparent;
            this.lblContactTitle.Location = new System.Drawing.Point(43, 66);
            this.lblContactTitle.Name = "lblContactTitle";
            this.lblContactTitle.Size = new System.Drawing.Size(121, 17);
            this.lblContactTitle.TabIndex = 38;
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
            // txtFax
            // 
            this.txtFax.Location = new System.Drawing.Point(171, 85);
            this.txtFax.Name = "txtFax";
            this.txtFax.Size = new System.Drawing.Size(225, 21);
            this.txtFax.TabIndex = 21;
            // 
            // lblFax
            // 
            this.lblFax.BackColor = System.Drawing.Color.Transparent;
            this.lblFax.Location = new System.Drawing.Point(43, 87);
            this.lblFax.Name = "lblFax";
            this.lblFax.Size = new System.Drawing.Size(121, 17);
            this.lblFax.TabIndex = 40;
            this.lblFax.Text = "Fax";
            // 
            // txtHomePage
            // 
            this.txtHomePage.Location = new System.Drawing.Point(171, 107);
            this.txtHomePage.Name = "txtHomePage";
            this.txtHomePage.Size = new System.Drawing.Size(225, 21);
            this.txtHomePage.TabIndex = 23;
            // 
            // lblHomePage
            // 
            this.lblHomePage.BackColor = System.Drawing.Color.Transparent;
            this.lblHomePage.Location = new System.Drawing.Point(43, 109);
            this.lblHomePage.Name = "lblHomePage";
            this.lblHomePage.Size = new System.Drawing.Size(121, 17);
            this.lblHomePage.TabIndex = 41;
            this.lblHomePage.Text = "Home Page";
            // 
            // txtPhone
            // 
            this.txtPhone.Location = new System.Drawing.Point(171, 128);
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.Size = new System.Drawing.Size(225, 21);
            this.txtPhone.TabIndex = 26;
            // 
            // lblPhone
            // 
            this.lblPhone.BackColor = System.Drawing.Color.Transparent;
            this.lblPhone.Location = new System.Drawing.Point(43, 131);
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Size = new System.Drawing.Size(121, 17);
            this.lblPhone.TabIndex = 42;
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
            this.txtRegion.Location = new System.Drawing.Point(138, 103);
            this.txtRegion.Name = "txtRegion";
            this.txtRegion.Size = new System.Drawing.Size(225, 21);
            this.txtRegion.TabIndex = 11;
            // 
            // lblRegion
            // 
            this.lblRegion.BackColor = System.Drawing.Color.Transparent;
            this.lblRegion.Location = new System.Drawing.Point(10, 105);
            this.lblRegion.Name = "lblRegion";
            this.lblRegion.Size = new System.Drawing.Size(121, 17);
            this.lblRegion.TabIndex = 10;
            this.lblRegion.Text = "Region";
            // 
            // txtSupplierID
            // 
            this.txtSupplierID.Location = new System.Drawing.Point(35, 4);
            this.txtSupplierID.Name = "txtSupplierID";
            this.txtSupplierID.Size = new System.Drawing.Size(82, 21);
            this.txtSupplierID.TabIndex = 25;
            // 
            // lblSupplierID
            // 
            this.lblSupplierID.BackColor = System.Drawing.Color.Transparent;
            this.lblSupplierID.Location = new System.Drawing.Point(11, 7);
            this.lblSupplierID.Name = "lblSupplierID";
            this.lblSupplierID.Size = new System.Drawing.Size(19, 17);
            this.lblSupplierID.TabIndex = 45;
            this.lblSupplierID.Text = "#";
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
            this.lblPostalCode,
            this.txtRegion,
            this.lblRegion});
            this.Address__frame.Location = new System.Drawing.Point(28, 155);
            this.Address__frame.Name = "Address__frame";
            this.Address__frame.Size = new System.Drawing.Size(381, 131);
            this.Address__frame.TabIndex = 0;
            this.Address__frame.TabStop = false;
            this.Address__frame.Text = "Address";
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.AddRange(new System.Windows.Forms.Control[] {
            this.txtCompanyName,
            this.lblCompanyName,
            this.txtContactName,
            this.lblContactName,
            this.txtContactTitle,
            this.lblContactTitle,
            this.txtFax,
            this.lblFax,
            this.txtHomePage,
            this.lblHomePage,
            this.txtPhone,
            this.lblPhone,
            this.txtSupplierID,
            this.lblSupplierID,
            this.Address__frame});
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new System.Drawing.Size(392, 264);
            this.pnlMain.TabIndex = 0;
            this.pnlMain.TabStop = false;
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill;
            // 
            // frmSupplierBase__
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
            this.AutoScroll = true;
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.ClientSize = new System.Drawing.Size(560, 421);
            this.Controls.AddRange(new System.Windows.Forms.Control[] {
                this.pnlMain});
            this.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
            this.Name = "Supplier";
            this.Text = "2106";
            this.ResumeLayout(false);
            this.OnError += new VelreLor.Windows.Forms.CustomObjectErrorEventHandler(this.FormOnError);
            this.OnCurrent += new System.EventHandler(this.frmSupplier_OnCurrent);
        }
        #endregion

        #region Field_DataBind

        public override void DataBind()
        {
            NorthWind.BusinessObject.Supplier xi_obj = (NorthWind.BusinessObject.Supplier)Current;

            try
            {
                base.DataBind();

                BindField(txtAddress, "Text", xi_obj, "Address");
                BindField(txtCity, "Text", xi_obj, "City");
                BindField(txtCompanyName, "Text", xi_obj, "CompanyName");
                BindField(txtContactName, "Text", xi_obj, "ContactName");
                BindField(txtContactTitle, "Text", xi_obj, "ContactTitle");
                BindField(txtCountry, "Text", xi_obj, "Country");
                BindField(txtFax, "Text", xi_obj, "Fax");
                BindField(txtHomePage, "Text", xi_obj, "HomePage");
                BindField(txtPhone, "Text", xi_obj, "Phone");
                BindField(txtPostalCode, "Text", xi_obj, "PostalCode");
                BindField(txtRegion, "Text", xi_obj, "Region");
                BindField(txtSupplierID, "Text", xi_obj, "SupplierID");

            }
            catch (Exception ex)
            {
                Global.ErrorMsg(ex, GetType(), "DataBind");
            }
        }
        #endregion

        #region Field_Protected_Function


        protected override void UpdateControlEditStatus()
        {
            FormatControlEditStatus(null);
        }


        #endregion

        #region Field_Format

        public override void Format()
        {
            try
            {
                base.Format();

                FormatControl(txtAddress, "Address", lblAddress,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtCity, "City", lblCity,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtCompanyName, "CompanyName", lblCompanyName,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtContactName, "ContactName", lblContactName,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtContactTitle, "ContactTitle", lblContactTitle,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtCountry, "Country", lblCountry,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtFax, "Fax", lblFax,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtHomePage, "HomePage", lblHomePage,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtPhone, "Phone", lblPhone,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtPostalCode, "PostalCode", lblPostalCode,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtRegion, "Region", lblRegion,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
                FormatControl(txtSupplierID, "SupplierID", lblSupplierID,new ControlFormatterDelegate(mControlHelper.TextBoxFormatter),null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));

                LoadLayout();

            }
            catch (Exception oExp)
            {
                Global.ErrorMsg(oExp, GetType(), "Format");
            }
        }
        #endregion

        #region Filed_LoadChildrenData

        protected override void LoadChildrenData(bool blnReset)
        {

        }

        #endregion

        #region Field_StatusFormatWire

        private void frmSupplier_OnCurrent(object sender, EventArgs e)
        {
            LoadChildrenData(false);
        }


        #endregion

        //ReportViewer
        #region Field_ReportViewer

        public override object ReportViewer
        {
            get { return null; }
        }

        #endregion

        //Error
        #region Field_Error

        private void FormOnError(object sender, FormExceptionEventArgs e)
        {
            FormExceptionEventArgs Oe;

            Oe = (FormExceptionEventArgs)e;

            Global.ErrorMsg(Oe.Exception, Oe.ClassType, Oe.Routine);
        }

        #endregion
    }

    public class frmSupplier:frmSupplierBase__ 
    {
        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components = null;

        public frmSupplier()
        {
            InitializeComponent();
        }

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

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }
    }
}
#pragma warning restore 1591
