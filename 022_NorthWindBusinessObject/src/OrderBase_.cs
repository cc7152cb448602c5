/*
 * Holds one order's columns from the Orders table, the employee and shipper names taken from
 * joined Employees and Shippers rows, and the order lines as a child collection. Static methods
 * build a Criteria keyed on OrderID and hand it to DataPortal to create, fetch or delete an order;
 * list requests go on to OrdersBase_.Fetch. Every writable property follows one pattern: check
 * write permission, skip an unchanged value, store the field, then re-run that property's rules
 * and mark it dirty unless mblnIgnoreCheckRules is set. The EmployeeID and ShipVia setters also
 * check the new key against a lookup list or a direct query and copy the matching names into
 * read-only fields. Order lines load on demand through LoadOrderDetails, and the totals sum
 * whatever lines are held at the time.
 */
namespace NorthWind.BusinessObject
{
    using System;
    using System.ComponentModel;
    using System.Data;
    using System.Drawing.Design;
    using System.Resources;
    using VelreLor.BusinessObject;
    using VelreLor.BusinessObject.CustomAttribute;
    using VelreLor.BusinessObject.Design;
    using VelreLor.BusinessObject.Filters;
    using CSLA;
    using static CSLA.BrokenRules;

    /// <summary>
    /// SelectFromClause gives the aliases that the FirstName, LastName and ShipperName fields name.
    /// Because of the LEFT JOINs, an order with no matching employee or shipper still comes back
    /// with empty names.
    /// </summary>
    [CXDBTable(TableName="Orders", SelectFromClause="(Orders  LEFT JOIN Employees AS Employees_EmployeeID  ON Orders.EmployeeID = Employees_EmployeeID.EmployeeID) LEFT JOIN Shippers AS Shippers_ShipVia  ON Orders.ShipVia = Shippers_ShipVia.ShipperID"), Serializable]
    public abstract class OrderBase_ : BusinessBaseDerived
    {
        /// <summary>
        /// Each CXPropertyVar attribute ties its field to the property name given, and the property
        /// names match the strings used in the permission, rule and dirty calls.
        /// </summary>
        [CXPropertyVar(PropertyName="EmployeeID")]
        protected int mlngEmployeeID;
        /// <summary>
        /// FirstName and LastName have no setters; only the EmployeeID setter and loading through
        /// the joined Employees alias fill them.
        /// </summary>
        [CXPropertyVar(PropertyName="FirstName")]
        protected string mstrFirstName = "";
        [CXPropertyVar(PropertyName="LastName")]
        protected string mstrLastName = "";
        [CXPropertyVar(PropertyName="OrderDate")]
        protected SmartDate mdtmOrderDate = new SmartDate();
        [CXPropertyVar(PropertyName="RequiredDate")]
        protected SmartDate mdtmRequiredDate = new SmartDate();
        [CXPropertyVar(PropertyName="ShipCity")]
        protected string mstrShipCity = "";
        [CXPropertyVar(PropertyName="ShipName")]
        protected string mstrShipName = "";
        [CXPropertyVar(PropertyName="ShipVia")]
        protected int mlngShipVia;
        /// <summary>
        /// Read-only copy of the shipper's CompanyName, kept in step by the ShipVia setter.
        /// </summary>
        [CXPropertyVar(PropertyName="ShipperName")]
        protected string mstrShipperName = "";
        [CXPropertyVar(PropertyName="ShipRegion")]
        protected string mstrShipRegion = "";
        [CXPropertyVar(PropertyName="OrderID")]
        protected int mlngOrderID;
        [CXPropertyVar(PropertyName="CustomerID")]
        protected string mstrCustomerID = "";
        [CXPropertyVar(PropertyName="ShippedDate")]
        protected SmartDate mdtmShippedDate = new SmartDate();
        [CXPropertyVar(PropertyName="Freight")]
        protected decimal mcurFreight;
        [CXPropertyVar(PropertyName="ShipPostalCode")]
        protected string mstrShipPostalCode = "";
        [CXPropertyVar(PropertyName="ShipCountry")]
        protected string mstrShipCountry = "";
        [CXPropertyVar(PropertyName="ShipAddress")]
        protected string mstrShipAddress = "";
        [CXPropertyVar(PropertyName="OrderIDOLD___")]
        protected int mlngOrderIDOLD___;
        [CXPropertyVar(PropertyName="OrderTime")]
        protected SmartDate mdtmOrderTime = new SmartDate();
        /// <summary>
        /// Child collection of order lines; the constructor creates it empty, and LoadOrderDetails
        /// or the OrderDetails setter replaces it.
        /// </summary>
        [CXPropertyVar(PropertyName="OrderDetails")]
        protected OrderDetails mcolOrderDetails;
        /// <summary>
        /// Set by LoadOrderDetails so later calls don't reload the lines unless a reset is asked
        /// for.
        /// </summary>
        protected bool mblnOrderDetailsIsLoaded;

