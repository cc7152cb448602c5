/*
 * Maps one row of the Suppliers table onto a serializable object whose string fields start as
 * empty strings and whose key, SupplierID, can only be read. Every public property uses the same
 * gate. A read returns the field only when IsReadOK allows it. A write stores a new, different
 * value only when IsWriteOK allows it, then runs that property's rules and marks it dirty unless
 * mblnIgnoreCheckRules is set. Static methods pass a Criteria, holding the type, a level and a key
 * pair, to the CSLA data portal to create, fetch and delete, and list loads go through
 * SuppliersBase_.Fetch.
 */
using System;

using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using System.Resources;

#region NorthWind.BusinessObject.SupplierBase_

namespace NorthWind.BusinessObject
{
    /// <summary>
    /// Abstract base holding the fields, properties, factory methods and rules. The concrete
    /// Supplier further down adds only a protected constructor, and the table attribute ties the
    /// class to the Suppliers table.
    /// </summary>
    [CXDBTableAttribute(TableName="Suppliers", SelectFromClause="Suppliers ")]
    [global::System.Serializable]
    public abstract class SupplierBase_  :BusinessBaseDerived
    {
        /// <summary>
        /// Each backing field is tagged with the name of the property it stores. The string fields
        /// start as empty strings rather than null, the same value that each property's
        /// NullValueAttribute names.
        /// </summary>
        [CXPropertyVarAttribute(PropertyName="SupplierID")]
        protected int mlngSupplierID;
        [CXPropertyVarAttribute(PropertyName="SupplierIDOLD___")]
        protected int mlngSupplierIDOLD___;
        [CXPropertyVarAttribute(PropertyName="Address")]
        protected string mstrAddress = "";
        [CXPropertyVarAttribute(PropertyName="City")]
        protected string mstrCity = "";
        [CXPropertyVarAttribute(PropertyName="CompanyName")]
        protected string mstrCompanyName = "";
        [CXPropertyVarAttribute(PropertyName="ContactName")]
        protected string mstrContactName = "";
        [CXPropertyVarAttribute(PropertyName="ContactTitle")]
        protected string mstrContactTitle = "";
        [CXPropertyVarAttribute(PropertyName="Country")]
        protected string mstrCountry = "";
        [CXPropertyVarAttribute(PropertyName="Fax")]
        protected string mstrFax = "";
        [CXPropertyVarAttribute(PropertyName="HomePage")]
        protected string mstrHomePage = "";
        [CXPropertyVarAttribute(PropertyName="Phone")]
        protected string mstrPhone = "";
        [CXPropertyVarAttribute(PropertyName="PostalCode")]
        protected string mstrPostalCode = "";
        [CXPropertyVarAttribute(PropertyName="Region")]
        protected string mstrRegion = "";



        /// <summary>
        /// SetParentPointerForChildren runs on every construction, before any property setter can
        /// be called on the new object.
        /// </summary>
        protected SupplierBase_()
        {
            SetParentPointerForChildren();
        }

        protected virtual int SupplierIDOLD___
        {
            get
            {
                return mlngSupplierIDOLD___;
            }
            set
            {
                mlngSupplierIDOLD___ = value;
            }
        }
        
