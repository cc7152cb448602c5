/*
 * Lays out the category edit form: a panel of field controls docked at the top, a splitter beneath
 * it, and a tab control filling the rest, holding the product grid. DataBind binds the field
 * controls to the current Category and gives the grid its Products collection. Format then styles
 * the fields, which needs that collection already set because FormatGrid reads it. Switching tabs
 * refreshes the edit status, and the product children load whenever the form's current record
 * changes.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

using NorthWind.BusinessObject;
using NorthWindUI;
using VelreLor.UserInterface.Layout;
using VelreLor.Windows.Forms;
using VelreLor.Windows.Controls.DataGrid;
using VelreLor.Windows.Controls;


namespace NorthWindUI
{
  //cxTemplate - Changed class to public from internal
  //cxTemplate Inherit from CXMdiChildForm to explicitly inherit UpdateEditStatus
  public class frmCategoryBase__ : CXMdiChildForm, IPrintableForm
  {
    #region Windows Form Designer generated code
    /// <summary> 
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.Container components;
      protected System.Windows.Forms.Splitter splMain;
      protected System.Windows.Forms.TextBox txtCategoryID;
      protected System.Windows.Forms.Label lblCategoryID;
      protected System.Windows.Forms.TextBox txtDescription;
      protected System.Windows.Forms.Label lblDescription;
      protected System.Windows.Forms.TextBox txtCategoryName;
      protected System.Windows.Forms.Label lblCategoryName;
      protected VelreLor.Windows.Controls.CXPicture picPicture_;
      protected System.Windows.Forms.Label lblPicture_;
      protected System.Windows.Forms.Panel pnlMain;
      protected System.Windows.Forms.TabPage tp__Product;
      /// <summary>
      /// Within this namespace, DataGrid resolves to NorthWindUI.DataGrid rather than the Windows
      /// Forms grid.
      /// </summary>
      protected DataGrid gd__Product;
      protected System.Windows.Forms.TabControl tabGrid;

        public frmCategoryBase__()
        {
            InitializeComponent();
        }

        #endregion Windows Form Designer generated code

        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The form's controls are added in the order tabGrid, splMain, pnlMain. Docking works from
        /// the last control in that order, so the panel takes the top first, the splitter sits
        /// below it and the tab control fills the remainder.
        /// </summary>
        private void InitializeComponent()
        {
            this.splMain = new System.Windows.Forms.Splitter();
            this.txtCategoryID = new System.Windows.Forms.TextBox();
            this.lblCategoryID = new System.Windows.Forms.Label();
            this.txtDescription = new System.Windows.Forms.TextBox();
            this.lblDescription = new System.Windows.Forms.Label();
            this.txtCategoryName = new System.Windows.Forms.TextBox();
            this.lblCategoryName = new System.Windows.Forms.Label();
            this.picPicture_ = new VelreLor.Windows.Controls.CXPicture();
            this.lblPicture_ = new System.Windows.Forms.Label();
            this.pnlMain = new System.Windows.Forms.Panel();
            this.gd__Product = new NorthWindUI.DataGrid();
            this.tp__Product = new System.Windows.Forms.TabPage();
            this.tabGrid = new System.Windows.Forms.TabControl();
            ((System.ComponentModel.ISupportInitialize)(this.gd__Product)).BeginInit();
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
            // txtCategoryID
            // 
            this.txtCategoryID.Location = new System.Drawing.Point(138, 10);
            this.txtCategoryID.Name = "txtCategoryID";
            this.txtCategoryID.Size = new System.Drawing.Size(225, 21);
            this.txtCategoryID.TabIndex = 4;
            // 
            // lblCategoryID
            // 
            this.lblCategoryID.BackColor = System.Drawing.Color.Transparent;
            this.lblCategoryID.Location = new System.Drawing.Point(10, 12);
            this.lblCategoryID.Name = "lblCategoryID";
            this.lblCategoryID.Size = new System.Drawing.Size(121, 17);
            this.lblCategoryID.TabIndex = 3;
            this.lblCategoryID.Text = "Category ID";
            // 
            // txtDescription
            // 
            this.txtDescription.Location = new System.Drawing.Point(138, 32);
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.Size = new System.Drawing.Size(225, 21);
            this.txtDescription.TabIndex = 7;
            this.txtDescription.Multiline = true;
            this.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            // 
            // lblDescription
            // 
            this.lblDescription.BackColor = System.Drawing.Color.Transparent;
            this.lblDescription.Location = new System.Drawing.Point(10, 34);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new System.Drawing.Size(121, 17);
            this.lblDescription.TabIndex = 5;
            this.lblDescription.Text = "Description";
            // 
            // txtCategoryName
            // 
            this.txtCategoryName.Location = new System.Drawing.Point(138, 53);
            this.txtCategoryName.Name = "txtCategoryName";
            this.txtCategoryName.Size = new System.Drawing.Size(225, 21);
            this.txtCategoryName.TabIndex = 11;
            // 
            // lblCategoryName
            // 
            this.lblCategoryName.BackColor = System.Drawing.Color.Transparent;
            this.lblCategoryName.Location = new System.Drawing.Point(10, 56);
            this.lblCategoryName.Name = "lblCategoryName";
            this.lblCategoryName.Size = new System.Drawing.Size(121, 17);
            this.lblCategoryName.TabIndex = 10;
            this.lblCategoryName.Text = "CategoryName";
            // 
            // picPicture_
            // 
            this.picPicture_.Location = new System.Drawing.Point(138, 75);
            this.picPicture_.Name = "picPicture_";
            this.picPicture_.Size = new System.Drawing.Size(225, 21);
            this.picPicture_.TabIndex = 9;
            // 
            // lblPicture_
            // 
            this.lblPicture_.BackColor = System.Drawing.Color.Transparent;
            this.lblPicture_.Location = new System.Drawing.Point(10, 77);
            this.lblPicture_.Name = "lblPicture_";
            this.lblPicture_.Size = new System.Drawing.Size(121, 17);
            this.lblPicture_.TabIndex = 8;
            this.lblPicture_.Text = "Picture";
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.AddRange(new System.Windows.Forms.Control[] {
          this.txtCategoryID,
          this.lblCategoryID,
          this.txtDescription,
          this.lblDescription,
          this.txtCategoryName,
          this.lblCategoryName,
          this.picPicture_,
          this.lblPicture_});
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new System.Drawing.Size(392, 121);
            this.pnlMain.TabIndex = 0;
            this.pnlMain.TabStop = false;
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Dock = DockStyle.Top;
            // 
            // gd__Product
            // 
            this.gd__Product.Cursor = System.Windows.Forms.Cursors.Default;
            this.gd__Product.Size = new System.Drawing.Size(552, 116);
            this.gd__Product.Name = "this.gd__Product";
            this.gd__Product.TabIndex = 13;
            this.gd__Product.Dock = DockStyle.Fill;
            // 
            // tp__Product
            // 
            this.tp__Product.Controls.AddRange(new System.Windows.Forms.Control[] {
          this.gd__Product});
            this.tp__Product.Location = new System.Drawing.Point(0, 0);
            this.tp__Product.Name = "tp__Product";
            this.tp__Product.TabIndex = 0;
            this.tp__Product.Size = new System.Drawing.Size(392, 264);
            this.tp__Product.Text = "Products";
            this.tp__Product.AutoScroll = true;
            // 
            // tabGrid
            // 
            this.tabGrid.Controls.AddRange(new System.Windows.Forms.Control[] {
          this.tp__Product});
            this.tabGrid.Location = new System.Drawing.Point(0, 0);
            this.tabGrid.Name = "tabGrid";
            this.tabGrid.SelectedIndex = 0;
            this.tabGrid.Dock = DockStyle.Fill;
            this.tabGrid.Size = new System.Drawing.Size(392, 264);
            this.tabGrid.TabIndex = 12;
            this.tabGrid.Alignment = TabAlignment.Bottom;
            this.tabGrid.SelectedIndexChanged += new System.EventHandler(this.tabGrid_SelectedIndexChanged);
            // 
            // frmCategoryBase
            //
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(560, 422);
            this.Controls.AddRange(new System.Windows.Forms.Control[] {
          this.tabGrid,
          this.splMain,
          this.pnlMain});
            this.Font = new System.Drawing.Font("宋体", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Name = "Category";
            this.Text = "2043";
            this.WindowState = FormWindowState.Maximized;
            ((System.ComponentModel.ISupportInitialize)(this.gd__Product)).EndInit();
            this.ResumeLayout(false);
            this.OnError += new VelreLor.Windows.Forms.CustomObjectErrorEventHandler(this.FormOnError);
            this.OnCurrent += new System.EventHandler(this.frmCategory_OnCurrent);

        }

        public override void DataBind()
      {
          // Current must hold a Category; the cast happens outside the try block, so a wrong type
          // is thrown to the caller rather than reported.
          Category vobjBus = (Category)this.Current;
          try
          {
              // The base binding runs before the field bindings, and the grid's collection is set
              // last.
              base.DataBind();
              this.BindField(this.txtCategoryID, "Text", vobjBus, "CategoryID");
              this.BindField(this.txtDescription, "Text", vobjBus, "Description");
              this.BindField(this.txtCategoryName, "Text", vobjBus, "CategoryName");
              this.BindField(this.picPicture_, "Value", vobjBus, "Picture_");
              //Loading of child collections cn force refreshing the parent business obects - if you have changes in the parent 
              //that are not reflected in the form it could be because to the order of loadings you are doing
              //at binddata or databind

              gd__Product.DataSource = vobjBus.Products;
          }
          catch (Exception ex)
          {
              Global.ErrorMsg(ex, this.GetType(), "DataBind");
          }
      }

       protected override void UpdateControlEditStatus()
       {
        // The fields are formatted first, then the child grid's edit mode is set from the form's
        // state.
        this.FormatControlEditStatus(null);
        this.SetChildGridEditMode(this.gd__Product);
       }
  
       /// <summary>
       /// Overrides the base Format method to include grid formatting
       /// Used to Format all the control of the user form according
       /// to the ICXBusinessControlManyOrder layout definitions
       /// </summary>
       public override void Format()
      {
          try
          {
              // The identifier and name use the read-only status formatter, while the description
              // and picture use the enabled status formatter.
              base.Format();
              /* The Fomrat Controller is called for the fields therefore it 
               * should be overrided in order to further format controls except 
               * the Grid holding lines */
              FormatControl(this.txtCategoryID, "CategoryID", this.lblCategoryID, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
              FormatControl(this.txtDescription, "Description", this.lblDescription, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
              FormatControl(this.txtCategoryName, "CategoryName", this.lblCategoryName, new ControlFormatterDelegate(mControlHelper.TextBoxFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.ReadOnlySupporter));
              FormatControl(this.picPicture_, "Picture_", this.lblPicture_, new ControlFormatterDelegate(mControlHelper.GeneralControlFormatter), null, new ControlStatusFormatterDelegate(mControlHelper.EnabledSupporter));
              // The tab caption comes from the Product layout's collection caption, the same one a
              // Product list grid would show.
              this.tp__Product.Text = mobjApp.GetLayout().CXObjectLays[typeof(Product).Name].ColCaptionText;
              // FormatGrid needs gd__Product.DataSource, so DataBind must already have run. A
              // failure here is caught below, and in that case LoadLayout is skipped.
              this.gd__Product.FormatGrid();
              this.LoadLayout();
          }
          catch (Exception ex)
          {
              Global.ErrorMsg(ex, this.GetType(), "Format");
          }
      }

        private void tabGrid_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // The edit status is refreshed so that it follows the grid on the newly selected tab.
            this.UpdateEditStatus();
        }

        protected override IGrid  SelectedIGrid
        {
            get
            {
                // Assumes each tab page holds its grid as its first control.
                return (IGrid)tabGrid.TabPages[tabGrid.SelectedIndex].Controls[0];
            }
        }
        protected override void LoadChildrenData(bool blnReset)
        {
            ((CategoryBase_)(Category)this.Current).LoadProducts(blnReset);
        }

        /// <summary>
        /// The LoadChildrenData method is called while the form is showing
        /// Should be overriden in order to load children (does not load set of records twice)
        /// For Master-Detail, make sure you load children only if the parent (CURRENT) 's children are not loaded
        /// </summary>
        /// <param name="e"></param>
        private void frmCategory_OnCurrent(object sender, System.EventArgs e)
        {
            LoadChildrenData(false);
        }

      //cxTemplate Overrode base to return null
      public override object ReportViewer
      {
        get {return null;}
      }

      private void FormOnError(System.Object sender, VelreLor.Windows.Forms.FormExceptionEventArgs e)
      {
          VelreLor.Windows.Forms.FormExceptionEventArgs cxEventArgs = ((VelreLor.Windows.Forms.FormExceptionEventArgs)(e));
          // Form errors are routed to the same Global.ErrorMsg reporting that DataBind and Format
          // use.
          Global.ErrorMsg(cxEventArgs.Exception, cxEventArgs.ClassType, cxEventArgs.Routine);
      }

    }
}
