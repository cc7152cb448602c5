/*
 * Defines the customer business object: each field has a protected string, and a public property
 * maps it to a column of the Customers table through attributes. Every property getter returns
 * String.Empty when IsReadOK refuses the property. Every setter ignores writes that IsWriteOK
 * refuses and skips values equal to the current one. Otherwise the setter stores the value and,
 * unless mblnIgnoreCheckRules is set, rechecks that property's rules and marks it dirty. Static
 * methods wrap a CustomerID and a level in a Criteria for DataPortal to create, fetch or delete
 * one customer, and pass list queries to CustomersBase_.Fetch. AddBusinessRules registers one
 * max-length rule per property, each mirroring the Size in its column attribute.
 */
using System;
using System.ComponentModel;
using System.Resources;


using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using VelreLor.BusinessObject.Filters;
using CSLA;


namespace NorthWind.BusinessObject
{
    /// <summary>
    /// Title: CustomerBase_
    /// Description: Abstract Class - customer's details
    /// </summary>
    [Serializable()]
    [CXDBTableAttribute(TableName = "Customers", SelectFromClause = "Customers ")]
    public abstract class CustomerBase_ : BusinessBaseDerived
    {
        #region Variables Declaration

        /// <summary>
        /// Unlike the other backing fields this one has no initializer, so it starts as null; the
        /// only member shown that uses it is the protected CustomerIDOLD___ property.
        /// </summary>
        [CXPropertyVarAttribute(PropertyName = "CustomerIDOLD___")]
        protected string mstrCustomerIDOLD___;

        /// <summary>
        /// The backing fields from here on start as an empty string, the same value the getters
        /// return when reading is refused. A new object therefore shows no null for these
        /// properties unless a setter later stores one: object.Equals("", null) is false, so null
        /// is accepted and kept.
        /// </summary>
        [CXPropertyVarAttribute(PropertyName = "Address")]
        protected string mstrAddress = "";

        [CXPropertyVarAttribute(PropertyName = "City")]
        protected string mstrCity = "";

        [CXPropertyVarAttribute(PropertyName = "CompanyName")]
        protected string mstrCompanyName = "";

        [CXPropertyVarAttribute(PropertyName = "ContactName")]
        protected string mstrContactName = "";

        [CXPropertyVarAttribute(PropertyName = "ContactTitle")]
        protected string mstrContactTitle = "";

        [CXPropertyVarAttribute(PropertyName = "Country")]
        protected string mstrCountry = "";

        /// <summary>
        /// Backing field of the primary key property CustomerID, the value the static Fetch, Load
        /// and Delete methods search by.
        /// </summary>
        [CXPropertyVarAttribute(PropertyName = "CustomerID")]
        protected string mstrCustomerID = "";

        [CXPropertyVarAttribute(PropertyName = "Fax")]
        protected string mstrFax = "";

        [CXPropertyVarAttribute(PropertyName = "Phone")]
        protected string mstrPhone = "";

        [CXPropertyVarAttribute(PropertyName = "PostalCode")]
        protected string mstrPostalCode = "";

        [CXPropertyVarAttribute(PropertyName = "Region")]
        protected string mstrRegion = "";

        [CXPropertyVarAttribute(PropertyName = "Phone2")]
        protected string mstrPhone2 = "";

        [CXPropertyVarAttribute(PropertyName = "Fax2")]
        protected string mstrFax2 = "";

        [CXPropertyVarAttribute(PropertyName = "CellPhone")]
        protected string mstrCellPhone = "";

        [CXPropertyVarAttribute(PropertyName = "CellPhone2")]
        protected string mstrCellPhone2 = "";


        #endregion Variables Declaration

        #region Constructor

        /// <summary>
        /// Protected, so only derived types such as Customer can call it.
        /// SetParentPointerForChildren runs on every construction, before any data portal call
        /// fills the fields.
        /// </summary>
        protected CustomerBase_()
        {
            this.SetParentPointerForChildren();
        }

        #endregion Constructor

        #region Properties Declaration

        /// <summary>
        /// A plain pass-through, unlike the public properties: no read or write permission check,
        /// no rule check and no dirty marking.
        /// </summary>
        protected virtual string CustomerIDOLD___
        {
            get { return this.mstrCustomerIDOLD___; }
            set { this.mstrCustomerIDOLD___ = value; }
        }

