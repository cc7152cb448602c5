/*
 * Defines list types for order lines and orders, and a record type for the serial numbers stored
 * against each order line, all mapped to database tables through the VelreLor base classes. Each
 * list wraps the base class's List and refuses any item that its Contains already finds. A list
 * can be filled from filters, from a where clause or from a single item, and every fill goes
 * through the CSLA DataPortal. The serial-number record holds three key fields whose setters check
 * read and write permission, run validation and mark the object dirty. Its static factories
 * create, load and delete records by those three keys, and items removed from a list are searched
 * separately through deletedList.
 */
using System;

using CSLA;
using System.Security.Principal;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;
using VelreLor.BusinessObject.CustomAttribute;

namespace NorthWind.BusinessObject
{
	/// <summary>
	/// This is the abstract base class for <see cref="OrderDetails"/>.<br />
	/// </summary>
    [Serializable]
	public abstract class OrderDetailsBase_ : BusinessCollectionBaseDerived
	{
		#region Business Properties


        /// <summary>
        /// Reports OrderDetail as the item type to the base collection; it agrees with the cast in
        /// the indexer below, so the two must change together.
        /// </summary>
        public override System.Type BusinessType
        {
            get { return typeof(OrderDetail); }
        }


        /// <summary>
        /// Casts the stored entry to OrderDetail; an index outside 0 to Count-1 throws from the
        /// underlying list rather than returning null.
        /// </summary>
        public virtual OrderDetail this[int index]
        {
            get { return (OrderDetail)List[index]; }
        }


        #region Add Methods
        /// <summary>
        /// Routes through AddtoList so that adding the same item twice throws instead of creating a
        /// second entry.
        /// </summary>
        public virtual void Add(OrderDetail objBO)
        {
            AddtoList(objBO);
        }
        /// <summary>
        /// Add a specific item by its Key(s)
        /// </summary>
        /// <param name="vProductID">.</param>
		/// <param name="vOrderID">.</param>
        public virtual void Add(int vProductID,int vOrderID)
        {
            // The line is loaded by its two keys at level 0 before the duplicate check runs, so
            // the database read happens even when the item is already present and the call then
            // throws.
            AddtoList((OrderDetail.Load(vProductID,vOrderID, 0)));
        }

        /// <summary>
        /// Internal add method to avoid duplicates.
        /// </summary>
        /// <param name="obj"></param>
        protected virtual void AddtoList(OrderDetail objBO)
        {
            // The duplicate test uses Contains, which compares with each item's Equals; an empty
            // list always passes, and the item is appended at the end.
            if (!Contains(objBO))
            {
                base.List.Add(objBO);
            }
            else
            {
                // A plain Exception with a fixed message is thrown, so callers cannot tell this
                // case apart by exception type.
                throw (new Exception("OrderDetail already assigned"));
            }
        }

        #endregion

        #region Remove Methods
        public virtual void Remove(OrderDetail objBO)
        {
            // In CSLA a removed child is kept in the base collection's deletedList, which is the
            // list that ContainsDeleted searches.
            List.Remove(objBO);
        }
        public virtual void Remove(int vProductID,int vOrderID)
        {
            // Linear scan for the first line whose ProductID and OrderID both match; with no match
            // nothing happens and no exception is raised.
            foreach (OrderDetail tmpOrderDetail in List)
            {
				// object.Equals boxes both ints and compares their values, so 5 and 5 match.
				if ((object.Equals(tmpOrderDetail.ProductID, vProductID)) && (object.Equals(tmpOrderDetail.OrderID, vOrderID)))
				{
                    Remove(tmpOrderDetail);
                    // Leaving the loop right after the removal stops the foreach from moving on
                    // over a list that has just changed, which would make the enumerator throw; it
                    // also means only the first match is removed.
                    break;
                }
            }
        }
        #endregion