        /// <summary>
        /// Gives every instance an empty line collection, so the totals and OrderDetails never see
        /// null.
        /// </summary>
        protected OrderBase_()
        {
            this.mcolOrderDetails = OrderDetailsBase_.newOrderDetails();
            // FormatString applies only to mdtmOrderTime, so OrderTimeText is formatted as a time
            // while the other date fields keep their default format.
            this.mdtmOrderTime.FormatString = "Long Time";
            // Runs after mcolOrderDetails is assigned, in the same way the OrderDetails setter
            // calls it each time the collection is replaced.
            base.SetParentPointerForChildren();
        }

        /// <summary>
        /// Registers the rules, then checks them all once unless mblnIgnoreCheckRules is set. The
        /// property setters later re-check only the rules of the property they change.
        /// </summary>
        protected override void AddBusinessRules()
        {
            base.AddBusinessRules();
            base.BrokenRules.SetTargetObject(this);
            // Matches the CXRule("rlAfterToday") attribute on RequiredDate; neither of the other
            // date fields gets a rule.
            base.BrokenRules.AddRule(new RuleHandler(ValidationRules.rlAfterToday), "RequiredDate", new RuleArgs("RequiredDate"));
            // Each length limit equals the Size in that property's CXDBField attribute (ShipCity
            // 15, ShipName 40, CustomerID 5, ShipPostalCode 10, ShipCountry 15, ShipAddress 60),
            // so a change to one must be made to the other as well. ShipRegion gets no rule
            // because it has no setter.
            base.BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ShipCity", new MaxLengthArgs("ShipCity", 15));
            base.BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ShipName", new MaxLengthArgs("ShipName", 40));
            base.BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "CustomerID", new MaxLengthArgs("CustomerID", 5));
            base.BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ShipPostalCode", new MaxLengthArgs("ShipPostalCode", 10));
            base.BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ShipCountry", new MaxLengthArgs("ShipCountry", 15));
            base.BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ShipAddress", new MaxLengthArgs("ShipAddress", 60));
            // The check runs after every AddRule call, so each registered rule is covered.
            if (!this.mblnIgnoreCheckRules)
            {
                base.BrokenRules.CheckRules();
            }
        }

        /// <summary>
        /// Wraps each PropertyDescriptor the base class hands over in a BusinessPropertyDescriptor.
        /// </summary>
        protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(PropertyDescriptor oProp)
        {
            return new BusinessPropertyDescriptor(oProp);
        }

        /// <summary>
        /// Lists the values CustomerID may take. The shared LookupObject is used when one is set;
        /// otherwise a new Lookup is built for this one call. The setters call these methods only
        /// when LookupObject is set, so the new-Lookup branch serves only outside callers.
        /// </summary>
        public virtual DataView GetCustomerIDLookupList(CXLookupCallTypeConstants callType)
        {
            LookupBase oLkup;
            if (this.LookupObject == null)
            {
                oLkup = new Lookup();
            }
            else
            {
                oLkup = this.LookupObject;
            }
            // The list name and the property name are passed on to GetPropertyLookupList, together
            // with callType, which tells it why the list is wanted.
            return base.GetPropertyLookupList(oLkup, "GetCustomerList", "CustomerID", callType);
        }

        /// <summary>
        /// Same pattern as GetCustomerIDLookupList, using the Employees list whose columns the
        /// EmployeeID setter reads: the ID first, then FirstName and LastName.
        /// </summary>
        public virtual DataView GetEmployeeIDLookupList(CXLookupCallTypeConstants callType)
        {
            LookupBase oLkup;
            if (this.LookupObject == null)
            {
                oLkup = new Lookup();
            }
            else
            {
                oLkup = this.LookupObject;
            }
            return base.GetPropertyLookupList(oLkup, "Order_GetEmployeeIDEmployeesList", "EmployeeID", callType);
        }

        /// <summary>
        /// Same pattern again for the Shippers list; the ShipVia setter expects the ShipperID in
        /// the first column and a CompanyName column.
        /// </summary>
        public virtual DataView GetShipViaLookupList(CXLookupCallTypeConstants callType)
        {
            LookupBase oLkup;
            if (this.LookupObject == null)
            {
                oLkup = new Lookup();
            }
            else
            {
                oLkup = this.LookupObject;
            }
            return base.GetPropertyLookupList(oLkup, "Order_GetShipViaShippersList", "ShipVia", callType);
        }

