/*
 * Holds one row of the Categories table. Each field and property carries attributes that tie it to
 * a column, a size and a caption key. The getters return a default when IsReadOK fails, and the
 * setters silently ignore writes when IsWriteOK fails. A setter that changes a value runs that
 * property's rules and marks it dirty, unless mblnIgnoreCheckRules is set. The static methods send
 * Criteria keyed on "CategoryID" through the CSLA DataPortal, and LoadProducts fills the Products
 * child collection lazily.
 */
using System;
using System.Drawing;
using System.Resources;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using CSLA;
using static CSLA.BrokenRules;
using System.ComponentModel;

namespace NorthWind.BusinessObject
{
    [CXDBTableAttribute(TableName = "Categories", SelectFromClause = "Categories ")]
    [Serializable]
    public abstract class CategoryBase_ : BusinessBaseDerived
    {
        [CXPropertyVarAttribute(PropertyName = "CategoryID")]
        protected int mlngCategoryID; /* Field in Categories */

        [CXPropertyVarAttribute(PropertyName = "Description")]
        protected string mstrDescription = "";

        [CXPropertyVarAttribute(PropertyName = "CategoryName")]
        protected string mstrCategoryName = "";

        [CXPropertyVarAttribute(PropertyName = "Picture_")]
        protected byte[] mbytPicture_;

        [CXPropertyVarAttribute(PropertyName = "CategoryIDOLD___")]
        protected int mlngCategoryIDOLD___;

        [CXPropertyVarAttribute(PropertyName = "Products")]
        protected Products mcolProducts;
        /// <summary>
        /// Lets LoadProducts load the children once, until a reset is requested.
        /// </summary>
        protected bool mblnProductsIsLoaded;

        // ********** Constructors And Initialization ******** 

        protected CategoryBase_() // constructor
        {
            // A brand-new category therefore starts with an empty, non-null Products collection
            // whose parent pointers are already set.
            mcolProducts = ProductsBase_.newProducts();
            SetParentPointerForChildren();
        }

        // ********** Properties  ********************************

        [BusinessPropertyAttribute("ID_cap_Category_CategoryID")]
        [CXDBFieldAttribute(DBFieldName = "CategoryID", DataType = ADODB.DataTypeEnum.adInteger, Size = 4, Flags = CXDBFieldFlags.PrimaryKey | CXDBFieldFlags.Identity)]
        public virtual int CategoryID { get { if (IsReadOK("CategoryID")) { return mlngCategoryID; } else { return 0; } } }