        #region Contains & ContainsDeleted Methods
        /// <summary>
        /// Returns true as soon as any item's Equals accepts objBO and false for an empty list; the
        /// cost grows with the list length, and every AddtoList call pays it.
        /// </summary>
        public bool Contains(OrderDetail objBO)
        {
            foreach (OrderDetail tmpOrderDetail in List)
            {
                if (tmpOrderDetail.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Same test as Contains, but over deletedList, the items already removed from this
        /// collection.
        /// </summary>
        public bool ContainsDeleted(OrderDetail objBO)
        {
            foreach (OrderDetail tmpOrderDetail in deletedList)
            {
                if (tmpOrderDetail.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Key-based test: unlike Contains(OrderDetail) it ignores Equals and matches only on the
        /// ProductID and OrderID values, so two distinct objects with the same keys count as a
        /// match here.
        /// </summary>
        public bool Contains(int vProductID,int vOrderID)
        {
            foreach (OrderDetail tmpOrderDetail in List)
            {
                if ((object.Equals(tmpOrderDetail.ProductID, vProductID)) && (object.Equals(tmpOrderDetail.OrderID, vOrderID)))
                {
					return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Returns true for a line with these keys that was removed, which Contains(int, int) would
        /// no longer find.
        /// </summary>
        public bool ContainsDeleted(int vProductID,int vOrderID)
        {
            foreach (OrderDetail tmpOrderDetail in deletedList)
            {
                if ((object.Equals(tmpOrderDetail.ProductID, vProductID)) && (object.Equals(tmpOrderDetail.OrderID, vOrderID)))
                {
                    return true;
                }
            }
            return false;
        }
        #endregion


		#endregion

		#region Constructor

        /// <summary>
        /// Initializes a new instance of <see cref="OrderDetails"/> collection.
        /// </summary>
        protected OrderDetailsBase_()
        {
            /* Allow all normal changes on collection */
            AllowRemove = true; 
            // These base flags open adding, editing, finding and sorting alongside removal, so
            // bound controls may change the list freely.
            AllowNew = true; 
            AllowEdit = true; 
            AllowFind = true; 
            AllowSort = true; 
        }
		#endregion // Constructor

		#region DataAccess

        /// <summary>
        /// Creates a new collection of <see cref="OrderDetails"/>.
        /// </summary>
        /// <returns>A reference to the created <see cref="OrderDetails"/> collection.</returns>
        internal static OrderDetails newOrderDetails()
        {
            // Builds an empty collection in memory only; no DataPortal call is made and no row is
            // read.
            return new OrderDetails();
        }


        #region Factory Methods

        /// <summary>
        /// Factory method. Loads a <see cref="OrderDetails"/> collection.
        /// </summary>
        /// <returns>A reference to the created <see cref="OrderDetails"/> collection.</returns>
        public static OrderDetails Fetch(CXFilters _Filters, int nLevel)
        {
            // The criteria records the collection type, the filters and nLevel; DataPortal.Fetch
            // passes it on to the data access code, and the result is cast back to OrderDetails.
            return (OrderDetails)(DataPortal.Fetch(new CriteriaForFilters(typeof(OrderDetails), _Filters, nLevel)));
        }

        public static OrderDetails Fetch(string strWhereClause, int nLevel)
        {
            // The where clause string goes into the criteria unchanged; nothing here checks or
            // edits it.
            return (OrderDetails)(DataPortal.Fetch(new CriteriaForWhereClause(typeof(OrderDetails), strWhereClause, nLevel)));
        }

        public static OrderDetails Fetch(OrderDetail obj, int nLevel)
        {
            OrderDetails objBOs;
            // A new object has no stored row yet, so it is wrapped alone in a fresh list instead
            // of being queried; a just-created line gives a list with Count 1 that holds that same
            // object.
            if (obj.IsNew)
            {
                objBOs = new OrderDetails();
                objBOs.Add(obj);
            }
            else
            {
                // For a stored object, MakeFilters builds filters from it, and the list is fetched
                // through the filter overload with nLevel passed on.
                objBOs = OrderDetails.Fetch(BusinessCollectionBaseDerived.MakeFilters(obj), nLevel);
            }
            return objBOs;
        }
        #endregion

		#endregion
	}

	/// <summary>
	/// OrderDetails (collection of OrderDetail).<br />
	/// This is a generated base class of <see cref="OrderDetails"/> business object.
	/// </summary>
	/// <remarks>
	/// This class is collection of <see cref="OrderDetail"/> type.
    /// The items of the collection are <see cref="OrderDetail"/> objects.
	/// </remarks>
    [Serializable]
    public class OrderDetails: OrderDetailsBase_
	{
	}
    /// <summary>
    /// OrderDetailSNBase_ (editable root object).<br />
    /// This is a generated base class of <see cref="OrderDetailSN"/> business object.
    /// This class is implemented as <b>Editable RootType with Real Identity</b>.
    /// </summary>
    [Serializable]
    [CXDBTableAttribute(TableName="[Order Detail SerialNumbers]", SelectFromClause="[Order Detail SerialNumbers] ")]
    public abstract class OrderDetailSNBase_ : BusinessBaseDerived
    {
        #region Business Properties and Methods
        #region Getter/Setter


        /// <summary>
        /// Gets or sets the field string value.
        /// </summary>
        [NullValueAttribute("")]
        [CXDBFieldAttribute(DBFieldName = "SerialNumber", DataType = 202, Size = 50, Flags = (VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags)16)]
		[BusinessPropertyAttribute("ID_cap_OrderDetailSN_SerialNumber")]
        public virtual string SerialNumber 
        { 
		    // When IsReadOK denies the field, callers get String.Empty rather than the stored
		    // value or an exception, so an empty result does not prove the field is empty.
		    get
		    {
				return  (IsReadOK("SerialNumber")) ? mstrSerialNumber : String.Empty ; 
			}
			set
			{
			    // A denied write returns silently: the value is dropped and no error reaches the
			    // caller.
			    if (!IsWriteOK("SerialNumber")) return ;
                // Assigning the value already held does nothing, so no rule check runs and the
                // dirty state stays as it was; setting the same text twice changes nothing the
                // second time.
                if (!Object.Equals(mstrSerialNumber, value))
                {
                    mstrSerialNumber = value;
                    // With mblnIgnoreCheckRules set, the field changes but neither validation nor
                    // MarkDirty runs, so the change is not recorded as an edit.
                    if (!mblnIgnoreCheckRules)
                    {
                        // Rules are checked before MarkDirty, so the broken-rule state already
                        // reflects the new value; a 51-character value breaks the 50-character
                        // limit added in AddBusinessRules.
                        BrokenRules.CheckRules("SerialNumber");
                        MarkDirty("SerialNumber");
                    }
			    }
			}
        }
        /// <summary>
        /// Gets or sets the field integer value.
        /// </summary>
        [NullValueAttribute(0)]
        [CXDBFieldAttribute(DBFieldName = "ProductID", DataType = 3, Size = 4, Flags = (VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags)16)]
		[BusinessPropertyAttribute("ID_cap_OrderDetailSN_ProductID")]
        public virtual int ProductID 
        { 
		    get
		    {
				// Same read guard as SerialNumber: a denied read yields 0, which is also this
				// field's NullValueAttribute value.
				return  (IsReadOK("ProductID")) ? mlngProductID : 0 ; 
			}
			set
			{
			    if (!IsWriteOK("ProductID")) return ;
                // Same change test, rule check and dirty marking as SerialNumber; the attributes
                // map this property to the ProductID column.
                if (!Object.Equals(mlngProductID, value))
                {
                    mlngProductID = value;
                    if (!mblnIgnoreCheckRules)
                    {
                        BrokenRules.CheckRules("ProductID");
                        MarkDirty("ProductID");
                    }
			    }
			}
        }
        /// <summary>
        /// Gets or sets the field integer value.
        /// </summary>
        [NullValueAttribute(0)]
        [CXDBFieldAttribute(DBFieldName = "OrderID", DataType = 3, Size = 4, Flags = (VelreLor.BusinessObject.CustomAttribute.CXDBFieldFlags)16)]
		[BusinessPropertyAttribute("ID_cap_OrderDetailSN_OrderID")]
        public virtual int OrderID 
        { 
		    get
		    {
				// OrderID follows the same pattern: a denied read yields 0, and an equal write
				// does nothing.
				return  (IsReadOK("OrderID")) ? mlngOrderID : 0 ; 
			}
			set
			{
			    if (!IsWriteOK("OrderID")) return ;
                if (!Object.Equals(mlngOrderID, value))
                {
                    mlngOrderID = value;
                    if (!mblnIgnoreCheckRules)
                    {
                        BrokenRules.CheckRules("OrderID");
                        MarkDirty("OrderID");
                    }
			    }
			}
        }
		
        #endregion

        #region System Variable Definition
        /// <summary>
        /// The backing fields start at the values the getters fall back to, empty text and 0, and
        /// CXPropertyVarAttribute names the property each field backs.
        /// </summary>
        [CXPropertyVarAttribute(PropertyName = "SerialNumber")]
        protected string mstrSerialNumber = "";
        [CXPropertyVarAttribute(PropertyName = "ProductID")]
        protected int mlngProductID = 0;
        [CXPropertyVarAttribute(PropertyName = "OrderID")]
        protected int mlngOrderID = 0;
        /// <summary>
        /// The OLD___ fields are also tagged by property name; the text one starts as null, unlike
        /// mstrSerialNumber, which starts as empty text.
        /// </summary>
        [CXPropertyVarAttribute(PropertyName = "SerialNumberOLD___")]
        protected string mstrSerialNumberOLD___ = null;
        [CXPropertyVarAttribute(PropertyName = "ProductIDOLD___")]
        protected int mlngProductIDOLD___ = 0;
        [CXPropertyVarAttribute(PropertyName = "OrderIDOLD___")]
        protected int mlngOrderIDOLD___ = 0;
        #endregion

        #region Kyes Getter/Setter
        /// <summary>
        /// These accessors read and write the OLD___ fields directly, with no IsReadOK or IsWriteOK
        /// check, no rule check and no MarkDirty.
        /// </summary>
        protected virtual string SerialNumberOLD___ { get { return mstrSerialNumberOLD___; } set { mstrSerialNumberOLD___ = value; } }
        protected virtual int ProductIDOLD___ { get { return mlngProductIDOLD___; } set { mlngProductIDOLD___ = value; } }
        protected virtual int OrderIDOLD___ { get { return mlngOrderIDOLD___; } set { mlngOrderIDOLD___ = value; } }
        #endregion

        /// <summary>
        /// The constructor is protected, so objects come from the static factories rather than from
        /// a caller's new.
        /// </summary>
        protected OrderDetailSNBase_()
        {
            base.SetParentPointerForChildren();
        }

        /// <summary>
        /// Gets the type of <see cref="OrderDetailSNs"/> instance which may contain a list of objects with the same type as this object.
        /// </summary>
        /// <value>Type of owner <see cref="OrderDetailSNs"/> collection.</value>
        public override Type BusinessCollectionType 
        { 
            // Names OrderDetailSNs as the owner collection; that collection's BusinessType returns
            // OrderDetailSN, so the two types point at each other.
            get {  return typeof(OrderDetailSNs);  }

        }
        #region Factory Methods

        /// <summary>
        /// The Criteria carries the type, nLevel and the three key name and value pairs, and
        /// DataPortal.Fetch's result is cast to OrderDetailSN.
        /// </summary>
        public static OrderDetailSN Fetch(string vSerialNumber,int vProductID,int vOrderID, int nLevel)
        {
            return (OrderDetailSN)DataPortal.Fetch(
                           new Criteria(typeof(OrderDetailSN), nLevel, "SerialNumber", vSerialNumber,
					    "ProductID", vProductID,
					    "OrderID", vOrderID)
                           );
        }
        /// <summary>
        /// Load builds exactly the same criteria as Fetch; the collection's key-based Add uses this
        /// method with level 0.
        /// </summary>
        public static OrderDetailSN Load(string vSerialNumber,int vProductID,int vOrderID, int nLevel)
        {
			    return (OrderDetailSN)DataPortal.Fetch(
                           new Criteria(typeof(OrderDetailSN), nLevel, "SerialNumber", vSerialNumber,
					    "ProductID", vProductID,
					    "OrderID", vOrderID)
                           );
        }
        /// <summary>
        /// Delegates to the collection's filter fetch; no list state is kept on this class.
        /// </summary>
        public static OrderDetailSNs LoadList(CXFilters _Filters, int nLevel)
        {
            return OrderDetailSNsBase_.Fetch(_Filters, nLevel);
        }
        /// <summary>
        /// A new obj comes back alone in a fresh list without a database read; a stored one is
        /// looked up through filters built from it.
        /// </summary>
        public static OrderDetailSNs LoadListFromObj(OrderDetailSN obj, int nLevel)
        {
            return OrderDetailSNsBase_.Fetch(obj, nLevel);
        }

        /// <summary>
        /// Factory method. Deletes a <see cref="OrderDetailSN"/> object.
        /// </summary>
        public static void Delete(string vSerialNumber,int vProductID,int vOrderID, int nLevel)
        {
            // Goes straight to DataPortal.Delete with the three keys; no object is loaded first,
            // so the property permission checks and rules are not involved.
            DataPortal.Delete(
                           new Criteria(typeof(OrderDetailSN), nLevel, "SerialNumber", vSerialNumber,
					                                     "ProductID", vProductID,
					                                     "OrderID", vOrderID)
                           );
        }
        public static OrderDetailSN newOrderDetailSN()
        {
            // The criteria here carries only the type and level 0, and no key values are passed to
            // DataPortal.Create.
            return (OrderDetailSN)(DataPortal.Create(
                new Criteria(typeof(OrderDetailSN), 0)));
        }

        public static OrderDetailSNs LoadListByWhereSQL(string strWhereClause, int nLevel)
        {
            // The where clause is passed through unchanged to the collection's where-clause fetch.
            return OrderDetailSNsBase_.Fetch(strWhereClause, nLevel);
        }

        #endregion
        /// <summary>
        /// This method is called by the .ctor() in order to add any business specific
        /// validation rules to the base rule set.
        /// </summary>
        protected override void AddBusinessRules()
        {
            // Base rules are added first, then SetTargetObject points BrokenRules at this instance
            // so that rule handlers check its fields.
            base.AddBusinessRules();

            BrokenRules.SetTargetObject(this);
            // Limits SerialNumber to 50 characters, the same Size that its column attribute gives,
            // so keep the two in step; 50 characters pass and 51 break the rule.
            BrokenRules.AddRule(new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength),
                    "SerialNumber", new MaxLengthArgs("SerialNumber", 50));

            // With mblnIgnoreCheckRules clear, every rule is evaluated at once against the current
            // field values.
            if (!mblnIgnoreCheckRules)
            {
                BrokenRules.CheckRules();
            }
        }
        /// <summary>
        /// Resource lookups for this object go to the shared LibResourceManager.gResourceManager.
        /// </summary>
        protected override System.Resources.ResourceManager StringResourceManager { get { return LibResourceManager.gResourceManager; } }

 
		    /// <summary>
        /// get the Custom BusinessPropertyDescriptor
        /// </summary>
        /// <param name="oProp">PropertyDescriptor</param>
        /// <returns>CX BusinessPropertyDescriptor</returns>
        protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(
            System.ComponentModel.PropertyDescriptor oProp)
        {
            // Every PropertyDescriptor passed in is wrapped in a new BusinessPropertyDescriptor
            // rather than returned as it is.
            return new BusinessPropertyDescriptor(oProp);
        }
        #endregion
    }
    /// <summary>
    /// OrderDetailSN (editable root object).<br />
    /// The base of OrderDetailSN business object.
    /// This class is implemented as <b>Editable RootType with Real Identity</b>.
    /// </summary>
    [Serializable]
    public class OrderDetailSN : OrderDetailSNBase_
    {
        /// <summary>
        /// Instances come from the static factories through DataPortal, not from new outside the
        /// class hierarchy.
        /// </summary>
        protected OrderDetailSN() { }
    }



    /// <summary>
	/// This is the abstract base class for <see cref="OrderDetailSNs"/>.<br />
	/// </summary>
	[Serializable]
	public abstract class OrderDetailSNsBase_ : BusinessCollectionBaseDerived
	{
		#region Business Properties

        /// <summary>
        /// The item type is OrderDetailSN, matching the owner type that OrderDetailSN reports in
        /// BusinessCollectionType.
        /// </summary>
        public override System.Type BusinessType
        {
            get { return typeof(OrderDetailSN); }
        }


        public virtual OrderDetailSN this[int index]
        {
            get { return (OrderDetailSN)List[index]; }
        }


        #region Add Methods
        public virtual void Add(OrderDetailSN objBO)
        {
            AddtoList(objBO);
        }
        /// <summary>
        /// Add a specific item by its Key(s)
        /// </summary>
        /// <param name="vSerialNumber">.</param>
		/// <param name="vProductID">.</param>
		/// <param name="vOrderID">.</param>
        public virtual void Add(string vSerialNumber,int vProductID,int vOrderID)
        {
            // The item is loaded by all three keys at level 0 before the duplicate check, so an
            // item already present still costs a read before the throw.
            AddtoList((OrderDetailSN.Load(vSerialNumber,vProductID,vOrderID, 0)));
        }

        /// <summary>
        /// Internal add method to avoid duplicates.
        /// </summary>
        /// <param name="obj"></param>
        protected virtual void AddtoList(OrderDetailSN objBO)
        {
            // Duplicate detection rests on OrderDetailSN's Equals through Contains, not on the
            // three key values.
            if (!Contains(objBO))
            {
                base.List.Add(objBO);
            }
            else
            {
                throw (new Exception("OrderDetailSN already assigned"));
            }
        }

        #endregion

        #region Remove Methods
        public virtual void Remove(OrderDetailSN objBO)
        {
            List.Remove(objBO);
        }
        public virtual void Remove(string vSerialNumber,int vProductID,int vOrderID)
        {
            foreach (OrderDetailSN tmpOrderDetailSN in List)
            {
				// An entry matches only when all three keys match; object.Equals on strings
				// compares the text, and a null SerialNumber matches only a null vSerialNumber.
				if ((object.Equals(tmpOrderDetailSN.SerialNumber, vSerialNumber)) && (object.Equals(tmpOrderDetailSN.ProductID, vProductID)) && (object.Equals(tmpOrderDetailSN.OrderID, vOrderID)))
				{
                    Remove(tmpOrderDetailSN);
                    // Breaking after the first removal keeps the enumerator from continuing over
                    // the changed list.
                    break;
                }
            }
        }
        #endregion


        #region Contains & ContainsDeleted Methods
        public bool Contains(OrderDetailSN objBO)
        {
            foreach (OrderDetailSN tmpOrderDetailSN in List)
            {
                if (tmpOrderDetailSN.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        public bool ContainsDeleted(OrderDetailSN objBO)
        {
            foreach (OrderDetailSN tmpOrderDetailSN in deletedList)
            {
                if (tmpOrderDetailSN.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The text comparison is exact and case-sensitive, so "ab1" and "AB1" count as different
        /// serial numbers here.
        /// </summary>
        public bool Contains(string vSerialNumber,int vProductID,int vOrderID)
        {
            foreach (OrderDetailSN tmpOrderDetailSN in List)
            {
                if ((object.Equals(tmpOrderDetailSN.SerialNumber, vSerialNumber)) && (object.Equals(tmpOrderDetailSN.ProductID, vProductID)) && (object.Equals(tmpOrderDetailSN.OrderID, vOrderID)))
                {
					return true;
                }
            }
            return false;
        }

        public bool ContainsDeleted(string vSerialNumber,int vProductID,int vOrderID)
        {
            // Same three-key match, run over the removed items in deletedList.
            foreach (OrderDetailSN tmpOrderDetailSN in deletedList)
            {
                if ((object.Equals(tmpOrderDetailSN.SerialNumber, vSerialNumber)) && (object.Equals(tmpOrderDetailSN.ProductID, vProductID)) && (object.Equals(tmpOrderDetailSN.OrderID, vOrderID)))
                {
                    return true;
                }
            }
            return false;
        }
        #endregion


		#endregion

		#region Constructor

        /// <summary>
        /// Initializes a new instance of <see cref="OrderDetailSNs"/> collection.
        /// </summary>
        protected OrderDetailSNsBase_()
        {
            /* Allow all normal changes on collection */
            AllowRemove = true; 
            // Same binding permissions as the order-line list.
            AllowNew = true; 
            AllowEdit = true; 
            AllowFind = true; 
            AllowSort = true; 
        }
		#endregion // Constructor

		#region DataAccess

        /// <summary>
        /// Creates a new collection of <see cref="OrderDetailSNs"/>.
        /// </summary>
        /// <returns>A reference to the created <see cref="OrderDetailSNs"/> collection.</returns>
        internal static OrderDetailSNs newOrderDetailSNs()
        {
            // An empty list in memory, with no database read.
            return new OrderDetailSNs();
        }


        #region Factory Methods

        /// <summary>
        /// Factory method. Loads a <see cref="OrderDetailSNs"/> collection.
        /// </summary>
        /// <returns>A reference to the created <see cref="OrderDetailSNs"/> collection.</returns>
        public static OrderDetailSNs Fetch(CXFilters _Filters, int nLevel)
        {
            // The filters and nLevel travel in the criteria to DataPortal.Fetch, and the result is
            // cast to OrderDetailSNs.
            return (OrderDetailSNs)(DataPortal.Fetch(new CriteriaForFilters(typeof(OrderDetailSNs), _Filters, nLevel)));
        }

        public static OrderDetailSNs Fetch(string strWhereClause, int nLevel)
        {
            // The where clause is placed in the criteria unchanged.
            return (OrderDetailSNs)(DataPortal.Fetch(new CriteriaForWhereClause(typeof(OrderDetailSNs), strWhereClause, nLevel)));
        }

        public static OrderDetailSNs Fetch(OrderDetailSN obj, int nLevel)
        {
            OrderDetailSNs objBOs;
            // Same split as the order-line list: a new item is wrapped alone, and a stored one is
            // fetched by filters built from it.
            if (obj.IsNew)
            {
                objBOs = new OrderDetailSNs();
                objBOs.Add(obj);
            }
            else
            {
                objBOs = OrderDetailSNs.Fetch(BusinessCollectionBaseDerived.MakeFilters(obj), nLevel);
            }
            return objBOs;
        }
        #endregion

		#endregion
	}

	/// <summary>
	/// OrderDetailSNs (collection of OrderDetailSN).<br />
	/// This is a generated base class of <see cref="OrderDetailSNs"/> business object.
	/// </summary>
	/// <remarks>
	/// This class is collection of <see cref="OrderDetailSN"/> type.
    /// The items of the collection are <see cref="OrderDetailSN"/> objects.
	/// </remarks>
	[Serializable]
	public class OrderDetailSNs: OrderDetailSNsBase_
	{
	}

	/// <summary>
    /// This is the abstract base class for <see cref="Orders"/>.<br />
    /// </summary>
    [Serializable]
    public abstract class OrdersBase_ : BusinessCollectionBaseDerived
    {
        #region Business Properties

        /// <summary>
        /// Orders holds Order items, keyed by OrderID alone.
        /// </summary>
        public override System.Type BusinessType
        {
            get { return typeof(Order); }
        }


        public virtual Order this[int index]
        {
            get { return (Order)List[index]; }
        }


        #region Add Methods
        public virtual void Add(Order objBO)
        {
            AddtoList(objBO);
        }
        /// <summary>
        /// Add a specific item by its Key(s)
        /// </summary>
        /// <param name="vOrderID">.</param>
        public virtual void Add(int vOrderID)
        {
            // Order.Load at level 0 runs before the duplicate check, as in the other lists.
            AddtoList((Order.Load(vOrderID, 0)));
        }

        /// <summary>
        /// Internal add method to avoid duplicates.
        /// </summary>
        /// <param name="obj"></param>
        protected virtual void AddtoList(Order objBO)
        {
            if (!Contains(objBO))
            {
                base.List.Add(objBO);
            }
            else
            {
                // Thrown when Contains already finds the order, using a plain Exception with a
                // fixed message.
                throw (new Exception("Order already assigned"));
            }
        }

        #endregion

        #region Remove Methods
        public virtual void Remove(Order objBO)
        {
            List.Remove(objBO);
        }
        public virtual void Remove(int vOrderID)
        {
            foreach (Order tmpOrder in List)
            {
                // Single-key match on OrderID; the first matching order is removed and the loop
                // ends before the enumerator moves on.
                if ((object.Equals(tmpOrder.OrderID, vOrderID)))
                {
                    Remove(tmpOrder);
                    break;
                }
            }
        }
        #endregion


        #region Contains & ContainsDeleted Methods
        public bool Contains(Order objBO)
        {
            foreach (Order tmpOrder in List)
            {
                if (tmpOrder.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        public bool ContainsDeleted(Order objBO)
        {
            foreach (Order tmpOrder in deletedList)
            {
                if (tmpOrder.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Matches by OrderID value only, whatever Order's Equals compares.
        /// </summary>
        public bool Contains(int vOrderID)
        {
            foreach (Order tmpOrder in List)
            {
                if ((object.Equals(tmpOrder.OrderID, vOrderID)))
                {
                    return true;
                }
            }
            return false;
        }
        public bool ContainsDeleted(int vOrderID)
        {
            // Searches the removed orders in deletedList by OrderID.
            foreach (Order tmpOrder in deletedList)
            {
                if ((object.Equals(tmpOrder.OrderID, vOrderID)))
                {
                    return true;
                }
            }
            return false;
        }
        #endregion


        #endregion

        #region Constructor

        /// <summary>
        /// Initializes a new instance of <see cref="Orders"/> collection.
        /// </summary>
        protected OrdersBase_()
        {
            /* Allow all normal changes on collection */
            AllowRemove = true;
            AllowNew = true;
            AllowEdit = true;
            AllowFind = true;
            AllowSort = true;
        }
        #endregion // Constructor

        #region DataAccess

        /// <summary>
        /// Creates a new collection of <see cref="Orders"/>.
        /// </summary>
        /// <returns>A reference to the created <see cref="Orders"/> collection.</returns>
        internal static Orders newOrders()
        {
            // An empty list in memory, with no database read.
            return new Orders();
        }


        #region Factory Methods

        /// <summary>
        /// Factory method. Loads a <see cref="Orders"/> collection.
        /// </summary>
        /// <returns>A reference to the created <see cref="Orders"/> collection.</returns>
        public static Orders Fetch(CXFilters _Filters, int nLevel)
        {
            // The filters and nLevel go to DataPortal.Fetch inside the criteria, and the result is
            // cast to Orders.
            return (Orders)(DataPortal.Fetch(new CriteriaForFilters(typeof(Orders), _Filters, nLevel)));
        }

        public static Orders Fetch(string strWhereClause, int nLevel)
        {
            return (Orders)(DataPortal.Fetch(new CriteriaForWhereClause(typeof(Orders), strWhereClause, nLevel)));
        }

        public static Orders Fetch(Order obj, int nLevel)
        {
            Orders objBOs;
            // A new order is returned in a one-item list without touching the database; Add cannot
            // throw here because the list starts empty.
            if (obj.IsNew)
            {
                objBOs = new Orders();
                objBOs.Add(obj);
            }
            else
            {
                // A stored order is looked up again through filters that MakeFilters builds from
                // it.
                objBOs = Orders.Fetch(BusinessCollectionBaseDerived.MakeFilters(obj), nLevel);
            }
            return objBOs;
        }
        #endregion

        #endregion
    }

    /// <summary>
    /// Orders (collection of Order).<br />
    /// This is a generated base class of <see cref="Orders"/> business object.
    /// </summary>
    /// <remarks>
    /// This class is collection of <see cref="Order"/> type.
    /// The items of the collection are <see cref="Order"/> objects.
    /// </remarks>
    [Serializable]
    public class Orders : OrdersBase_
    {
    }
}
