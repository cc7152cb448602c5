/*
 * Implements a data-bound grid whose columns are built from layout settings held by the main
 * application window and whose double-click opens the selected record. FormatGrid reads the
 * business type of the grid's own collection and of the enclosing form's collection. It uses them
 * to choose a column list from the layout, then rebuilds the single table style from that list's
 * fields. Double-click and FindGridRow both depend on DataSource being a business collection, and
 * double-click also walks up to the enclosing CXWinFormBase. Row changes are passed on through
 * SelectedRowChanged.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using VelreLor.BusinessObject;
using VelreLor.Windows.Forms;
using VelreLor.Windows.Controls.DataGrid;
using VelreLor.UserInterface.Layout;
using NorthWind.BusinessObject;


namespace NorthWindUI
{
  public class DataGrid : System.Windows.Forms.DataGrid, IGrid
  {
    private System.ComponentModel.Container components = null;
    /// <summary>
    /// Taken from Global.MainForm when the grid is constructed; FormatGrid reads the layout
    /// definitions through it.
    /// </summary>
    IWindowsAppManager mobjApp = Global.MainForm;
      /// <summary>
      /// Read once per grid from the "NavigationString" app setting; FormatGrid reads its Length,
      /// so the setting is expected to be present.
      /// </summary>
      private string mstrNavigate = VelreLor.Configuration.ConfigurationSettings.AppSettings["NavigationString"];

    public DataGrid() : base()
    {
      // This call is required by the Windows.Forms Designer.
      InitializeComponent();
    }

    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if(disposing)
      {
        if(components != null) 
        {
          components.Dispose();
        }
        // Clearing DataSource detaches the grid from the bound collection before the base class
        // releases the control.
        DataSource = null;
      }
      base.Dispose(disposing);
    }

    #region Component Designer generated code
    /// <summary> 
    /// Required method for Designer support - do not modify 
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
      ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
      // 
      // grdObject
      // 
      this.Size = new System.Drawing.Size(424, 272);
      this.DoubleClick += new System.EventHandler(this.DataGrid_DoubleClick);
      ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

    }

    #endregion    
    
    [ EditorBrowsable(EditorBrowsableState.Never),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
    Browsable(false)]
    public object DataSourceEx
    {
      // The getter casts to CSLA.Core.SortableCollectionBase, so reading it throws
      // InvalidCastException unless DataSource is that type or null.
      get{return (CSLA.Core.SortableCollectionBase) DataSource;}
      set{DataSource = value;}
    }

    public System.Collections.ArrayList GridPositions {get{return null;}}
    /// <summary>
    /// Formats the fields according to the format specified in the 
    ///	properties, according to the field data type
    /// </summary>
    public void FormatGrid()
    {
      Type vobjBusinessType;
      Type vobjParentBusinessType;
      CXObjectLay vobjCXObjectLay;               
      DataGridTableStyle vobjTableStyle;
      IList vcolFields;

      BackgroundColor = SystemColors.Window;
      CaptionBackColor = SystemColors.ControlDark;
      AllowSorting = true;

      // Both the grid's DataSource and the container form's DataSource must be
      // ICXBusinessCollectionBase instances; otherwise the casts throw before any style is built.
      vobjBusinessType = ((VelreLor.BusinessObject.ICXBusinessCollectionBase)  DataSource).BusinessType;
      vobjParentBusinessType = ((VelreLor.BusinessObject.ICXBusinessCollectionBase) GetContainerForm().DataSource).BusinessType;
      vobjCXObjectLay = mobjApp.GetLayout().CXObjectLays[vobjBusinessType.Name];
      string vstrListKey;
    
       vobjTableStyle = new DataGridTableStyle();
       // Clearing first means repeated calls replace the single table style instead of adding
       // another one.
       TableStyles.Clear();
       // Equal types mean the grid shows the form's own list. Otherwise it is a child grid, and
       // the key joins both names, so a Product grid on a Category form looks up
       // "Product_Category".
       if (vobjBusinessType == vobjParentBusinessType )
       {
        if (mstrNavigate.Length==0)
        {
        vstrListKey = vobjBusinessType.Name + "_List__";
        } else
        {
        vstrListKey = mstrNavigate;
        }       
         CaptionText = vobjCXObjectLay.ColCaptionText;
         this.CaptionVisible = true;
       } 
       else 
       {
        vstrListKey = vobjBusinessType.Name + "_" + vobjParentBusinessType.Name;
        this.CaptionVisible = false;
       }


      // Colours are only set when odd/even colouring is on; otherwise the style keeps its
      // defaults.
      if (vobjCXObjectLay.UseOddEvenColor == true)
      {
        vobjTableStyle.BackColor = vobjCXObjectLay.OddColor;
        vobjTableStyle.AlternatingBackColor = vobjCXObjectLay.EvenColor;
      }

      if (Font != null)
      {
        vobjTableStyle.HeaderFont = new Font(Font,FontStyle.Bold);
      }

      // For a list data source, WinForms matches a table style by the list's type name, so this
      // name is what makes the style apply to the bound collection.
      vobjTableStyle.MappingName = DataSource.GetType().Name;
      vobjTableStyle.GridColumnStyles.Clear() ;             

      System.Windows.Forms.DataGridColumnStyle vobjColumnStyle;

      //Create columns
      vcolFields = vobjCXObjectLay.ColumnLists[vstrListKey].FieldColumns;
      // With a navigation string, each field's non-empty column set is appended and the list is
      // looked up again. For example, key "Nav" with fields whose sets are "A", "" and "B" becomes
      // "Nav:A:B".
      if (mstrNavigate.Length>0)
      {
       
       for (int i = 0; i< vcolFields.Count; i++)
       {
        CXField vobjField = (CXField)vcolFields[i];
        string vstrColumnSet = vobjField.FieldColumnSet;
        if (vstrColumnSet!=string.Empty)
        {
         vstrListKey = vstrListKey + ":" + vstrColumnSet;
        }
       }
       vcolFields = vobjCXObjectLay.ColumnLists[vstrListKey].FieldColumns;
      }
           
      foreach (VelreLor.UserInterface.Layout.CXField vobjField in vcolFields)
      {
        // The control category picks the column type; any category not tested here gets a text box
        // column.
        if (vobjField.FieldControlCategory == FieldControlCategoryEnum.CheckBox)
        {
          DataGridBoolColumn vBoolCol = new DataGridBoolColumn();
          vBoolCol.AllowNull = false;
          vobjColumnStyle = vBoolCol;
        }
        else if (vobjField.FieldControlCategory == FieldControlCategoryEnum.Date)
        {

          DataGridDateTimePickerColumn vDateCol = new DataGridDateTimePickerColumn("short date");

          vobjColumnStyle = vDateCol;
        }
        else if (vobjField.FieldControlCategory == FieldControlCategoryEnum.Time)
        {

          DataGridDateTimePickerColumn vTimeCol = new DataGridDateTimePickerColumn("short Time");

          vobjColumnStyle = vTimeCol;
        }        
        else if (vobjField.FieldControlCategory == FieldControlCategoryEnum.ComboBox)
        {
          DataGridComboBoxColumn vCol = new DataGridComboBoxColumn();
          // The lookup's filter is cleared so every row is offered. The first table column
          // supplies the stored value and the second the displayed text, so the lookup needs at
          // least two columns.
          System.Data.DataView vobjComboData = vobjField.get_FieldLookupDomain(null,CXLookupCallTypeConstants.cxlctCallDB);
          vobjComboData.RowFilter = string.Empty; 
          vCol.DataSource = vobjComboData;
          vCol.ValueMember = vobjComboData.Table.Columns[0].ColumnName;
          vCol.DisplayMember = vobjComboData.Table.Columns[1].ColumnName;
          vobjColumnStyle = vCol;
        }
        else if (vobjField.FieldControlCategory == FieldControlCategoryEnum.Image)
        {
          DataGridImageColumn vCol = new DataGridImageColumn();
          vobjColumnStyle = vCol;
        }
        else
        {
          vobjColumnStyle = new DataGridTextBoxColumn();
          if (vobjField.FieldFormat != string.Empty)
          {
            ((DataGridTextBoxColumn) vobjColumnStyle).Format = vobjField.FieldFormat;
          }
        }
        // Alignment values other than these three leave the column's default alignment.
        if (vobjField.FieldControlAlign == FieldControlAlignEnum.cxRight)
        {
          vobjColumnStyle.Alignment = HorizontalAlignment.Right;
        }
        else if (vobjField.FieldControlAlign == FieldControlAlignEnum.cxLeft)
        {
          vobjColumnStyle.Alignment = HorizontalAlignment.Left;
        }
        else if (vobjField.FieldControlAlign == FieldControlAlignEnum.cxCenter)
        {
          vobjColumnStyle.Alignment = HorizontalAlignment.Center;
        }

        vobjColumnStyle.Width = vobjField.Width;
        // In navigation mode only the header (from ReportLabelText) is set. The null text,
        // read-only flag and mapping name are set only when there is no navigation string.
        if (mstrNavigate.Length>0)
        {
         vobjColumnStyle.HeaderText =  vobjField.ReportLabelText;
        } 
        else
        {
         vobjColumnStyle.NullText = string.Empty;
         vobjColumnStyle.HeaderText = vobjField.FieldCaptionText;
         vobjColumnStyle.ReadOnly = vobjField.FieldReadOnly;
         vobjColumnStyle.MappingName = vobjField.FieldName;
        }
        vobjTableStyle.GridColumnStyles.Add(vobjColumnStyle);
      }
      TableStyles.Add(vobjTableStyle);

    }
    
    /// <summary>
    /// Removes the item under the grid's current row directly from the bound collection.
    /// </summary>
    public void DeleteObject( )
    {
      ((VelreLor.BusinessObject.BusinessCollectionBaseDerived) DataSource).RemoveAt(this.CurrentRowIndex);

    }


    /// <summary>
    /// Set grid to be deletable
    /// </summary>
    public bool Deletable 
    { 
      get
      {
        return false;
      }
      set
      {
      }
    }


    /// <summary>
    /// A failed cast throws and moves one level up. When the chain runs out, Parent is null, and
    /// casting null succeeds, so the method returns null in that case.
    /// </summary>
    private VelreLor.Windows.Forms.CXWinFormBase GetContainerForm()
    {
      //Walks up the parent chain until a CXWinFormBase is reached
      Control vobjControl = (Control)GetContainerControl();
      while (true)
      {
          try
          {
              VelreLor.Windows.Forms.CXWinFormBase vfrmForm = (VelreLor.Windows.Forms.CXWinFormBase)vobjControl;
              return vfrmForm;
          }
          catch (Exception e)
          {
              vobjControl = vobjControl.Parent;
          }
      }
    }

    /// <summary>
    /// Set grid to be editable
    /// </summary>
    public bool Editable 
    { 
      get 
      {
        return ! ReadOnly; 
      }
      // Read-only is set on the grid, on each table style and on each column so that all three
      // levels agree. This reaches only the styles present at the time of the call; a later
      // FormatGrid replaces them and takes column read-only flags from the layout again.
      set 
      {
        this.ReadOnly = ! value;
        foreach (DataGridTableStyle Style in this.TableStyles)
        {
          Style.ReadOnly = ! value;
          foreach (DataGridColumnStyle Column in Style.GridColumnStyles)
          {
            Column.ReadOnly = ! value;
          }
          
        }

      
      }
    }
    private void DataGrid_DoubleClick(object sender, System.EventArgs e)
    {
      try
      {
        VelreLor.Windows.Forms.CXWinFormBase vOrderHistoryWinForm;
        vOrderHistoryWinForm = GetContainerForm();
        // The screen position of the cursor is converted to client coordinates because HitTest
        // works in control coordinates.
        Point vobjP = PointToClient(new Point(Cursor.Position.X,Cursor.Position.Y));
        DataGrid.HitTestInfo vobjHitInfo = HitTest(vobjP.X,vobjP.Y);
        if (vobjHitInfo.Type == DataGrid.HitTestType.Cell ||vobjHitInfo.Type == DataGrid.HitTestType.RowHeader  )
        {
          // A list form edits its current record. A data form edits a child only when this grid is
          // not bound to the form's own collection, that is, only when it is a child grid.
          if (vOrderHistoryWinForm is frmObjectList)
          {
            vOrderHistoryWinForm.Edit();
          } else if (vOrderHistoryWinForm is CXDataForm && vOrderHistoryWinForm.DataSource != this.DataSource)
          {
            ((CXDataForm)vOrderHistoryWinForm).EditChild();
          }
        }
      }
      catch (Exception ex)
      {
        // Exceptions are reported through Global.ErrorMsg and not rethrown, so a failed
        // double-click never escapes the event handler.
        Global.ErrorMsg(ex,this.GetType(),"DataGrid_DoubleClick");
      }
          
    }
    public void FindGridRow(string ColName, object value)
    {
      VelreLor.BusinessObject.ICXBusinessCollectionBase vobjBusCollection = (VelreLor.BusinessObject.ICXBusinessCollectionBase) DataSource;
      // FindObject returns -1 when no item matches, and in that case the selection and scroll
      // position stay unchanged.
      int dr = vobjBusCollection.FindObject(ColName, value);
      if (dr != -1)
      {
        this.CurrentRowIndex = dr;
        this.Select(dr);
        // Calling GridVScrolled with the found index as the new value scrolls the grid so that row
        // comes into view.
        ScrollEventArgs se = new ScrollEventArgs(ScrollEventType.LargeIncrement, dr);
        GridVScrolled(this, se);
      }
    }
    #region IGrid Members

    public event VelreLor.Windows.Forms.GridRowSelectedEventHandler SelectedRowChanged;

    /// <summary>
    /// The base method is not called, so handlers of the inherited CurrentCellChanged event are not
    /// invoked from here; listeners are informed through SelectedRowChanged instead. Nothing is
    /// raised while the grid has no data source.
    /// </summary>
    protected override void OnCurrentCellChanged(EventArgs e)
    {

      if (DataSource == null)
      {
        return;
      }
      if (SelectedRowChanged != null)
      {
        SelectedRowChanged(this, new CurrentGridRowIndexEventArgs(this.CurrentRowIndex)); 
      }        
      
    }
    private bool TypeInheritsFrom(Type TypeToCheck, Type CheckAgainst)
    {
      // IsSubclassOf is false when both types are the same, so a type does not count as inheriting
      // from itself.
      return TypeToCheck.IsSubclassOf(CheckAgainst) ;
    }

	#endregion

    #region IGrid Members

    /// <summary>
    /// Explicit interface member that forwards straight to the grid's own DataSource.
    /// </summary>
    object IGrid.DataSource
    {
      get
      {
        return DataSource;
      }
      set
      {
        DataSource = value;
      }
    }

    #endregion

  }
}
