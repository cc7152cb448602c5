/*
 * Defines the product business object over the Products table. Each mapped field has a property
 * guarded by IsReadOK and IsWriteOK: a denied read returns a default, and an allowed write of a
 * changed value stores it, then re-checks that field's rules and marks it dirty unless
 * mblnIgnoreCheckRules is set. The CategoryID and SupplierID setters also check the new key
 * against a lookup list from GetCategoryIDLookupList or GetSupplierIDLookupList. Order lines live
 * in an OrderDetails collection that starts empty and is filled on demand by LoadOrderDetails.
 * Static methods load, list, create and delete products through CSLA.DataPortal, and list loads go
 * to ProductsBase_.Fetch; Product is the concrete class they return.
 */
using System;
using System.Reflection;
using System.ComponentModel;
using System.Data;
using System.Resources;
using CSLA;
using CSLA.Data;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;
using NorthWind.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;

namespace NorthWind.BusinessObject
{
	/// <summary>
	/// Abstract base for Product. The CXDBTable attribute ties it to the Products table, and the
	/// CXPropertyVar attribute on each field names the backing value.
	/// </summary>
	[CXDBTable("Products")]
	[Serializable]
	public abstract class ProductBase_  : VelreLor.BusinessObject.BusinessBaseDerived
	{
		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("CategoryID", false )]
		protected int mlngCategoryID;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("Discontinued", false)]
		protected bool mblnDiscontinued;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("ProductID", false)]
		protected int mlngProductID;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("QuantityPerUnit", false)]
		protected string mstrQuantityPerUnit = "";

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("ReorderLevel", false)]
		protected short mintReorderLevel;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("SupplierID", false)]
		protected int mlngSupplierID;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("UnitPrice", false)]
		protected decimal mcurUnitPrice;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("UnitsInStock", false)]
		protected short mintUnitsInStock;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("UnitsOnOrder", false)]
		protected short mintUnitsOnOrder;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("ProductName", false)]
		protected string mstrProductName = "";


		// Private instance variable
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("ProductIDOLD___", false)]
		protected int mlngProductIDOLD___;

		// Attribute is declared in Base Object
		[VelreLor.BusinessObject.CustomAttribute.CXPropertyVar("OrderDetails", false)]
		protected OrderDetails mcolOrderDetails;
		/// <summary>
		/// Becomes true once LoadOrderDetails has filled mcolOrderDetails. It stays false for a new
		/// object, because LoadOrderDetails does nothing while IsNew is true.
		/// </summary>
		protected bool mblnOrderDetailsIsLoaded;

		/// <summary>Constructor</summary>
		protected ProductBase_() 
		{
			// Starts with an empty order-line collection, so OrderDetails is not null before
			// LoadOrderDetails runs. SetParentPointerForChildren is called only after that child
			// collection exists.
			mcolOrderDetails = OrderDetailsBase_.newOrderDetails ();

			SetParentPointerForChildren();
		}


    /// <summary>Get or Set mlngProductIDOLD___ </summary>
    protected virtual int ProductIDOLD___	
    {
      get { return mlngProductIDOLD___; }
      set { mlngProductIDOLD___ = value; }
    }
				
		/// <summary> Get or Set mlngCategoryID </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_CategoryID")]
		[CXDBFieldAttribute ("CategoryID", CXDBFieldFlags.NONE, CXDataTypeEnum.CXLong, 4, 0, "", "Products.CategoryID", "")]
		[NullValueAttribute(0)]
    public virtual
		int CategoryID
		{
			get 
			{
				// With no read access the getter returns 0, the same value given in
				// NullValueAttribute, so a denied read looks like an unset category.
				if(IsReadOK("CategoryID") == true)
          return this.mlngCategoryID;
				else
					return 0;
			}
			set 
			{ 
				// A denied write is dropped silently: the field keeps its old value, and no rule
				// check or dirty mark happens.
				if(IsWriteOK("CategoryID") == false)
					return;// No write access
					
				// Assigning the current value again does nothing, so rules are not re-run and the
				// object is not marked dirty.
				if(!object.Equals(this.mlngCategoryID, value))
				{
					// The new value is stored before the lookup check, so an unknown category is
					// still kept and is only flagged.
					this.mlngCategoryID = value;
					//I-11h Begin Custom VelreLor COde
					bool blnLookupValueFound;
					blnLookupValueFound = false;					
					// The list is consulted only when a LookupObject is set. Without one, the
					// check is skipped and the property is reported with true further down.
					if ( LookupObject != null)
					{
						DataView oLookupView = GetCategoryIDLookupList(CXLookupCallTypeConstants.READ_ONLY);

						if(oLookupView != null)
						{
							// DataView.Find searches on the current Sort key, so the view is
							// sorted on its first column, taken here as the key column. For
							// CategoryID 3, Find returns the index of the row keyed 3, or -1 when
							// no row has that key.
							oLookupView.Sort = oLookupView.Table.Columns[0].ColumnName;

							int intMyIndex = oLookupView.Find(this.mlngCategoryID);	
							if (intMyIndex != -1)
							{
								// A found key sets the local flag and calls
								// PropertyHasInvalidLookupValue with false. The flag then stops
								// the call with true below from running.
								blnLookupValueFound = true;
								PropertyHasInvalidLookupValue("CategoryID", false);
							}
							// Clears the sort so the view does not keep the ordering applied
							// above.
							oLookupView.Sort = string.Empty;
						}
					}					
					if (  blnLookupValueFound == false)
					{
						// Reached when no LookupObject is set, the view is null, or the key was
						// not found; in each case the property is reported with true.
						PropertyHasInvalidLookupValue("CategoryID", true);
					}
					//E-11h END Custom VelreLor Code
					if(this.mblnIgnoreCheckRules == false)
          {
            // The field's rules run before MarkDirty. When mblnIgnoreCheckRules is set, the value
            // still changes, but this setter neither checks rules nor marks the object dirty.
            BrokenRules.CheckRules("CategoryID");
						MarkDirty("CategoryID");
          }
        }
			}
		}

		/// <summary> Get or Set mblnDiscontinued </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_Discontinued")]
		[CXDBFieldAttribute ("Discontinued", CXDBFieldFlags.READONLY, CXDataTypeEnum.CXBool, 2, 0, "", "Products.Discontinued", "")]
    public virtual bool Discontinued
		{
			get 
			{
				if(IsReadOK("Discontinued") == true)
          return this.mblnDiscontinued;
				else
					return false;
			}
			set 
			{ 
				if(IsWriteOK("Discontinued") == false)
					return;// No write access
					
				if(!object.Equals(this.mblnDiscontinued, value))
				{
					this.mblnDiscontinued = value;
					// Uses the same order as the other setters, rules first and then the dirty
					// mark. Discontinued has no lookup check or length rule here.
					if(this.mblnIgnoreCheckRules == false)
          {
            BrokenRules.CheckRules("Discontinued");
						MarkDirty("Discontinued");
          }
        }
			}
		}

		/// <summary> Get or Set mlngProductID </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_ProductID")]
		[CXDBFieldAttribute ("ProductID", CXDBFieldFlags.READONLY|CXDBFieldFlags.KeyField|CXDBFieldFlags.Identity|CXDBFieldFlags.IsParentLink, CXDataTypeEnum.CXLong, 4, 0, "", "Products.ProductID", "")]
    public virtual int ProductID
		{
			// There is no setter, so the key is read-only through this property. Its CXDBField
			// flags mark it as the key field and as a new identity.
			get 
			{
				if(IsReadOK("ProductID") == true)
          return this.mlngProductID;
				else
					return 0;
			}
		}

		/// <summary> Get or Set mstrQuantityPerUnit </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_QuantityPerUnit")]
		[CXDBFieldAttribute ("QuantityPerUnit", CXDBFieldFlags.NONE, CXDataTypeEnum.CXString, 20, 0, "", "Products.QuantityPerUnit", "")]
		[NullValueAttribute("")]
    public virtual string QuantityPerUnit
		{
			get 
			{
				if(IsReadOK("QuantityPerUnit") == true)
          return this.mstrQuantityPerUnit;
				else
					return string.Empty;
			}
			set 
			{ 
				if(IsWriteOK("QuantityPerUnit") == false)
					return;// No write access
					
				if(!object.Equals(this.mstrQuantityPerUnit, value))
				{
					this.mstrQuantityPerUnit = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            // Length is not enforced here. The 20-character limit is a rule added in
            // AddBusinessRules, so an over-long value is stored and then reported as broken.
            BrokenRules.CheckRules("QuantityPerUnit");
						MarkDirty("QuantityPerUnit");
          }
        }
			}
		}

		/// <summary> Get or Set mintReorderLevel </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_ReorderLevel")]
		[CXDBFieldAttribute ("ReorderLevel", CXDBFieldFlags.NONE, CXDataTypeEnum.CXShort, 2, 0, "", "Products.ReorderLevel", "")]
		[NullValueAttribute(0)]
    public virtual short ReorderLevel
		{
			get 
			{
				if(IsReadOK("ReorderLevel") == true)
          return this.mintReorderLevel;
				else
					return 0;
			}
			set 
			{ 
				if(IsWriteOK("ReorderLevel") == false)
					return;// No write access
					
				if(!object.Equals(this.mintReorderLevel, value))
				{
					this.mintReorderLevel = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            BrokenRules.CheckRules("ReorderLevel");
						MarkDirty("ReorderLevel");
          }
        }
			}
		}

		/// <summary> Get or Set mlngSupplierID </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_SupplierID")]
		[CXDBFieldAttribute ("SupplierID", CXDBFieldFlags.NONE, CXDataTypeEnum.CXLong, 4, 0, "", "Products.SupplierID", "")]
		[NullValueAttribute(0)]
    public virtual int SupplierID
		{
			get 
			{
				if(IsReadOK("SupplierID") == true)
          return this.mlngSupplierID;
				else
					return 0;
			}
			set 
			{ 
				if(IsWriteOK("SupplierID") == false)
					return;// No write access
					
				if(!object.Equals(this.mlngSupplierID, value))
				{
					// Runs the same lookup check as CategoryID, against the supplier list: the key
					// is stored first, then flagged false when found and true otherwise.
					this.mlngSupplierID = value;
					//I-11h Begin Custom VelreLor COde
					bool blnLookupValueFound;
					blnLookupValueFound = false;					
					if ( LookupObject != null)
					{
						DataView oLookupView = GetSupplierIDLookupList(CXLookupCallTypeConstants.READ_ONLY);

						if(oLookupView != null)
						{
							oLookupView.Sort = oLookupView.Table.Columns[0].ColumnName;

							// For example, a SupplierID of 7 that is missing from the sorted view
							// gives -1, so PropertyHasInvalidLookupValue later receives true.
							int intMyIndex = oLookupView.Find(this.mlngSupplierID);	
							if (intMyIndex != -1)
							{
								blnLookupValueFound = true;
								PropertyHasInvalidLookupValue("SupplierID", false);
							}
							oLookupView.Sort = string.Empty;
						}
					}					
					if (  blnLookupValueFound == false)
					{
						PropertyHasInvalidLookupValue("SupplierID", true);
					}
					//E-11h END Custom VelreLor Code
					if(this.mblnIgnoreCheckRules == false)
          {
            BrokenRules.CheckRules("SupplierID");
						MarkDirty("SupplierID");
          }
        }
			}
		}

		/// <summary> Get or Set mcurUnitPrice </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_UnitPrice")]
		[CXDBFieldAttribute ("UnitPrice", CXDBFieldFlags.NONE, CXDataTypeEnum.CXCurrency, 8, 0, "", "Products.UnitPrice", "")]
		[NullValueAttribute(0)]
    public virtual decimal UnitPrice
		{
			get 
			{
				if(IsReadOK("UnitPrice") == true)
          return this.mcurUnitPrice;
				else
					return 0;
			}
			set 
			{ 
				if(IsWriteOK("UnitPrice") == false)
					return;// No write access
					
				if(!object.Equals(this.mcurUnitPrice, value))
				{
					this.mcurUnitPrice = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            // AddBusinessRules in this class registers no rule for UnitPrice, so this call runs
            // only rules added elsewhere for that field.
            BrokenRules.CheckRules("UnitPrice");
						MarkDirty("UnitPrice");
          }
        }
			}
		}

		/// <summary> Get or Set mintUnitsInStock </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_UnitsInStock")]
		[CXDBFieldAttribute ("UnitsInStock", CXDBFieldFlags.NONE, CXDataTypeEnum.CXShort, 2, 0, "", "Products.UnitsInStock", "")]
		[NullValueAttribute(0)]
    public virtual short UnitsInStock
		{
			get 
			{
				if(IsReadOK("UnitsInStock") == true)
          return this.mintUnitsInStock;
				else
					return 0;
			}
			set 
			{ 
				if(IsWriteOK("UnitsInStock") == false)
					return;// No write access
					
				if(!object.Equals(this.mintUnitsInStock, value))
				{
					this.mintUnitsInStock = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            BrokenRules.CheckRules("UnitsInStock");
						MarkDirty("UnitsInStock");
          }
        }
			}
		}

		/// <summary> Get or Set mintUnitsOnOrder </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_UnitsOnOrder")]
		[CXDBFieldAttribute ("UnitsOnOrder", CXDBFieldFlags.NONE, CXDataTypeEnum.CXShort, 2, 0, "", "Products.UnitsOnOrder", "")]
		[NullValueAttribute(0)]
    public virtual short UnitsOnOrder
		{
			get 
			{
				if(IsReadOK("UnitsOnOrder") == true)
          return this.mintUnitsOnOrder;
				else
					return 0;
			}
			set 
			{ 
				if(IsWriteOK("UnitsOnOrder") == false)
					return;// No write access
					
				if(!object.Equals(this.mintUnitsOnOrder, value))
				{
					this.mintUnitsOnOrder = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            BrokenRules.CheckRules("UnitsOnOrder");
						MarkDirty("UnitsOnOrder");
          }
        }
			}
		}

		/// <summary> Get or Set mstrProductName </summary>
		[BusinessPropertyAttribute ("ID_cap_Product_ProductName")]
		[CXDBFieldAttribute ("ProductName", CXDBFieldFlags.NONE, CXDataTypeEnum.CXString, 40, 0, "", "Products.ProductName", "")]
		[NullValueAttribute("")]
    public virtual string ProductName
		{
			get 
			{
				if(IsReadOK("ProductName") == true)
          return this.mstrProductName;
				else
					return string.Empty;
			}
			set 
			{ 
				if(IsWriteOK("ProductName") == false)
					return;// No write access
					
				if(!object.Equals(this.mstrProductName, value))
				{
					this.mstrProductName = value;
					if(this.mblnIgnoreCheckRules == false)
          {
            // As with QuantityPerUnit, the value is stored first, and the 40-character rule only
            // reports a broken rule.
            BrokenRules.CheckRules("ProductName");
						MarkDirty("ProductName");
          }
        }
			}
		}

		/// <summary> Get or Set mcolOrderDetails </summary>
		[BusinessPropertyAttribute ("ID_cap_OrderDetails")]
		[CXChildType (typeof(NorthWind.BusinessObject.OrderDetail))]
	  [CXLinkProperty("ProductID", "ProductID")]
    public virtual OrderDetails OrderDetails
		{
			get
			{
				return this.mcolOrderDetails;
			}
			set
			{
				this.mcolOrderDetails = value;

				// Replacing the collection re-runs SetParentPointerForChildren, as the constructor
				// does for the first collection.
				SetParentPointerForChildren();
			}
    }

    public virtual void LoadOrderDetails (bool blnReset)
		{
			// A new product has nothing stored yet, so the call is ignored and the empty
			// collection from the constructor stays.
			if(this.IsNew == false)
			{
				// Loads once: after the first load, the flag blocks further loads unless blnReset
				// is true. Calling LoadOrderDetails(false) twice reaches the store once, while
				// LoadOrderDetails(true) always reloads.
				if(this.OrderDetailsIsLoaded == false || blnReset == true)
				{
          // A fresh empty collection replaces the old one before loading, so a reset does not add
          // to lines already held. The OrderDetails setter re-runs SetParentPointerForChildren.
          this.OrderDetails = OrderDetailsBase_.newOrderDetails();
					// Children are requested by the collection's type name with level 0. The
					// CXLinkProperty attribute on OrderDetails pairs ProductID on both sides.
					LoadRelatedChildren(typeof(OrderDetails).Name, 0);
					this.OrderDetailsIsLoaded = true;
				}
			}

    }

    /// <summary>
    /// OrderDetailsIsLoaded attribute declared in base
    /// </summary>
    protected virtual bool OrderDetailsIsLoaded
    {
      get
      {
        return mblnOrderDetailsIsLoaded;
      }
      set
      {
        mblnOrderDetailsIsLoaded = value;
      }
    }
		
		public override Type BusinessCollectionType
		{
			get
			{
				// Tells the base class which collection type holds products.
				return typeof(NorthWind.BusinessObject.Products);
			}
		}

		/// <summary>Fetch existing object.</summary>
		public static NorthWind.BusinessObject.Product Fetch 
		(
			int vProductID, int nLevel
		) 
		{
			// Fetch and Load do the same thing: each builds a Criteria keyed on the ProductID
			// field with the given level and casts the DataPortal.Fetch result to Product.
			return (NorthWind.BusinessObject.Product)
				CSLA.DataPortal.Fetch(new Criteria(typeof(NorthWind.BusinessObject.Product), nLevel, "ProductID", vProductID));
		}

		/// <summary>Fetch existing object.</summary>
		public static NorthWind.BusinessObject.Product Load 
		(
			int vProductID, int nLevel
		) 
		{
			return (NorthWind.BusinessObject.Product)
				CSLA.DataPortal.Fetch(new Criteria(typeof(NorthWind.BusinessObject.Product), nLevel, "ProductID", vProductID));
		}

		/// <summary>Generic LoadList method</summary>
		public static NorthWind.BusinessObject.Products LoadList(CXFilters _Filters, int nLevel)
		{
			// Filter-based list loads are handed to ProductsBase_.Fetch.
			return NorthWind.BusinessObject.ProductsBase_.Fetch(_Filters, nLevel);
		}

		/// <summary>Assembly specific LoadList Method.</summary>
		public static NorthWind.BusinessObject.Products LoadListFromObj
			(NorthWind.BusinessObject.Product obj, int nLevel)
		{
			// For a new product this returns a one-item collection without a store call; otherwise
			// it loads by filters built from the product.
			return NorthWind.BusinessObject.ProductsBase_.Fetch(obj, nLevel);
		}

		/// <summary>Delete an  object.</summary>
		public static void Delete (
			int vProductID, int nLevel
		) 
		{
			// Deletes by key alone; no Product instance is loaded for it.
			CSLA.DataPortal.Delete(
				new Criteria(typeof(NorthWind.BusinessObject.Product), nLevel, "ProductID", vProductID));
		}

		/// <summary>Create a new object.</summary>
		public static NorthWind.BusinessObject.Product newProduct () 
		{
			// Create passes a Criteria that carries only the type and level 0, with no key field.
			return (NorthWind.BusinessObject.Product)
				CSLA.DataPortal.Create(new Criteria(typeof(NorthWind.BusinessObject.Product), 0));
		}


		/// <summary>Load a Products business object from a Where clause.</summary>
		public static NorthWind.BusinessObject.Products LoadListByWhereSQL(string strWhereClause, int nLevel)
		{
			// The where-clause text is passed on unchanged to ProductsBase_.Fetch.
			return NorthWind.BusinessObject.ProductsBase_.Fetch(strWhereClause, nLevel);
		}


		/// <summary>
		///		Add common behaviors.
		/// </summary>
		/// <remarks>
		/// Override this method to add additional business rules
		/// to an object. Remember to call MyBase.AddBusinessRules()
		/// so the business rules from all base classes are also added
		/// to the object.
		/// </remarks>
		protected override void AddBusinessRules() 
		{
			// Base rules are added first. This object is then set as the rule target, so the rules
			// registered next apply to it.
			base.AddBusinessRules();
			
			// The 40 and 20 length limits registered next match the sizes in the CXDBField
			// attributes of ProductName and QuantityPerUnit.
			BrokenRules.SetTargetObject(this);

			// Add the rules in with associated arguments
      //Check the maximum length of ProductName
			BrokenRules.AddRule(
				new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "ProductName",
				new MaxLengthArgs("ProductName", 40));

      //Check the maximum length of QuantityPerUnit
			BrokenRules.AddRule(
				new CSLA.BrokenRules.RuleHandler(ValidationRulesBase.rlMaxFieldLength), "QuantityPerUnit",
				new MaxLengthArgs("QuantityPerUnit", 20));
			
			//CheckRules method used to break rules down
			if(this.mblnIgnoreCheckRules==false )
      {
        // Runs all rules once after they are registered, unless mblnIgnoreCheckRules is set, so
        // broken rules are known from the start.
        BrokenRules.CheckRules();
      }
		}

    // Use this to let the base class know which StringResourceManager we are using to resolve
    // FriendlyName for the fields. Derived class should override this if needed.
		protected override ResourceManager StringResourceManager
		{
			get
			{
        // Field captions such as ID_cap_Product_ProductName are resolved through this shared
        // resource manager.
        return LibResourceManager.gResourceManager; // Set to the correct ResourceManager                
			}
		}

		protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(PropertyDescriptor oProp)
		{
			// Each property descriptor is wrapped in a BusinessPropertyDescriptor.
			return new BusinessPropertyDescriptor(oProp);
		}
		
		/// <summary>
		/// Accessor Property for 	CategoryIDLookupList
		/// </summary>
		public virtual DataView GetCategoryIDLookupList(CXLookupCallTypeConstants callType)
		{
			// Uses the object's LookupObject when one is set, and otherwise a new Lookup, then
			// asks GetPropertyLookupList for GetCategoriesList data for CategoryID. The CategoryID
			// setter treats the first column of the returned view as the key.
			LookupBase oLookupToUse;
			if(LookupObject == null)
			{
				oLookupToUse = new Lookup();
			}
			else
			{
				oLookupToUse = LookupObject;
			}
			return GetPropertyLookupList(oLookupToUse, "GetCategoriesList", "CategoryID", callType);
		}// End if GetCategoryIDLookupList
		
		/// <summary>
		/// Accessor Property for 	SupplierIDLookupList
		/// </summary>
		public virtual DataView GetSupplierIDLookupList(CXLookupCallTypeConstants callType)
		{
			// Works like GetCategoryIDLookupList, but requests GetSupplierList for SupplierID.
			LookupBase oLookupToUse;
			if(LookupObject == null)
			{
				oLookupToUse = new Lookup();
			}
			else
			{
				oLookupToUse = LookupObject;
			}
			return GetPropertyLookupList(oLookupToUse, "GetSupplierList", "SupplierID", callType);
		}// End if GetSupplierIDLookupList

	}  // End of Product BaseClass
	

	/////////////////////////////////////////
	//  Product class Definition
	////////////////////////////////////////
	/// <summary>Product class</summary>
	[Serializable]  
	public  class Product : ProductBase_
	{
		// Constructor is not Public, use Load or LoadByFK to create instances
		protected Product()
		{
		}

	}  // End of Product Class
}  // End of Namespace