        /// <summary>
        /// Loads the lines of a stored order only the first time it is called, or again when
        /// blnReset is true. A new order is left untouched, so lines added to it are kept.
        /// </summary>
        public virtual void LoadOrderDetails(bool blnReset)
        {
            if (!base.IsNew && (!this.OrderDetailsIsLoaded || blnReset))
            {
                // Replacing the collection through the property rather than the field also resets
                // the parent pointers, and it throws away any lines held before the reload.
                this.OrderDetails = OrderDetailsBase_.newOrderDetails();
                // The child type's name picks the related collection to fill; OrderDetails is
                // linked to this order by OrderID through its CXLinkProperty attribute.
                base.LoadRelatedChildren(typeof(OrderDetails).Name, 0);
                // Set only after loading succeeds, so a failed load is tried again on the next
                // call.
                this.OrderDetailsIsLoaded = true;
            }
        }

        /// <summary>
        /// Builds a Criteria from the Order type, the level and the key pairs, here "OrderID"
        /// followed by its value, and fetches through DataPortal. Load below does the same.
        /// </summary>
        public static Order Fetch(int vOrderID, int nLevel)
        {
            return (Order) DataPortal.Fetch(new Criteria(typeof(Order), nLevel, new object[] { "OrderID", vOrderID }));
        }

        /// <summary>
        /// Asks DataPortal to create an order with level 0 and an empty key list, because a new
        /// order has no OrderID yet.
        /// </summary>
        public static Order newOrder()
        {
            return (Order) DataPortal.Create(new Criteria(typeof(Order), 0, new object[0]));
        }

        public static Order Load(int vOrderID, int nLevel)
        {
            return (Order) DataPortal.Fetch(new Criteria(typeof(Order), nLevel, new object[] { "OrderID", vOrderID }));
        }

        /// <summary>
        /// Uses the same OrderID criteria as Fetch and returns nothing; the order is not loaded
        /// first.
        /// </summary>
        public static void Delete(int vOrderID, int nLevel)
        {
            DataPortal.Delete(new Criteria(typeof(Order), nLevel, new object[] { "OrderID", vOrderID }));
        }

        /// <summary>
        /// The three list loaders differ only in which OrdersBase_.Fetch overload they reach: a
        /// filter set, a raw WHERE clause string, or an example Order.
        /// </summary>
        public static Orders LoadList(CXFilters _Filters, int nLevel)
        {
            return OrdersBase_.Fetch(_Filters, nLevel);
        }

        public static Orders LoadListByWhereSQL(string strWhereClause, int nLevel)
        {
            return OrdersBase_.Fetch(strWhereClause, nLevel);
        }

        public static Orders LoadListFromObj(Order obj, int nLevel)
        {
            return OrdersBase_.Fetch(obj, nLevel);
        }

        protected virtual int OrderIDOLD___
        {
            get
            {
                return this.mlngOrderIDOLD___;
            }
            set
            {
                this.mlngOrderIDOLD___ = value;
            }
        }