        // mstrDescription
        [BusinessPropertyAttribute("ID_cap_Category_Description")]
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Description", DataType = ADODB.DataTypeEnum.adLongVarWChar, Size = 536870910)]
        public virtual string Description { get {if (IsReadOK("Description")){return mstrDescription;} else {return string.Empty;}} set { if (!IsWriteOK("Description")){return;} if (!Object.Equals(mstrDescription, value)) { mstrDescription = value; if (!mblnIgnoreCheckRules) { BrokenRules.CheckRules("Description"); MarkDirty("Description");}}}}
        // mstrCategoryName
        [BusinessPropertyAttribute("ID_cap_Category_CategoryName")]
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "CategoryName", DataType = ADODB.DataTypeEnum.adVarWChar, Size = 15)]
        [CXRuleAttribute("rlCategoryName")]
        public virtual string CategoryName { get {if (IsReadOK("CategoryName")){return mstrCategoryName;} else {return string.Empty;}} set { if (!IsWriteOK("CategoryName")){return;} if (!Object.Equals(mstrCategoryName, value)) { mstrCategoryName = value; if (!mblnIgnoreCheckRules) { BrokenRules.CheckRules("CategoryName"); MarkDirty("CategoryName");}}}}

        
        // mbytPicture_
        [CXDBFieldAttribute(DBFieldName = "Picture", DataType = ADODB.DataTypeEnum.adLongVarBinary, Size = 1073741823)]
        [Browsable(false)]
        public virtual byte[] Picture_ {
            get{if (IsReadOK("Picture_")) { return mbytPicture_; } else { return null; }}
            // Object.Equals compares array references here, so assigning a different array with
            // identical bytes still counts as a change.
            set	{ if (!IsWriteOK("Picture_")) { return; } if (!Object.Equals(mbytPicture_, value)) { mbytPicture_ = value; if (!mblnIgnoreCheckRules) { BrokenRules.CheckRules("Picture_"); MarkDirty("Picture_"); } } }
        }
        
        [BusinessPropertyAttribute("ID_cap_Category_Picture")]
        public virtual Image Picture_Image
        {
            // Reading is checked under the "Picture_" key, so this property and Picture_ share one
            // permission, and the bytes go through ByteArrayToImage on every get.
            get {if (IsReadOK("Picture_")) {return ByteArrayToImage(mbytPicture_);} else {return null;}}
            set
            {
                if (!IsWriteOK("Picture_")) {return;}
                // There is no equality check, so every permitted assignment converts the image and
                // marks Picture_ dirty.
                mbytPicture_ = ImageToByteArray(value);
                if (!mblnIgnoreCheckRules) { BrokenRules.CheckRules("Picture_");}
                // Unlike the other setters, this runs even when mblnIgnoreCheckRules is set.
                MarkDirty("Picture_");
            }
        }

        /// <summary>
        /// The setter re-runs SetParentPointerForChildren after replacing the collection, as the
        /// constructor does.
        /// </summary>
        [BusinessPropertyAttribute("ID_cap_Products")]
        [CXChildTypeAttribute(typeof(Product))]
        [CXLinkPropertyAttribute("CategoryID", "CategoryID")]
        public virtual Products Products	{ get{ return mcolProducts; } set{ mcolProducts = value; SetParentPointerForChildren();} }


        public override System.Type BusinessCollectionType { get { return typeof(Categories); } }

        // ********** Static Methods  ********************************

        public static Category Fetch(int vCategoryID, int nLevel)
        {
            return (Category)CSLA.DataPortal.Fetch(new Criteria(typeof(Category), nLevel, "CategoryID", vCategoryID));
        }

        public static Category Load(int vCategoryID, int nLevel)
        {
            // Load builds the same Criteria as Fetch (type, level, key name, key value), so the
            // two are interchangeable.
            return (Category)CSLA.DataPortal.Fetch(new Criteria(typeof(Category), nLevel, "CategoryID", vCategoryID));
        }

        public static Categories LoadList(VelreLor.BusinessObject.Filters.CXFilters _Filters, int nLevel)
        {
            return CategoriesBase_.Fetch(_Filters, nLevel);
        }

        public static Categories LoadListFromObj(Category obj, int nLevel)
        {
            return CategoriesBase_.Fetch(obj, nLevel);
        }


        public static void Delete(int vCategoryID, int nLevel)
        {
            CSLA.DataPortal.Delete(new Criteria(typeof(Category), nLevel, "CategoryID", vCategoryID));
        }

        public static Category newCategory()
        {
            // Creation is requested at level 0 with an empty key array, because a new object has
            // no CategoryID yet.
            return (Category)CSLA.DataPortal.Create(new Criteria(typeof(Category), 0, new object[0]));
        }


        // ---------- LoadListByWhereSQL ----------------------

        public static Categories LoadListByWhereSQL(string strWhereClause, int nLevel)
        {
            return CategoriesBase_.Fetch(strWhereClause, nLevel);
        }

        // ********** Validation  ********************************

        protected override void AddBusinessRules()
        {
            // Base rules are added first, then the target object is set before this class adds its
            // own rules.
            base.AddBusinessRules();
            BrokenRules.SetTargetObject(this);
            // These length limits match the Size values in the CXDBFieldAttribute entries
            // (536870910 and 15), so edits to a column size must change both places.
            BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Description", new MaxLengthArgs("Description", 536870910));
            BrokenRules.AddRule(new RuleHandler(ValidationRules.rlCategoryName), "CategoryName", new RuleArgs("CategoryName"));
            BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "CategoryName", new MaxLengthArgs("CategoryName", 15));
            // Running every rule once here means a fresh object starts with its broken rules
            // already recorded, unless rule checking is suppressed.
            if (!mblnIgnoreCheckRules) { BrokenRules.CheckRules(); }
        }

        /// <summary>
        /// Caption keys such as "ID_cap_Category_CategoryName" are looked up through this resource
        /// manager.
        /// </summary>
        protected override ResourceManager StringResourceManager { get { return LibResourceManager.gResourceManager; } }

        // Permits specifying a different derivation of BusinessPropertyDescriptor
        protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(PropertyDescriptor oProp)
        {
            return new BusinessPropertyDescriptor(oProp);
        }



        // ---------- CategoryIDOLD___ ---------------------

        protected virtual int CategoryIDOLD___ { get { return mlngCategoryIDOLD___; } set { mlngCategoryIDOLD___ = value; } }

        // ---------- ProductsIsLoaded ---------------------

        public virtual void LoadProducts(bool blnReset)
        {
            // A new category has no stored products, so nothing is loaded for it.
            if (!IsNew)
            {
                if (!ProductsIsLoaded || blnReset)
                {
                    // The collection is replaced before loading, so a reset never appends to the
                    // old items, and assigning through the property resets the parent pointers.
                    Products = ProductsBase_.newProducts();
                    LoadRelatedChildren(typeof(Products).Name, 0);
                    // The flag is set only after LoadRelatedChildren returns, so a failed load is
                    // retried on the next call.
                    ProductsIsLoaded = true;
                }
            }
        }

        protected virtual bool ProductsIsLoaded { get { return mblnProductsIsLoaded; } set { mblnProductsIsLoaded = value; } }

    }
}