        /// <summary>
        /// Get/Set Address
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="Address", DataType=202, Size=60)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_Address")]
        public virtual string Address
        {
            get
            {
                // When IsReadOK denies Address, the getter returns an empty string instead of the
                // stored value. This is the same value an unset field has, so a caller cannot tell
                // a hidden address from a blank one.
                return IsReadOK("Address") ? mstrAddress : string.Empty;
            }
            set
            {
                // A write that IsWriteOK denies is dropped silently: no exception is thrown, no
                // rule runs, and the old address stays.
                if (IsWriteOK("Address"))
                {
                    // object.Equals skips a value equal to the current one, so setting the same
                    // address again neither reruns rules nor marks the object dirty. Null is not
                    // equal to the empty default, so assigning null stores null.
                    if (!(object.Equals(mstrAddress, value)))
                    {
                        // The field is assigned before CheckRules because rules read the value
                        // back from the object by property name, as GetPropertyValue does in
                        // ValidationRules. Assigning afterwards would make the rule check the old
                        // address.
                        mstrAddress = value;
                        // With mblnIgnoreCheckRules set, the new value is still stored, but no
                        // rule runs and MarkDirty is not called.
                        if (!mblnIgnoreCheckRules)
                        {
                            // The rules are checked for this property only, before it is marked
                            // dirty. A 61-character address breaks the 60-character rule added in
                            // AddBusinessRules, yet the value is kept in mstrAddress.
                            BrokenRules.CheckRules("Address");
                            MarkDirty("Address");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set City
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="City", DataType=202, Size=15)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_City")]
        public virtual string City
        {
            get
            {
                // City is capped at 15 characters by both the field attribute's Size and its rule.
                // An unreadable City reads as an empty string.
                return IsReadOK("City") ? mstrCity : string.Empty;
            }
            set
            {
                if (IsWriteOK("City"))
                {
                    if (!(object.Equals(mstrCity, value)))
                    {
                        // A 16-character city is still stored here. Only the broken-rule check
                        // that follows records that it is too long.
                        mstrCity = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("City");
                            MarkDirty("City");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set CompanyName
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="CompanyName", DataType=202, Size=40)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_CompanyName")]
        public virtual string CompanyName
        {
            get
            {
                return IsReadOK("CompanyName") ? mstrCompanyName : string.Empty;
            }
            set
            {
                if (IsWriteOK("CompanyName"))
                {
                    // CompanyName is limited to 40 characters: a 40-character name passes its rule
                    // and a 41-character one breaks it.
                    if (!(object.Equals(mstrCompanyName, value)))
                    {
                        mstrCompanyName = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("CompanyName");
                            MarkDirty("CompanyName");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set ContactName
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="ContactName", DataType=202, Size=30)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_ContactName")]
        public virtual string ContactName
        {
            get
            {
                return IsReadOK("ContactName") ? mstrContactName : string.Empty;
            }
            set
            {
                if (IsWriteOK("ContactName"))
                {
                    if (!(object.Equals(mstrContactName, value)))
                    {
                        // ContactName and ContactTitle share a 30-character limit, each checked
                        // only against its own rule.
                        mstrContactName = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("ContactName");
                            MarkDirty("ContactName");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set ContactTitle
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="ContactTitle", DataType=202, Size=30)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_ContactTitle")]
        public virtual string ContactTitle
        {
            get
            {
                return IsReadOK("ContactTitle") ? mstrContactTitle : string.Empty;
            }
            set
            {
                if (IsWriteOK("ContactTitle"))
                {
                    if (!(object.Equals(mstrContactTitle, value)))
                    {
                        // As in the other setters, rules and dirty marking are named by the
                        // literal "ContactTitle". Renaming the property without changing these
                        // strings and the rule registration would break the link.
                        mstrContactTitle = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("ContactTitle");
                            MarkDirty("ContactTitle");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set Country
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="Country", DataType=202, Size=15)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_Country")]
        public virtual string Country
        {
            get
            {
                return IsReadOK("Country") ? mstrCountry : string.Empty;
            }
            set
            {
                if (IsWriteOK("Country"))
                {
                    if (!(object.Equals(mstrCountry, value)))
                    {
                        // Country, like City and Region, is limited to 15 characters.
                        mstrCountry = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("Country");
                            MarkDirty("Country");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set Fax
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="Fax", DataType=202, Size=24)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_Fax")]
        public virtual string Fax
        {
            get
            {
                return IsReadOK("Fax") ? mstrFax : string.Empty;
            }
            set
            {
                if (IsWriteOK("Fax"))
                {
                    if (!(object.Equals(mstrFax, value)))
                    {
                        // Fax and Phone share a 24-character limit, so a 25-character fax number
                        // breaks the Fax rule but is still stored.
                        mstrFax = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("Fax");
                            MarkDirty("Fax");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set HomePage
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="HomePage", DataType=203, Size=536870910)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_HomePage")]
        public virtual string HomePage
        {
            get
            {
                return IsReadOK("HomePage") ? mstrHomePage : string.Empty;
            }
            set
            {
                if (IsWriteOK("HomePage"))
                {
                    if (!(object.Equals(mstrHomePage, value)))
                    {
                        // HomePage has a much larger Size in its field attribute and a rule limit
                        // of 536870910, so its length rule breaks only on very long text.
                        mstrHomePage = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("HomePage");
                            MarkDirty("HomePage");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set Phone
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="Phone", DataType=202, Size=24)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_Phone")]
        public virtual string Phone
        {
            get
            {
                return IsReadOK("Phone") ? mstrPhone : string.Empty;
            }
            set
            {
                if (IsWriteOK("Phone"))
                {
                    if (!(object.Equals(mstrPhone, value)))
                    {
                        // Phone changes are checked and marked dirty under the name "Phone" only,
                        // and leave Fax's state untouched.
                        mstrPhone = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("Phone");
                            MarkDirty("Phone");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set PostalCode
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="PostalCode", DataType=202, Size=10)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_PostalCode")]
        public virtual string PostalCode
        {
            get
            {
                return IsReadOK("PostalCode") ? mstrPostalCode : string.Empty;
            }
            set
            {
                if (IsWriteOK("PostalCode"))
                {
                    if (!(object.Equals(mstrPostalCode, value)))
                    {
                        // PostalCode allows up to 10 characters: "12345-6789" passes, while one
                        // more character breaks the rule.
                        mstrPostalCode = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("PostalCode");
                            MarkDirty("PostalCode");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get/Set Region
        /// </summary><remarks>Unbound Property</remarks>
        [CXDBFieldAttribute(DBFieldName="Region", DataType=202, Size=15)]
        [NullValueAttribute("")]
        [BusinessPropertyAttribute("ID_cap_Supplier_Region")]
        public virtual string Region
        {
            get
            {
                return IsReadOK("Region") ? mstrRegion : string.Empty;
            }
            set
            {
                if (IsWriteOK("Region"))
                {
                    if (!(object.Equals(mstrRegion, value)))
                    {
                        // Region starts as an empty string, so a supplier that never sets it reads
                        // as "" rather than null while reading is allowed.
                        mstrRegion = value;
                        if (!mblnIgnoreCheckRules)
                        {
                            BrokenRules.CheckRules("Region");
                            MarkDirty("Region");
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Get SupplierID
        /// </summary>
        [CXDBFieldAttribute(DBFieldName="SupplierID", DataType=3, Size=4, Flags=(CXDBFieldFlags)58)]
        [BusinessPropertyAttribute("ID_cap_Supplier_SupplierID")]
        public virtual int SupplierID
        {
            get
            {
                // No code here assigns mlngSupplierID, and the property has no setter. When
                // IsReadOK denies it, the getter returns 0, which is also the value of a
                // never-assigned int field.
                return IsReadOK("SupplierID") ? mlngSupplierID : 0;
            }
        }
        #region Overriden properties
        /// <summary>
        /// To provide the  BusinessCollection Type
        /// </summary>
        public override Type BusinessCollectionType
        {
            // Ties the object type to its Suppliers collection. SuppliersBase_.BusinessType
            // returns typeof(Supplier), linking them in the other direction.
            get { return typeof(Suppliers); }
        }
        #endregion
        /// <summary>
        /// To Fetch BusinessObject using PrimaryKey
        /// </summary>
        public static Supplier Fetch(int vSupplierID, int nLevel)
        {
            // Builds a Criteria for Supplier holding the level and the key as a name followed by
            // its value, then casts the data portal's result to Supplier. nLevel is passed through
            // unchanged.
            return (Supplier)CSLA.DataPortal.Fetch(new VelreLor.BusinessObject.Criteria(typeof(Supplier), nLevel ,new object[] {"SupplierID", vSupplierID}));
        }
        
        /// <summary>
        /// To Fetch BusinessObject using PrimaryKey
        /// </summary>
        public static Supplier Load(int vSupplierID, int nLevel)
        {
            // Sends the same criteria as Fetch for the same key and level. SuppliersBase_.Add(int)
            // calls it with level 0.
            return (Supplier)CSLA.DataPortal.Fetch(new VelreLor.BusinessObject.Criteria(typeof(Supplier), nLevel ,new object[] {"SupplierID", vSupplierID}));
        }
        
        /// <summary>
        /// To Fetch BusinessCollection using BusinessFilters
        /// </summary>
        public static Suppliers LoadList(VelreLor.BusinessObject.Filters.CXFilters _Filters, int nLevel)
        {
            // Delegates to the collection's filter overload, which wraps the filters in a
            // CriteriaForFilters.
            return SuppliersBase_.Fetch(_Filters, nLevel);
        }
        /// <summary>
        /// To Fetch BusinessCollection using BusinessObject which can have FilterProperties
        /// </summary>
        public static Suppliers LoadListFromObj(Supplier obj, int nLevel)
        {
            // For a new obj, the result is a one-item list holding obj itself, and the data portal
            // is not called. Otherwise filters are built from obj's values.
            return SuppliersBase_.Fetch(obj, nLevel);
        }
        
        /// <summary>
        /// To Delete BusinessObject
        /// </summary>
        public static void Delete(int vSupplierID, int nLevel)
        {
            // Uses the same key criteria as Fetch and returns nothing.
            CSLA.DataPortal.Delete(new VelreLor.BusinessObject.Criteria(typeof(Supplier), nLevel ,new object[] {"SupplierID", vSupplierID}));
        }
        /// <summary>
        /// To Create New BusinessObject
        /// </summary>
        public static Supplier newSupplier()
        {
            // Passes level 0 and an empty key array, so the create criteria names only the type.
            return (Supplier)CSLA.DataPortal.Create(new VelreLor.BusinessObject.Criteria(typeof(Supplier), 0, new object[0]));
        }

        /// <summary>
        /// To Fetch BusinessCollection using SQLWhereClause
        /// </summary>
        public static Suppliers LoadListByWhereSQL(string strWhereClause, int nLevel)
        {
            // The where clause text reaches CriteriaForWhereClause unchanged, together with the
            // level.
            return SuppliersBase_.Fetch(strWhereClause, nLevel);
        }
        #region To Add Business Rules
        protected override void AddBusinessRules()
        {
            // Base rules are added first. SetTargetObject then makes this object the target the
            // rules are checked against.
            base.AddBusinessRules();
            BrokenRules.SetTargetObject(this);
            // Each limit repeats the Size from the property's field attribute, so changing a
            // column size means changing both places.
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "Address", new MaxLengthArgs("Address", 60));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "City", new MaxLengthArgs("City", 15));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "CompanyName", new MaxLengthArgs("CompanyName", 40));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "ContactName", new MaxLengthArgs("ContactName", 30));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "ContactTitle", new MaxLengthArgs("ContactTitle", 30));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "Country", new MaxLengthArgs("Country", 15));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "Fax", new MaxLengthArgs("Fax", 24));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "HomePage", new MaxLengthArgs("HomePage", 536870910));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "Phone", new MaxLengthArgs("Phone", 24));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "PostalCode", new MaxLengthArgs("PostalCode", 10));
            BrokenRules.AddRule(ValidationRulesBase.rlMaxFieldLength, "Region", new MaxLengthArgs("Region", 15));
            // After registration, all rules are checked once, unless mblnIgnoreCheckRules is set,
            // in which case none are checked here.
            if(!mblnIgnoreCheckRules)
            {
                BrokenRules.CheckRules();
            }
        }
        #endregion
        #region Overridden Framework Methods
        /// <summary>
        /// To assign ResourceManager for the Class
        /// </summary>
        protected override ResourceManager StringResourceManager
        {
            get
            {
                // Every instance shares the one resource manager held in
                // LibResourceManager.gResourceManager.
                return LibResourceManager.gResourceManager;
            }
        }
        /// <summary>
        /// Create CustomProperty Descriptors for properties
        /// </summary>

        protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(global::System.ComponentModel.PropertyDescriptor oProp)
        {
            // Each property descriptor is wrapped in a new BusinessPropertyDescriptor.
            return new BusinessPropertyDescriptor(oProp);
        }
        #endregion
    }
}
#endregion
#region Supplier
namespace NorthWind.BusinessObject
{
    /// <summary>
    /// Concrete type named in all the casts above. Its constructor is protected, so outside code
    /// gets instances through newSupplier, Fetch or Load rather than new.
    /// </summary>
    [global::System.Serializable]
    public class Supplier  :SupplierBase_    {
        protected Supplier():base()
        {
        }
    }
}
#endregion
