/*
 * Holds one sales-order line keyed by OrderID and ProductID. Its property setters act only when a
 * value really changes, and then check rules and mark the object dirty. Setting ProductID also
 * resolves the product name: first from the lookup list in LookupObject, otherwise by a direct
 * query on Products, and it flags the property when no product matches. Two child collections,
 * serial numbers and per-color quantities, are created empty in the constructor, linked back to
 * this object, and filled from the database on demand by their Load methods. Static methods wrap
 * CSLA DataPortal calls for create, fetch, list and delete.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Resources;
using CSLA;
using static CSLA.BrokenRules;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using VelreLor.BusinessObject.Filters;

using System.Data ;

namespace NorthWind.BusinessObject
{
	/// <summary>
	/// The join names Products as Products_ProductID, the alias the ProductName field reads from,
	/// so a line read through this clause carries its product name.
	/// </summary>
	[CXDBTable(TableName="[Order Details]" , SelectFromClause="[Order Details]  INNER JOIN Products AS Products_ProductID  ON [Order Details].ProductID = Products_ProductID.ProductID")]
	[Serializable]
	abstract public class OrderDetailBase_ : BusinessBaseDerived
	{
				
				[CXPropertyVar(PropertyName="Discount")]
				protected float msngDiscount;
				
				[CXPropertyVar(PropertyName="OrderID")]
				protected int mlngOrderID;
				
				[CXPropertyVar(PropertyName="ProductID")]
				protected int mlngProductID;
                
				[CXPropertyVar(PropertyName="ProductName")]
				protected string mstrProductName = "";
				
				[CXPropertyVar(PropertyName="Quantity")]
				protected short mintQuantity;
				
				[CXPropertyVar(PropertyName="UnitPrice")]
				protected decimal mcurUnitPrice;
				
				[CXPropertyVar(PropertyName="ProductIDOLD___")]
				protected int mlngProductIDOLD___;
				
				[CXPropertyVar(PropertyName="OrderIDOLD___")]
				protected int mlngOrderIDOLD___;
            				
				
				[CXPropertyVar(PropertyName="OrderDetailSNs")]
				protected OrderDetailSNs mcolOrderDetailSNs;
				/// <summary>
				/// Stays false until LoadOrderDetailSNs fills the collection; while it is true,
				/// later loads without a reset do nothing.
				/// </summary>
				protected bool mblnOrderDetailSNsIsLoaded = false;
				
				
				[CXPropertyVar(PropertyName="OrderDetailColors")]
				protected OrderDetailColors mcolOrderDetailColors;
				protected bool mblnOrderDetailColorsIsLoaded = false;
				
				// Constructor

				protected OrderDetailBase_()
				{
					// Both collections are created before SetParentPointerForChildren, so that
					// call has both children to link to this line.
					mcolOrderDetailSNs = OrderDetailSNsBase_.newOrderDetailSNs();
					mcolOrderDetailColors = OrderDetailColorsBase_.newOrderDetailColors();
					
					this.SetParentPointerForChildren();
				}
			
				protected virtual int ProductIDOLD___
				{
          get{return mlngProductIDOLD___;}
          set{mlngProductIDOLD___ = value;}
				}
				
				protected virtual int OrderIDOLD___
				{
          get{return mlngOrderIDOLD___;}
          set{mlngOrderIDOLD___ = value;}
				}
				
		[NullValue(0)]
		[CXDBField(  DBFieldName="Discount" , DataType=4, Size=4)]
		[CXRule("rlDiscount")]
        [BusinessProperty("ID_cap_OrderDetail_Discount")]
		public virtual float Discount
		{
			get
			{
			
				// When read access is denied the getter returns 0 instead of the stored value, and
				// Subtotal, which reads through the getters, then sees 0 as well.
				if (IsReadOK(@"Discount"))
				{
					
					return msngDiscount;
				}
				else
				{
					return 0;
				}
			}
			set
			{
				if (IsWriteOK(@"Discount")) 
				{
                
					// Assigning the value already held does nothing at all: no rule check and no
					// dirty mark.
					if (!object.Equals(msngDiscount, value))
					{
						msngDiscount = value;
						
						// While rule checking is switched off the new value is stored but neither
						// validated nor marked dirty.
						if (! mblnIgnoreCheckRules)
						{
                        
                            // Runs the rlDiscount rule registered in AddBusinessRules for this
                            // property before marking it dirty.
                            this.BrokenRules.CheckRules("Discount");
							MarkDirty("Discount");
						}
                        
					}
				}
			}
		}
		
		/// <summary>
		/// One half of the primary key with ProductID; both child collections are linked to this
		/// line through these two values.
		/// </summary>
		[BusinessProperty("ID_cap_OrderDetail_OrderID")]
		[NullValue(0)]
		[CXDBField(DBFieldName="OrderID" , DataType=3, Size=4 , Flags=CXDBFieldFlags.PrimaryKey)]
		public virtual int OrderID
		{
			get
			{
			
				if (IsReadOK(@"OrderID"))
				{
					
					return mlngOrderID;
				}
				else
				{
					return 0;
				}
			}
			set
			{
				if (IsWriteOK(@"OrderID")) 
				{
                
					if (!object.Equals(mlngOrderID, value))
					{
						mlngOrderID = value;
						
						if (! mblnIgnoreCheckRules)
						{
                        
                            this.BrokenRules.CheckRules("OrderID");
							MarkDirty("OrderID");
						}
                        
					}
				}
			}
		}
		
		[CXDBField(DBFieldName="ProductID" , DataType=3, Size=4 , Flags=CXDBFieldFlags.PrimaryKey)]
		[NullValue(0)]
		[BusinessProperty("ID_cap_OrderDetail_ProductID")]
		public virtual int ProductID
		{
			get
			{
			
				if (IsReadOK(@"ProductID"))
				{
					
					return mlngProductID;
				}
				else
				{
					return 0;
				}
			}
			set
			{
				if (IsWriteOK(@"ProductID")) 
				{
                
					if (!object.Equals(mlngProductID, value))
					{
						// The field is updated first so that the lookup search and the fallback
						// query below both use the new id; setting the same id again skips them
						// and keeps the old name.
						mlngProductID = value;
						
							// Becomes true only when the lookup list holds the id; if it stays
							// false, the fallback branch below decides the name and the flag.
							bool blnAssigned = false; 
							// The lookup list is searched only when a LookupObject is attached;
							// without one the code goes straight to the fallback.
							if (LookupObject != null)
							{
								DataView vw;
								vw = GetProductIDLookupList(CXLookupCallTypeConstants.FindByID);
								int intIndex;
								intIndex = 0;
								if (vw != null)
								{
									// DataView.Find needs a sort key, so the view is sorted on its
									// first column, which the search treats as the product id.
									vw.Sort = vw.Table.Columns[0].ColumnName;
									intIndex = vw.Find(mlngProductID);
									if (intIndex != -1)
									{
										 
						 
                                    // A null ProductName in the matching row gives an empty name
                                    // instead of a failed cast.
                                    if (vw[intIndex].Row.IsNull("ProductName"))
									{
										mstrProductName = string.Empty;
									}
									else
									{
										mstrProductName = (string)(vw[intIndex]["ProductName"]);
									} 	
							 
										 
										blnAssigned = true;
										// Clears any invalid-lookup flag left on ProductID by an
										// earlier value.
										PropertyHasInvalidLookupValue("ProductID", false);
									}
									// Removes the sort again so the view has no sort order once
									// the search is done.
									vw.Sort = string.Empty;
								}
							}
							if (! blnAssigned)
							{
								// With no lookup filter text for ProductID the product is read
								// straight from Products; with filter text the id counts as not
								// found, the name is cleared and the property is flagged.
								if (FeedLookupFilter("ProductID") == string.Empty)
								{
                                    // Example: ProductID 11 runs SELECT ProductName FROM Products
                                    // WHERE ProductID=11. No row flags the property and clears the
                                    // name; a row with a null name clears the name but leaves the
                                    // property valid.
                                    DataSet oDS = DatabaseHelper.SQLToDataSet(@"SELECT ProductName FROM Products WHERE ProductID=" + mlngProductID.ToString() ,CommandType.Text);

									bool blnFound = (oDS.Tables[0].Rows.Count > 0);
									PropertyHasInvalidLookupValue("ProductID", ! blnFound);
									if (blnFound)
									{
										if (!oDS.Tables[0].Rows[0].IsNull(0))
										{
											mstrProductName = (string) oDS.Tables[0].Rows[0][0];
										}
										else
										{
											mstrProductName = string.Empty;
										}
									}
									else
									{
										mstrProductName = string.Empty;
									}
								}
								else
								{
									mstrProductName = string.Empty;
									PropertyHasInvalidLookupValue("ProductID", true);
								}
								 
								 
							}
						
						// Name resolution above runs even while rule checking is off; only the
						// rule check and the dirty mark depend on it.
						if (! mblnIgnoreCheckRules)
						{
                        
                            this.BrokenRules.CheckRules("ProductID");
							MarkDirty("ProductID");
						}
                        
					}
				}
			}
		}
		
		
		/// <summary>
		/// Has no setter; the value is set only by the ProductID setter or read from the joined
		/// Products column through this field mapping.
		/// </summary>
		[CXDBField(DBFieldName="[Products_ProductID].[ProductName]" , FieldAlias="ProductName" , Flags=CXDBFieldFlags.LookupField)]
		public virtual string ProductName
		{
			get
			{
            
				return mstrProductName; 
			
			}
			
		}		
		
		[BusinessProperty("ID_cap_OrderDetail_Quantity")]
		[NullValue(0)]
		[CXDBField(  DBFieldName="Quantity" , DataType=2, Size=2)]
		public virtual short Quantity
		{
			get
			{
			
				if (IsReadOK(@"Quantity"))
				{
					
					return mintQuantity;
				}
				else
				{
					return 0;
				}
			}
			set
			{
				if (IsWriteOK(@"Quantity")) 
				{
                
					if (!object.Equals(mintQuantity, value))
					{
						mintQuantity = value;
						
						if (! mblnIgnoreCheckRules)
						{
                        
                            this.BrokenRules.CheckRules("Quantity");
							MarkDirty("Quantity");
						}
                        
					}
				}
			}
		}
		
		
		[NullValue(0)]
		[CXDBField(  DBFieldName="UnitPrice" , DataType=6, Size=8)]
		[BusinessProperty("ID_cap_OrderDetail_UnitPrice")]
		public virtual decimal UnitPrice
		{
			get
			{
			
				if (IsReadOK(@"UnitPrice"))
				{
					
					return mcurUnitPrice;
				}
				else
				{
					return 0;
				}
			}
			set
			{
				if (IsWriteOK(@"UnitPrice")) 
				{
                
					if (!object.Equals(mcurUnitPrice, value))
					{
						mcurUnitPrice = value;
						
						if (! mblnIgnoreCheckRules)
						{
                        
                            this.BrokenRules.CheckRules("UnitPrice");
							MarkDirty("UnitPrice");
						}
                        
					}
				}
			}
		}
		
		public virtual Object Subtotal
		{
			get
			{
				// Computed on every read and never stored. Example: UnitPrice 10, Discount 0.15
				// and Quantity 3 give 10 × 0.85 × 3 = 25.5, returned boxed as a decimal. The float
				// discount is converted to decimal so the arithmetic stays in decimal.
				return UnitPrice * (1-(decimal)Discount) * Quantity;
			}
		}
		
		

		/// <summary>
		/// Serial-number rows belong to this line when their OrderID and ProductID equal this
		/// line's, per the two link attributes.
		/// </summary>
		[CXChildType( typeof(OrderDetailSN))]
		[BusinessProperty("ID_cap_OrderDetailSNs")]
		[CXLinkProperty("OrderID"  , "OrderID")]
		[CXLinkProperty("ProductID"  , "ProductID")]
		public virtual OrderDetailSNs  OrderDetailSNs
		{
			get
			{
          return mcolOrderDetailSNs;
			}
      
			set
			{
          mcolOrderDetailSNs = value;
          // A collection assigned from outside is linked back to this line straight away.
          this.SetParentPointerForChildren();
			}
		}
        
		
		/// <summary>
		/// Does nothing for a new line. Otherwise it loads once, and later calls return without
		/// work unless blnReset is true.
		/// </summary>
		public virtual void LoadOrderDetailSNs(bool blnReset)
		{
			if (! IsNew)
			{
				if (! OrderDetailSNsIsLoaded || blnReset)
				{
					// The collection is replaced by a fresh empty one before loading, so a reset
					// starts from nothing.
					OrderDetailSNs = OrderDetailSNsBase_.newOrderDetailSNs();
					// Passes the collection type name and level 0 to the base loader; the link
					// attributes on the property tie the rows to this line.
					LoadRelatedChildren(typeof(OrderDetailSNs).Name, 0);
					OrderDetailSNsIsLoaded = true;
				}
			}
		}
		
		protected virtual bool OrderDetailSNsIsLoaded
		{
      get{return mblnOrderDetailSNsIsLoaded;}
      set{mblnOrderDetailSNsIsLoaded = value;}
		}		

		[BusinessProperty("ID_cap_OrderDetailColors")]
		[CXChildType( typeof(OrderDetailColor))]
		[CXLinkProperty("ProductID"  , "ProductID")]
		[CXLinkProperty("OrderID"  , "OrderID")]
		public virtual OrderDetailColors  OrderDetailColors
		{
			get
			{
          return mcolOrderDetailColors;
			}
      
			set
			{
          mcolOrderDetailColors = value;
          this.SetParentPointerForChildren();
			}
		}
        
		
		/// <summary>
		/// Follows the same rules as LoadOrderDetailSNs: skipped for new lines, loaded once unless
		/// blnReset is true, and restarted from an empty collection.
		/// </summary>
		public virtual void LoadOrderDetailColors(bool blnReset)
		{
			if (! IsNew)
			{
				if (! OrderDetailColorsIsLoaded || blnReset)
				{
					OrderDetailColors = OrderDetailColorsBase_.newOrderDetailColors();
					LoadRelatedChildren(typeof(OrderDetailColors).Name, 0);
					OrderDetailColorsIsLoaded = true;
				}
			}
		}
		
		protected virtual bool OrderDetailColorsIsLoaded
		{
      get{return mblnOrderDetailColorsIsLoaded;}
      set{mblnOrderDetailColorsIsLoaded = value;}
		}		

    public override System.Type BusinessCollectionType
    {
			get{return typeof(OrderDetails);}
    }
		
		/// <summary>
		/// Builds criteria from the two key values as name and value pairs plus the load level, and
		/// casts the DataPortal result to OrderDetail.
		/// </summary>
		public static OrderDetail Fetch(int vProductID ,int vOrderID, int nLevel)
		{
      Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetail), nLevel , "ProductID", vProductID  , "OrderID", vOrderID );
			return (OrderDetail) CSLA.DataPortal.Fetch(_Criteria);
		}
		
        /// <summary>
        /// Builds the same criteria and makes the same DataPortal fetch as Fetch.
        /// </summary>
        public static OrderDetail Load(int vProductID ,int vOrderID, int nLevel)
		{
	  Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetail), nLevel , "ProductID", vProductID  , "OrderID", vOrderID );
			return (OrderDetail) CSLA.DataPortal.Fetch(_Criteria);
		}
		
		public static OrderDetails LoadList(CXFilters _Filters, int nLevel)
		{
			return OrderDetails.Fetch(_Filters, nLevel);
		}
		
		public static OrderDetails LoadListFromObj(OrderDetail obj, int nLevel)
		{
			return OrderDetails.Fetch(obj, nLevel);
		}
        
		/// <summary>
		/// Uses the same key criteria as Fetch, so the line is removed by key without being loaded
		/// first.
		/// </summary>
		public static void Delete(int vProductID ,int vOrderID, int nLevel)
		{
			Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetail), nLevel , "ProductID", vProductID  , "OrderID", vOrderID );
			CSLA.DataPortal.Delete( _Criteria);
		}
		
		/// <summary>
		/// Level 0 and no key values; the new line, with empty child collections from the
		/// constructor, comes from DataPortal.Create.
		/// </summary>
		public static OrderDetail newOrderDetail()
		{
			Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetail), 0 );
			return (OrderDetail) CSLA.DataPortal.Create(_Criteria);
		}
		
		
		/// <summary>
		/// The where clause text is handed on unchanged to OrderDetails.Fetch.
		/// </summary>
		public static OrderDetails LoadListByWhereSQL(string strWhereClause, int nLevel) 
		{
			return OrderDetails.Fetch(strWhereClause, nLevel);
		}
		
		
		/// <summary>
		/// Registers rlDiscount for Discount. Then, unless rule checking is off, it runs every rule
		/// once so the object starts with its broken rules known.
		/// </summary>
		protected override void AddBusinessRules()
		{
			base.AddBusinessRules();
			
			this.BrokenRules.SetTargetObject(this);
			this.BrokenRules.AddRule(new RuleHandler(ValidationRules.rlDiscount), "Discount", new RuleArgs(@"Discount"));
			
            
			if (! mblnIgnoreCheckRules) this.BrokenRules.CheckRules();
            
		}
        
		protected override ResourceManager StringResourceManager 
		{
			get {return LibResourceManager.gResourceManager;}
		}
		
		protected override BusinessPropertyBaseDescriptor CustomPropertyDescriptor(System.ComponentModel.PropertyDescriptor oProp)
		{
			return new BusinessPropertyDescriptor(oProp);
		}
        
		/// <summary>
		/// Uses the attached LookupObject when there is one, else a new Lookup. It asks for the
		/// list named OrderDetail_GetProductIDProductsList for ProductID with the given call type;
		/// the ProductID setter passes FindByID.
		/// </summary>
		public virtual DataView GetProductIDLookupList(CXLookupCallTypeConstants callType)
		{
			LookupBase objLookup;
			if (LookupObject == null)
			{
				objLookup = new Lookup();
			}
			else
			{
				objLookup = LookupObject;
			}
			return GetPropertyLookupList(objLookup, "OrderDetail_GetProductIDProductsList", "ProductID" , callType);
		}
	}
}