        /// <summary>
        /// Size 60 here matches the 60-character limit registered for Address in AddBusinessRules;
        /// keep the two equal when changing either.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Address", DataType = 202, Size = 60)]
        [BusinessPropertyAttribute("ID_cap_Customer_Address")]
        public virtual string Address
        {
            // An empty result from this getter does not prove the field is empty, since a refused
            // read also yields String.Empty.
            get
            {
                if (this.IsReadOK("Address"))
                    return this.mstrAddress;
                return String.Empty;
            }

            set
            {
                // A refused write returns silently, with no error and no change, so callers cannot
                // tell it from a successful assignment.
                if (!this.IsWriteOK("Address"))
                    return;

                // object.Equals compares string contents. Setting Address to "Main St" twice
                // validates and marks dirty only the first time; the second call changes nothing.
                if (object.Equals(this.mstrAddress, value) == false)
                {
                    this.mstrAddress = value;

                    // With mblnIgnoreCheckRules set, the new value is still stored but is neither
                    // validated nor marked dirty, so the object's dirty state does not record this
                    // change.
                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("Address");

                        this.MarkDirty("Address");
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern as Address, with a 15-character column size that matches its max-length
        /// rule.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "City", DataType = 202, Size = 15)]
        [BusinessPropertyAttribute("ID_cap_Customer_City")]
        public virtual string City
        {
            get
            {
                if (this.IsReadOK("City"))
                    return this.mstrCity;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("City"))
                    return;

                if (object.Equals(this.mstrCity, value) == false)
                {
                    this.mstrCity = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("City");

                        this.MarkDirty("City");
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern; the 40-character size matches the CompanyName rule in AddBusinessRules.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "CompanyName", DataType = 202, Size = 40)]
        [BusinessPropertyAttribute("ID_cap_Customer_CompanyName")]
        public virtual string CompanyName
        {
            get
            {
                if (this.IsReadOK("CompanyName"))
                    return this.mstrCompanyName;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("CompanyName"))
                    return;

                if (object.Equals(this.mstrCompanyName, value) == false)
                {
                    this.mstrCompanyName = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("CompanyName");

                        this.MarkDirty("CompanyName");
                    }
                }
            }
        }

        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "ContactName", DataType = 202, Size = 30)]
        [BusinessPropertyAttribute("ID_cap_Customer_ContactName")]
        public virtual string ContactName
        {
            get
            {
                if (this.IsReadOK("ContactName"))
                    return this.mstrContactName;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("ContactName"))
                    return;

                if (object.Equals(this.mstrContactName, value) == false)
                {
                    this.mstrContactName = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("ContactName");

                        this.MarkDirty("ContactName");
                    }
                }
            }
        }

        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "ContactTitle", DataType = 202, Size = 30)]
        [BusinessPropertyAttribute("ID_cap_Customer_ContactTitle")]
        public virtual string ContactTitle
        {
            get
            {
                if (this.IsReadOK("ContactTitle"))
                    return this.mstrContactTitle;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("ContactTitle"))
                    return;

                if (object.Equals(this.mstrContactTitle, value) == false)
                {
                    this.mstrContactTitle = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("ContactTitle");

                        this.MarkDirty("ContactTitle");
                    }
                }
            }
        }

        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Country", DataType = 202, Size = 15)]
        [BusinessPropertyAttribute("ID_cap_Customer_Country")]
        public virtual string Country
        {
            get
            {
                if (this.IsReadOK("Country"))
                    return this.mstrCountry;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("Country"))
                    return;

                if (object.Equals(this.mstrCountry, value) == false)
                {
                    this.mstrCountry = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("Country");

                        this.MarkDirty("Country");
                    }
                }
            }
        }

        /// <summary>
        /// CustomerID is the table's primary key, flagged PrimaryKey in the column attribute, and
        /// its size of 5 matches the rule limit of 5. Its setter follows the same dirty and rule
        /// path as the other fields.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "CustomerID", DataType = 202, Size = 5, Flags = CXDBFieldFlags.PrimaryKey)]
        [BusinessPropertyAttribute("ID_cap_Customer_CustomerID")]
        public virtual string CustomerID
        {
            get
            {
                if (this.IsReadOK("CustomerID"))
                    return this.mstrCustomerID;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("CustomerID"))
                    return;

                if (object.Equals(this.mstrCustomerID, value) == false)
                {
                    this.mstrCustomerID = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("CustomerID");

                        this.MarkDirty("CustomerID");
                    }
                }
            }
        }

        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Fax", DataType = 202, Size = 24)]
        [BusinessPropertyAttribute("ID_cap_Customer_Fax")]
        public virtual string Fax
        {
            get
            {
                if (this.IsReadOK("Fax"))
                    return this.mstrFax;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("Fax"))
                    return;

                if (object.Equals(this.mstrFax, value) == false)
                {
                    this.mstrFax = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("Fax");

                        this.MarkDirty("Fax");
                    }
                }
            }
        }

        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Phone", DataType = 202, Size = 24)]
        [BusinessPropertyAttribute("ID_cap_Customer_Phone")]
        public virtual string Phone
        {
            get
            {
                if (this.IsReadOK("Phone"))
                    return this.mstrPhone;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("Phone"))
                    return;

                if (object.Equals(this.mstrPhone, value) == false)
                {
                    this.mstrPhone = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("Phone");

                        this.MarkDirty("Phone");
                    }
                }
            }
        }

        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "PostalCode", DataType = 202, Size = 10)]
        [BusinessPropertyAttribute("ID_cap_Customer_PostalCode")]
        public virtual string PostalCode
        {
            get
            {
                if (this.IsReadOK("PostalCode"))
                    return this.mstrPostalCode;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("PostalCode"))
                    return;

                if (object.Equals(this.mstrPostalCode, value) == false)
                {
                    this.mstrPostalCode = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("PostalCode");

                        this.MarkDirty("PostalCode");
                    }
                }
            }
        }

        /// <summary>
        /// Region follows the same read, write, rule and dirty pattern, with a 15-character limit.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Region", DataType = 202, Size = 15)]
        [BusinessPropertyAttribute("ID_cap_Customer_Region")]
        public virtual string Region
        {
            get
            {
                if (this.IsReadOK("Region"))
                    return this.mstrRegion;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("Region"))
                    return;

                if (object.Equals(this.mstrRegion, value) == false)
                {
                    this.mstrRegion = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("Region");

                        this.MarkDirty("Region");
                    }
                }
            }
        }

        /// <summary>
        /// The column name "Phone 2" contains a space, but rules, dirty marking and permission
        /// checks all use the property name "Phone2". Only the column attribute refers to the
        /// database name.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Phone 2", DataType = 202, Size = 24)]
        [BusinessPropertyAttribute("ID_cap_Customer_Phone2")]
        public virtual string Phone2
        {
            get
            {
                if (this.IsReadOK("Phone2"))
                    return this.mstrPhone2;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("Phone2"))
                    return;

                if (object.Equals(this.mstrPhone2, value) == false)
                {
                    this.mstrPhone2 = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("Phone2");

                        this.MarkDirty("Phone2");
                    }
                }
            }
        }

        /// <summary>
        /// As with Phone2, the column is "Fax 2" while every rule and permission call uses "Fax2".
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Fax 2", DataType = 202, Size = 24)]
        [BusinessPropertyAttribute("ID_cap_Customer_Fax2")]
        public virtual string Fax2
        {
            get
            {
                if (this.IsReadOK("Fax2"))
                    return this.mstrFax2;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("Fax2"))
                    return;

                if (object.Equals(this.mstrFax2, value) == false)
                {
                    this.mstrFax2 = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("Fax2");

                        this.MarkDirty("Fax2");
                    }
                }
            }
        }

        /// <summary>
        /// The column "Cell Phone" is spelled with a space; the property name "CellPhone" is what
        /// the rule registration and MarkDirty use.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Cell Phone", DataType = 202, Size = 24)]
        [BusinessPropertyAttribute("ID_cap_Customer_CellPhone")]
        public virtual string CellPhone
        {
            get
            {
                if (this.IsReadOK("CellPhone"))
                    return this.mstrCellPhone;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("CellPhone"))
                    return;

                if (object.Equals(this.mstrCellPhone, value) == false)
                {
                    this.mstrCellPhone = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("CellPhone");

                        this.MarkDirty("CellPhone");
                    }
                }
            }
        }

        /// <summary>
        /// The column "Cell Phone 2" differs from the property name "CellPhone2", which is the name
        /// used for rules, dirty marking and permissions.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "Cell Phone 2", DataType = 202, Size = 24)]
        [BusinessPropertyAttribute("ID_cap_Customer_CellPhone2")]
        public virtual string CellPhone2
        {
            get
            {
                if (this.IsReadOK("CellPhone2"))
                    return this.mstrCellPhone2;
                return String.Empty;
            }

            set
            {
                if (!this.IsWriteOK("CellPhone2"))
                    return;

                if (object.Equals(this.mstrCellPhone2, value) == false)
                {
                    this.mstrCellPhone2 = value;

                    if (!mblnIgnoreCheckRules)
                    {
                        this.BrokenRules.CheckRules("CellPhone2");

                        this.MarkDirty("CellPhone2");
                    }
                }
            }
        }

        #endregion Properties Declaration

        #region Methods Declaration

        /// <summary>
        /// Names Customers as the collection type for this object, pairing with the BusinessType
        /// override in CustomersBase_ that names Customer.
        /// </summary>
        public override System.Type BusinessCollectionType
        {
            get { return typeof(Customers); }
        }


        #region Criteria

        /// <param name="vCustomerID"> A string type containing the value for the CustomerID</param>
        public static Customer Fetch(string vCustomerID, int nLevel)
        {
            // Builds exactly the same Criteria as Load, so the two calls are interchangeable.
            // nLevel is passed through unchanged to the data portal.
            return (Customer)DataPortal.Fetch(new Criteria(typeof(Customer), nLevel, "CustomerID", vCustomerID));
        }

        /// <param name="vCustomerID"> A string type containing the value for the CustomerID</param>
        public static Customer Load(string vCustomerID, int nLevel)
        {
            // Identical to Fetch: a Criteria on the CustomerID field with the given level, handed
            // to DataPortal.Fetch and cast to Customer.
            return (Customer)DataPortal.Fetch(new Criteria(typeof(Customer), nLevel, "CustomerID", vCustomerID));
        }

        public static Customers LoadList(CXFilters _Filters, int nLevel)
        {
            // Delegates to CustomersBase_.Fetch, which wraps the filters in a CriteriaForFilters
            // for the data portal.
            return CustomersBase_.Fetch(_Filters, nLevel);
        }

        public static Customers LoadListFromObj(Customer obj, int nLevel)
        {
            // When obj is still new, CustomersBase_.Fetch skips the data portal and returns a list
            // holding only obj; otherwise it queries with filters built from obj.
            return CustomersBase_.Fetch(obj, nLevel);
        }

        /// <param name="vCustomerID"> A string type containing the value for the CustomerID</param>
        public static void Delete(string vCustomerID, int nLevel)
        {
            // Deletes by key through the data portal without first loading the customer into
            // memory.
            DataPortal.Delete(new Criteria(typeof(Customer), nLevel, "CustomerID", vCustomerID));
        }

        #endregion Criteria

        #region New

        public static Customer newCustomer()
        {
            // Unlike the fetch criteria, this Criteria names no key field and always uses level 0.
            return (Customer)DataPortal.Create(new Criteria(typeof(Customer), 0));
        }

        #endregion New

        #region Load From Where Clause

        public static Customers LoadListByWhereSQL(string strWhereClause, int nLevel)
        {
            // The clause text goes unchanged into a CriteriaForWhereClause.
            return CustomersBase_.Fetch(strWhereClause, nLevel);
        }

        #endregion Load From Where Clause

        #endregion Methods Declaration

        #region Business Rule Declaration


        /// <summary>
        /// The base rules are added first, and the target object is set before any rule is
        /// registered. The final CheckRules, skipped when mblnIgnoreCheckRules is set, then
        /// validates every registered rule at once.
        /// </summary>
        protected override void AddBusinessRules()
        {
            //Set Target Object
            base.AddBusinessRules();
            BrokenRules.SetTargetObject(this);


            // Max Length Rules
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Address", new MaxLengthArgs("Address", 60));
            // Each registration ties rlMaxFieldLength to the same property name that the setter
            // passes to CheckRules, with a limit equal to that column's Size. For example, a City
            // of 16 characters exceeds 15 and breaks the rule.
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "City", new MaxLengthArgs("City", 15));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "CompanyName", new MaxLengthArgs("CompanyName", 40));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ContactName", new MaxLengthArgs("ContactName", 30));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ContactTitle", new MaxLengthArgs("ContactTitle", 30));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Country", new MaxLengthArgs("Country", 15));
            // With a limit of 5, an ID such as "ABCDEF" (6 characters) is reported as a broken
            // rule rather than being rejected by the setter.
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "CustomerID", new MaxLengthArgs("CustomerID", 5));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Fax", new MaxLengthArgs("Fax", 24));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Phone", new MaxLengthArgs("Phone", 24));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "PostalCode", new MaxLengthArgs("PostalCode", 10));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Region", new MaxLengthArgs("Region", 15));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Phone2", new MaxLengthArgs("Phone2", 24));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Fax2", new MaxLengthArgs("Fax2", 24));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "CellPhone", new MaxLengthArgs("CellPhone", 24));
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "CellPhone2", new MaxLengthArgs("CellPhone2", 24));


            // Check all Rules
            if (!mblnIgnoreCheckRules)
                BrokenRules.CheckRules();

        }

        #endregion Business Rule Declaration

        #region String Resource

        protected override ResourceManager StringResourceManager
        {
            // Every instance returns the same shared gResourceManager rather than its own.
            get { return LibResourceManager.gResourceManager; }
        }

        #endregion String Resource

        #region BusinessPropertyDescriptor

        protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(PropertyDescriptor oProp)
        {
            // Wraps each incoming PropertyDescriptor in a new BusinessPropertyDescriptor on every
            // call.
            return new BusinessPropertyDescriptor(oProp);
        }

        #endregion BusinessPropertyDescriptor
    }

    /// <summary>
    /// Title: Customer
    /// Description: customer's details
    /// </summary>
    [Serializable()]
    public class Customer : CustomerBase_
    {
        /// <summary>
        /// Protected, so outside code obtains instances through the static factory methods on
        /// CustomerBase_ rather than with new.
        /// </summary>
        protected Customer()
        {
        }
    }
}