        /// <summary>
        /// NullValue(0) pairs with the getter, which also returns 0 when read permission is denied.
        /// </summary>
        [CXDBField(DBFieldName="EmployeeID", DataType=3, Size=4), NullValue(0), BusinessProperty("ID_cap_Order_EmployeeID")]
        public virtual int EmployeeID
        {
            get
            {
                if (base.IsReadOK("EmployeeID"))
                {
                    return this.mlngEmployeeID;
                }
                return 0;
            }
            set
            {
                // object.Equals compares the boxed ints by value, so setting the current ID again
                // does nothing, and the names are not refreshed.
                if (base.IsWriteOK("EmployeeID") && !object.Equals(this.mlngEmployeeID, value))
                {
                    // The key is stored before validation, so it is kept even when no lookup match
                    // is found; only the invalid-lookup flag records the miss.
                    this.mlngEmployeeID = value;
                    bool valueIsFound = false;
                    // Without a LookupObject the list step is skipped and the code goes straight
                    // to the filter check below.
                    if (this.LookupObject != null)
                    {
                        DataView ObjDataView = this.GetEmployeeIDLookupList(CXLookupCallTypeConstants.cxLookupCallTypeConstants_ValidatingTheValue);
                        if (ObjDataView != null)
                        {
                            int rowPosition;
                            // DataView.Find searches on the sort key, so the view is sorted on its
                            // first column, the employee ID, before the search.
                            ObjDataView.Sort = ObjDataView.Table.Columns[0].ColumnName;
                            // Find returns -1 when no row has that key. Example: setting 5 where
                            // the list holds row 5 with FirstName "Anne" and a null LastName
                            // leaves mstrFirstName "Anne" and mstrLastName empty.
                            if ((rowPosition = ObjDataView.Find(this.mlngEmployeeID)) != -1)
                            {
                                if (ObjDataView[rowPosition].Row.IsNull("FirstName"))
                                {
                                    this.mstrFirstName = string.Empty;
                                }
                                else
                                {
                                    this.mstrFirstName = (string) ObjDataView[rowPosition]["FirstName"];
                                }
                                if (ObjDataView[rowPosition].Row.IsNull("LastName"))
                                {
                                    this.mstrLastName = string.Empty;
                                }
                                else
                                {
                                    this.mstrLastName = (string) ObjDataView[rowPosition]["LastName"];
                                }
                                // A list match clears the invalid flag at once, and the database
                                // is not queried.
                                valueIsFound = true;
                                base.PropertyHasInvalidLookupValue("EmployeeID", false);
                            }
                            // Clears the sort set above, so the view goes back to its unsorted
                            // order whether or not the key was found.
                            ObjDataView.Sort = string.Empty;
                        }
                    }
                    // Runs when there is no LookupObject, no list, or no match in the list.
                    if (!valueIsFound)
                    {
                        // With no lookup filter the whole Employees table is allowed, so the key
                        // is checked by a direct query. With a filter, a key missing from the
                        // filtered list is treated as invalid without querying.
                        if (this.FeedLookupFilter("EmployeeID") == string.Empty)
                        {
                            // The column order in this SELECT is what lets the code below read
                            // FirstName from index 0 and LastName from index 1.
                            DataSet ObjSqlDataSet = DatabaseHelper.SQLToDataSet("SELECT FirstName,LastName FROM Employees WHERE EmployeeID=" + this.mlngEmployeeID.ToString(), CommandType.Text);
                            // Any returned row counts as a match. Example: setting 99 with no
                            // Employees row 99 returns zero rows, marks EmployeeID invalid and
                            // empties both names.
                            valueIsFound = ObjSqlDataSet.Tables[0].Rows.Count > 0;
                            base.PropertyHasInvalidLookupValue("EmployeeID", !valueIsFound);
                            if (valueIsFound && !ObjSqlDataSet.Tables[0].Rows[0].IsNull(0))
                            {
                                this.mstrFirstName = (string) ObjSqlDataSet.Tables[0].Rows[0][0];
                            }
                            else
                            {
                                this.mstrFirstName = string.Empty;
                            }
                            if (valueIsFound && !ObjSqlDataSet.Tables[0].Rows[0].IsNull(1))
                            {
                                this.mstrLastName = (string) ObjSqlDataSet.Tables[0].Rows[0][1];
                            }
                            else
                            {
                                this.mstrLastName = string.Empty;
                            }
                        }
                        else
                        {
                            // Both names are cleared so they never show a previous employee's
                            // values next to the new, invalid key.
                            this.mstrFirstName = string.Empty;
                            this.mstrLastName = string.Empty;
                            base.PropertyHasInvalidLookupValue("EmployeeID", true);
                        }
                    }
                    // With mblnIgnoreCheckRules set, the field still changes, but neither the
                    // rules run nor the property is marked dirty.
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("EmployeeID");
                        base.MarkDirty("EmployeeID");
                    }
                }
            }
        }

        /// <summary>
        /// Filled from the joined Employees alias when loading, because the field is flagged
        /// cxCalculatedField with FieldAlias FirstName.
        /// </summary>
        [CXDBField(DBFieldName="[Employees_EmployeeID].[FirstName]", Flags=CXDBFieldFlags.cxCalculatedField, FieldAlias="FirstName")]
        public virtual string FirstName
        {
            get
            {
                return this.mstrFirstName;
            }
        }

        [CXDBField(DBFieldName="[Employees_EmployeeID].[LastName]", Flags=CXDBFieldFlags.cxCalculatedField, FieldAlias="LastName")]
        public virtual string LastName
        {
            get
            {
                return this.mstrLastName;
            }
        }

        /// <summary>
        /// Holds the date as text in a SmartDate; the OrderDate object property below is built on
        /// this property, so both share the same permission, rule and dirty handling.
        /// </summary>
        public virtual string OrderDateText
        {
            get
            {
                if (base.IsReadOK("OrderDate"))
                {
                    return this.mdtmOrderDate.Text;
                }
                return string.Empty;
            }
            set
            {
                // The compare is on the text, so assigning the same text again does not run the
                // rules or mark the property dirty.
                if (base.IsWriteOK("OrderDate") && !object.Equals(this.mdtmOrderDate.Text, value))
                {
                    this.mdtmOrderDate.Text = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("OrderDate");
                        base.MarkDirty("OrderDate");
                    }
                }
            }
        }

        /// <summary>
        /// The getter returns DBNull.Value for an empty date and otherwise the date text as a
        /// string, never a DateTime value.
        /// </summary>
        [BusinessProperty("ID_cap_Order_OrderDate"), IsDateType, CXDBField(DBFieldName="OrderDate", DataType=7, Size=8), Editor(typeof(CXSmartDateEditor), typeof(UITypeEditor))]
        public virtual object OrderDate
        {
            get
            {
                string dateText = this.OrderDateText;
                // An empty string also comes back when read permission is denied, so that case
                // also reads as DBNull.Value.
                if (dateText == string.Empty)
                {
                    return DBNull.Value;
                }
                return dateText;
            }
            set
            {
                // DBNull.Value.ToString() is the empty string, so writing back what the getter
                // returned for an empty date passes "" to OrderDateText.
                this.OrderDateText = value.ToString();
            }
        }

        public virtual string RequiredDateText
        {
            get
            {
                if (base.IsReadOK("RequiredDate"))
                {
                    return this.mdtmRequiredDate.Text;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("RequiredDate") && !object.Equals(this.mdtmRequiredDate.Text, value))
                {
                    this.mdtmRequiredDate.Text = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("RequiredDate");
                        base.MarkDirty("RequiredDate");
                    }
                }
            }
        }

        /// <summary>
        /// Same text-backed pattern as OrderDate; the rlAfterToday rule named in CXRule is
        /// re-checked each time RequiredDateText changes.
        /// </summary>
        [CXDBField(DBFieldName="RequiredDate", DataType=7, Size=8), BusinessProperty("ID_cap_Order_RequiredDate"), IsDateType, CXRule("rlAfterToday"), Editor(typeof(CXSmartDateEditor), typeof(UITypeEditor))]
        public virtual object RequiredDate
        {
            get
            {
                string dateText = this.RequiredDateText;
                if (dateText == string.Empty)
                {
                    return DBNull.Value;
                }
                return dateText;
            }
            set
            {
                this.RequiredDateText = value.ToString();
            }
        }

        /// <summary>
        /// The setter stores the value before its length rule runs, so a 16-character city is kept
        /// and only reported through BrokenRules, not cut down to 15.
        /// </summary>
        [BusinessProperty("ID_cap_Order_ShipCity"), CXDBField(DBFieldName="ShipCity", DataType=0xca, Size=15), NullValue("")]
        public virtual string ShipCity
        {
            get
            {
                if (base.IsReadOK("ShipCity"))
                {
                    return this.mstrShipCity;
                }
                return string.Empty;
            }
            set
            {
                // object.Equals compares the strings by value, so only a real change runs the
                // rules.
                if (base.IsWriteOK("ShipCity") && !object.Equals(this.mstrShipCity, value))
                {
                    this.mstrShipCity = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("ShipCity");
                        base.MarkDirty("ShipCity");
                    }
                }
            }
        }

        [BusinessProperty("ID_cap_Order_ShipName"), NullValue(""), CXDBField(DBFieldName="ShipName", DataType=0xca, Size=40)]
        public virtual string ShipName
        {
            get
            {
                if (base.IsReadOK("ShipName"))
                {
                    return this.mstrShipName;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("ShipName") && !object.Equals(this.mstrShipName, value))
                {
                    this.mstrShipName = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("ShipName");
                        base.MarkDirty("ShipName");
                    }
                }
            }
        }

        /// <summary>
        /// Same flow as EmployeeID: store the key, try the Shippers lookup list, then fall back to
        /// a direct query when no lookup filter is set.
        /// </summary>
        [BusinessProperty("ID_cap_Order_ShipVia"), CXDBField(DBFieldName="ShipVia", DataType=3, Size=4), NullValue(0)]
        public virtual int ShipVia
        {
            get
            {
                if (base.IsReadOK("ShipVia"))
                {
                    return this.mlngShipVia;
                }
                return 0;
            }
            set
            {
                if (base.IsWriteOK("ShipVia") && !object.Equals(this.mlngShipVia, value))
                {
                    this.mlngShipVia = value;
                    // Stays false unless the list or the query finds a shipper, and it decides the
                    // invalid-lookup flag.
                    bool valueIsFound = false;
                    if (this.LookupObject != null)
                    {
                        // Asks for the list for validating a value, as the EmployeeID setter does.
                        DataView ObjDataView = this.GetShipViaLookupList(CXLookupCallTypeConstants.cxLookupCallTypeConstants_ValidatingTheValue);
                        if (ObjDataView != null)
                        {
                            int rowPosition;
                            ObjDataView.Sort = ObjDataView.Table.Columns[0].ColumnName;
                            // Example: setting 3 where row 3 has CompanyName "Federal Shipping"
                            // stores that name in mstrShipperName and clears the invalid flag.
                            if ((rowPosition = ObjDataView.Find(this.mlngShipVia)) != -1)
                            {
                                if (ObjDataView[rowPosition].Row.IsNull("CompanyName"))
                                {
                                    this.mstrShipperName = string.Empty;
                                }
                                else
                                {
                                    this.mstrShipperName = (string) ObjDataView[rowPosition]["CompanyName"];
                                }
                                valueIsFound = true;
                                base.PropertyHasInvalidLookupValue("ShipVia", false);
                            }
                            ObjDataView.Sort = string.Empty;
                        }
                    }
                    if (!valueIsFound)
                    {
                        if (this.FeedLookupFilter("ShipVia") == string.Empty)
                        {
                            // Only CompanyName is selected, so index 0 below is that column.
                            DataSet ObjSqlDataSet = DatabaseHelper.SQLToDataSet("SELECT CompanyName FROM Shippers WHERE ShipperID=" + this.mlngShipVia.ToString(), CommandType.Text);
                            valueIsFound = ObjSqlDataSet.Tables[0].Rows.Count > 0;
                            base.PropertyHasInvalidLookupValue("ShipVia", !valueIsFound);
                            if (valueIsFound && !ObjSqlDataSet.Tables[0].Rows[0].IsNull(0))
                            {
                                this.mstrShipperName = (string) ObjSqlDataSet.Tables[0].Rows[0][0];
                            }
                            else
                            {
                                this.mstrShipperName = string.Empty;
                            }
                        }
                        else
                        {
                            // With a lookup filter set, a key missing from the filtered list is
                            // invalid, and the old shipper name is cleared.
                            this.mstrShipperName = string.Empty;
                            base.PropertyHasInvalidLookupValue("ShipVia", true);
                        }
                    }
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("ShipVia");
                        base.MarkDirty("ShipVia");
                    }
                }
            }
        }

        /// <summary>
        /// Read-only value that comes from the INNER JOIN alias Shippers_ShipVia when loading, or
        /// from the ShipVia setter.
        /// </summary>
        [CXDBField(DBFieldName="[Shippers_ShipVia].[CompanyName]", Flags=CXDBFieldFlags.cxCalculatedField, FieldAlias="ShipperName")]
        public virtual string ShipperName
        {
            get
            {
                return this.mstrShipperName;
            }
        }

        /// <summary>
        /// Has no setter, so code outside this class can only read it, and no length rule is
        /// registered for it.
        /// </summary>
        [CXDBField(DBFieldName="ShipRegion", DataType=0xca, Size=15), BusinessProperty("ID_cap_Order_ShipRegion"), NullValue("")]
        public virtual string ShipRegion
        {
            get
            {
                if (base.IsReadOK("ShipRegion"))
                {
                    return this.mstrShipRegion;
                }
                return string.Empty;
            }
        }

        /// <summary>
        /// The flags mark the key as read-only, and no setter exists; the value reaches mlngOrderID
        /// only from inside this class or the framework.
        /// </summary>
        [CXDBField(DBFieldName="OrderID", DataType=3, Size=4, Flags=CXDBFieldFlags.PrimaryKey | CXDBFieldFlags.Identity | CXDBFieldFlags.READONLY), BusinessProperty("ID_cap_Order_OrderID")]
        public virtual int OrderID
        {
            get
            {
                if (base.IsReadOK("OrderID"))
                {
                    return this.mlngOrderID;
                }
                return 0;
            }
        }

        /// <summary>
        /// The CustomerID setter only checks the lookup list and has no database fallback and no
        /// name fields to fill.
        /// </summary>
        [NullValue(""), CXDBField(DBFieldName="CustomerID", DataType=0xca, Size=5), BusinessProperty("ID_cap_Order_CustomerID")]
        public virtual string CustomerID
        {
            get
            {
                if (base.IsReadOK("CustomerID"))
                {
                    return this.mstrCustomerID;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("CustomerID") && !object.Equals(this.mstrCustomerID, value))
                {
                    this.mstrCustomerID = value;
                    bool valueIsFound = false;
                    // When LookupObject is null this block is skipped and valueIsFound stays
                    // false, so any CustomerID set then is flagged as invalid.
                    if (this.LookupObject != null)
                    {
                        DataView ObjDataView = this.GetCustomerIDLookupList(CXLookupCallTypeConstants.cxLookupCallTypeConstants_ValidatingTheValue);
                        if (ObjDataView != null)
                        {
                            int rowPosition;
                            ObjDataView.Sort = ObjDataView.Table.Columns[0].ColumnName;
                            // Find matches the key exactly on the sorted first column; the
                            // five-character length rule is checked separately by CheckRules
                            // below.
                            if ((rowPosition = ObjDataView.Find(this.mstrCustomerID)) != -1)
                            {
                                valueIsFound = true;
                                base.PropertyHasInvalidLookupValue("CustomerID", false);
                            }
                            ObjDataView.Sort = string.Empty;
                        }
                    }
                    // Also reached when the list is null or the key is not in it; both cases mark
                    // the value invalid while keeping it in the field.
                    if (!valueIsFound)
                    {
                        base.PropertyHasInvalidLookupValue("CustomerID", true);
                    }
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("CustomerID");
                        base.MarkDirty("CustomerID");
                    }
                }
            }
        }

        /// <summary>
        /// Same text-backed date pattern as OrderDateText, without a rule of its own.
        /// </summary>
        public virtual string ShippedDateText
        {
            get
            {
                if (base.IsReadOK("ShippedDate"))
                {
                    return this.mdtmShippedDate.Text;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("ShippedDate") && !object.Equals(this.mdtmShippedDate.Text, value))
                {
                    this.mdtmShippedDate.Text = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("ShippedDate");
                        base.MarkDirty("ShippedDate");
                    }
                }
            }
        }

        /// <summary>
        /// The getter returns DBNull.Value when ShippedDateText is empty, for example for an order
        /// not yet shipped or when read permission is denied.
        /// </summary>
        [CXDBField(DBFieldName="ShippedDate", DataType=7, Size=8), BusinessProperty("ID_cap_Order_ShippedDate"), IsDateType, Editor(typeof(CXSmartDateEditor), typeof(UITypeEditor))]
        public virtual object ShippedDate
        {
            get
            {
                string dateText = this.ShippedDateText;
                if (dateText == string.Empty)
                {
                    return DBNull.Value;
                }
                return dateText;
            }
            set
            {
                this.ShippedDateText = value.ToString();
            }
        }

        /// <summary>
        /// A denied read returns 0, the same value as NullValue(0), so a caller can't tell a hidden
        /// freight from a zero one.
        /// </summary>
        [NullValue(0), BusinessProperty("ID_cap_Order_Freight"), CXDBField(DBFieldName="Freight", DataType=6, Size=8)]
        public virtual decimal Freight
        {
            get
            {
                if (base.IsReadOK("Freight"))
                {
                    return this.mcurFreight;
                }
                return 0M;
            }
            set
            {
                // Decimal equality compares by value, so 10.0 and 10.00 count as the same and
                // don't mark the field dirty.
                if (base.IsWriteOK("Freight") && !object.Equals(this.mcurFreight, value))
                {
                    this.mcurFreight = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("Freight");
                        base.MarkDirty("Freight");
                    }
                }
            }
        }

        /// <summary>
        /// Setter pattern as for ShipCity, with a 10-character limit checked after the value is
        /// stored.
        /// </summary>
        [CXDBField(DBFieldName="ShipPostalCode", DataType=0xca, Size=10), BusinessProperty("ID_cap_Order_ShipPostalCode"), NullValue("")]
        public virtual string ShipPostalCode
        {
            get
            {
                if (base.IsReadOK("ShipPostalCode"))
                {
                    return this.mstrShipPostalCode;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("ShipPostalCode") && !object.Equals(this.mstrShipPostalCode, value))
                {
                    this.mstrShipPostalCode = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("ShipPostalCode");
                        base.MarkDirty("ShipPostalCode");
                    }
                }
            }
        }

        /// <summary>
        /// Setter pattern as for ShipCity, with a 15-character limit.
        /// </summary>
        [CXDBField(DBFieldName="ShipCountry", DataType=0xca, Size=15), NullValue(""), BusinessProperty("ID_cap_Order_ShipCountry")]
        public virtual string ShipCountry
        {
            get
            {
                if (base.IsReadOK("ShipCountry"))
                {
                    return this.mstrShipCountry;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("ShipCountry") && !object.Equals(this.mstrShipCountry, value))
                {
                    this.mstrShipCountry = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("ShipCountry");
                        base.MarkDirty("ShipCountry");
                    }
                }
            }
        }

        /// <summary>
        /// Setter pattern as for ShipCity, with a 60-character limit.
        /// </summary>
        [CXDBField(DBFieldName="ShipAddress", DataType=0xca, Size=60), NullValue(""), BusinessProperty("ID_cap_Order_ShipAddress")]
        public virtual string ShipAddress
        {
            get
            {
                if (base.IsReadOK("ShipAddress"))
                {
                    return this.mstrShipAddress;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("ShipAddress") && !object.Equals(this.mstrShipAddress, value))
                {
                    this.mstrShipAddress = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("ShipAddress");
                        base.MarkDirty("ShipAddress");
                    }
                }
            }
        }

        /// <summary>
        /// Text comes from mdtmOrderTime, whose FormatString the constructor sets to "Long Time".
        /// </summary>
        public virtual string OrderTimeText
        {
            get
            {
                if (base.IsReadOK("OrderTime"))
                {
                    return this.mdtmOrderTime.Text;
                }
                return string.Empty;
            }
            set
            {
                if (base.IsWriteOK("OrderTime") && !object.Equals(this.mdtmOrderTime.Text, value))
                {
                    this.mdtmOrderTime.Text = value;
                    if (!this.mblnIgnoreCheckRules)
                    {
                        base.BrokenRules.CheckRules("OrderTime");
                        base.MarkDirty("OrderTime");
                    }
                }
            }
        }

        /// <summary>
        /// Same object wrapper as OrderDate: DBNull.Value for empty text, otherwise the text;
        /// setting passes value.ToString() to OrderTimeText.
        /// </summary>
        [Editor(typeof(CXSmartDateEditor), typeof(UITypeEditor)), IsDateType, CXDBField(DBFieldName="OrderTime", DataType=7, Size=8), BusinessProperty("ID_cap_Order_OrderTime")]
        public virtual object OrderTime
        {
            get
            {
                string dateText = this.OrderTimeText;
                if (dateText == string.Empty)
                {
                    return DBNull.Value;
                }
                return dateText;
            }
            set
            {
                this.OrderTimeText = value.ToString();
            }
        }

        public virtual decimal GrossTotal
        {
            get
            {
                decimal oProp = 0M;
                // Recomputed on every read; nothing is cached, so added or removed lines show up
                // at once.
                foreach (OrderDetail ObjOrderDetail in this.OrderDetails)
                {
                    oProp += ObjOrderDetail.UnitPrice * ObjOrderDetail.Quantity;
                }
                return oProp;
            }
        }

        /// <summary>
        /// Sums each line's gross amount times its discount fraction, line by line.
        /// </summary>
        public virtual decimal DiscountTotal
        {
            get
            {
                decimal oProp = 0M;
                foreach (OrderDetail ObjOrderDetail in this.OrderDetails)
                {
                    // Discount goes through float and then decimal before the multiply. Example: a
                    // 10 × 3 line with a discount of 0.25 adds 7.5; a line with no discount adds
                    // 0.
                    oProp += (ObjOrderDetail.UnitPrice * ObjOrderDetail.Quantity) * ((decimal) ((float) ObjOrderDetail.Discount));
                }
                return oProp;
            }
        }

        /// <summary>
        /// Net amount from the two sums above. Example: gross 40 less discount 7.5 gives 32.5.
        /// </summary>
        public virtual decimal Total
        {
            get
            {
                return (this.GrossTotal - this.DiscountTotal);
            }
        }

        /// <summary>
        /// CXLinkProperty joins each line's OrderID to this order's OrderID, and CXChildType names
        /// OrderDetail as the item type.
        /// </summary>
        [CXLinkProperty("OrderID", "OrderID"), BusinessProperty("ID_cap_OrderDetails"), CXChildType(typeof(OrderDetail))]
        public virtual OrderDetails OrderDetails
        {
            get
            {
                return this.mcolOrderDetails;
            }
            set
            {
                // The setter doesn't mark the order dirty or change OrderDetailsIsLoaded, so a
                // caller that replaces the collection decides whether LoadOrderDetails may still
                // reload it.
                this.mcolOrderDetails = value;
                base.SetParentPointerForChildren();
            }
        }

        /// <summary>
        /// Read and written only by LoadOrderDetails in this class; a subclass may override it to
        /// change when lines are reloaded.
        /// </summary>
        protected virtual bool OrderDetailsIsLoaded
        {
            get
            {
                return this.mblnOrderDetailsIsLoaded;
            }
            set
            {
                this.mblnOrderDetailsIsLoaded = value;
            }
        }

        /// <summary>
        /// Tells the base class that lists of these objects are Orders collections, the type the
        /// LoadList methods return.
        /// </summary>
        public override Type BusinessCollectionType
        {
            get
            {
                return typeof(Orders);
            }
        }

        /// <summary>
        /// Supplies LibResourceManager.gResourceManager as this object's string resource source.
        /// </summary>
        protected override ResourceManager StringResourceManager
        {
            get
            {
                return LibResourceManager.gResourceManager;
            }
        }
    }
}
