/*
 * Holds the quantity ordered in one color for an order line, keyed by LineID, ProductID and
 * OrderID. Its setters act only when a value changes, and then check rules and mark the object
 * dirty. Setting Color checks the new value against a color lookup list and flags the property
 * when it is not found, but keeps the value either way. A rule added in AddBusinessRules limits
 * Color to 50 characters. LineID has no setter, and static methods wrap DataPortal calls for
 * create, fetch, list and delete.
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
	/// The table is read on its own with no join, since every field here lives in this table.
	/// </summary>
	[CXDBTable(TableName="[Order Detail Color]" , SelectFromClause="[Order Detail Color] ")]
	[Serializable]
	abstract public class OrderDetailColorBase_ : BusinessBaseDerived
	{
				
				[CXPropertyVar(PropertyName="Color")]
				protected string mstrColor = "";
				
				[CXPropertyVar(PropertyName="OrderID")]
				protected int mlngOrderID;
				
				[CXPropertyVar(PropertyName="ProductID")]
				protected int mlngProductID;
				
				[CXPropertyVar(PropertyName="Qty")]
				protected int mlngQty;
				
				/// <summary>
				/// Backing field for LineID; nothing in this class assigns it, because the property
				/// has only a getter.
				/// </summary>
				[CXPropertyVar(PropertyName="LineID")]
				protected int mlngLineID;
				
				[CXPropertyVar(PropertyName="LineIDOLD___")]
				protected int mlngLineIDOLD___;
				
				[CXPropertyVar(PropertyName="ProductIDOLD___")]
				protected int mlngProductIDOLD___;
				
				[CXPropertyVar(PropertyName="OrderIDOLD___")]
				protected int mlngOrderIDOLD___;
				
				
				// Constructor

				protected OrderDetailColorBase_()
				{
					
					this.SetParentPointerForChildren();
				}
			
				protected virtual int LineIDOLD___
				{
          get{return mlngLineIDOLD___;}
          set{mlngLineIDOLD___ = value;}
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
				
		[NullValue("")]
		[CXDBField(  DBFieldName="Color" , DataType=202, Size=50)]
		[BusinessProperty("ID_cap_OrderDetailColor_Color")]
		public virtual string Color
		{
			get
			{
			
				if (IsReadOK(@"Color"))
				{
					
					return mstrColor;
				}
				else
				{
					return string.Empty;
				}
			}
			set
			{
				if (IsWriteOK(@"Color")) 
				{
                
					// Equal strings leave the object untouched; object.Equals compares string
					// contents here, not references.
					if (!object.Equals(mstrColor, value))
					{
						mstrColor = value;
						
							bool blnAssigned = false; 
							// GetColorLookupList falls back to a new Lookup when no LookupObject is
							// attached, so a newly set color is searched either way.
							DataView vw;
							vw = GetColorLookupList(CXLookupCallTypeConstants.FindByID);
							int intIndex;
							intIndex = 0;
							if (vw != null)
							{
								// DataView.Find needs a sort key, so the view is sorted on its
								// first column, which the search treats as the color value.
								vw.Sort = vw.Table.Columns[0].ColumnName;
								// Example: setting Red when the first column holds Red finds a
								// row and clears the flag; a value missing from the list
								// returns -1 and leaves blnAssigned false.
								intIndex = vw.Find(mstrColor);
								if (intIndex != -1)
								{
									blnAssigned = true;
									PropertyHasInvalidLookupValue("Color", false);
								}
								// Removes the sort again so the view has no sort order once
								// the search is done.
								vw.Sort = string.Empty;
							}
							if (! blnAssigned)
							{
								// The unmatched value stays in mstrColor and is still checked and
								// marked dirty below; only the invalid-lookup flag records the
								// miss.
								PropertyHasInvalidLookupValue("Color", true);
								 
								 
							}
						
						if (! mblnIgnoreCheckRules)
						{
                        
                            this.BrokenRules.CheckRules("Color");
							MarkDirty("Color");
						}
                        
					}
				}
			}
		}
		
		[BusinessProperty("ID_cap_OrderDetailColor_OrderID")]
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
		
		/// <summary>
		/// Part of the three-field key; together with OrderID it is also the value the parent
		/// line's OrderDetailColors collection links on.
		/// </summary>
		[CXDBField(DBFieldName="ProductID" , DataType=3, Size=4 , Flags=CXDBFieldFlags.PrimaryKey)]
		[NullValue(0)]
		[BusinessProperty("ID_cap_OrderDetailColor_ProductID")]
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
						mlngProductID = value;
						
						if (! mblnIgnoreCheckRules)
						{
                        
                            this.BrokenRules.CheckRules("ProductID");
							MarkDirty("ProductID");
						}
                        
					}
				}
			}
		}
		
		[NullValue(0)]
		[CXDBField(  DBFieldName="Qty" , DataType=3, Size=4)]
		[BusinessProperty("ID_cap_OrderDetailColor_Qty")]
		public virtual int Qty
		{
			get
			{
			
				if (IsReadOK(@"Qty"))
				{
					
					return mlngQty;
				}
				else
				{
					return 0;
				}
			}
			set
			{
				if (IsWriteOK(@"Qty")) 
				{
                
					if (!object.Equals(mlngQty, value))
					{
						mlngQty = value;
						
						if (! mblnIgnoreCheckRules)
						{
                        
                            this.BrokenRules.CheckRules("Qty");
							MarkDirty("Qty");
						}
                        
					}
				}
			}
		}
		
		/// <summary>
		/// The flags mark this as part of the key and as an identity column; with no setter, code
		/// outside this class cannot change it through the property.
		/// </summary>
		[BusinessProperty("ID_cap_OrderDetailColor_LineID")]
		[CXDBField(DBFieldName="LineID" , DataType=3, Size=4 , Flags=CXDBFieldFlags.PrimaryKey | CXDBFieldFlags.Identity | CXDBFieldFlags.TimeStamp)]
		public virtual int LineID
		{
			get
			{
			
				if (IsReadOK(@"LineID"))
				{
					
					return mlngLineID;
				}
				else
				{
					return 0;
				}
			}
			
		}		
		

    public override System.Type BusinessCollectionType
    {
			get{return typeof(OrderDetailColors);}
    }
		
		/// <summary>
		/// Builds criteria from all three key values plus the load level and casts the DataPortal
		/// result to OrderDetailColor.
		/// </summary>
		public static OrderDetailColor Fetch(int vLineID ,int vProductID ,int vOrderID, int nLevel)
		{
      Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetailColor), nLevel , "LineID", vLineID  , "ProductID", vProductID  , "OrderID", vOrderID );
			return (OrderDetailColor) CSLA.DataPortal.Fetch(_Criteria);
		}
		
        /// <summary>
        /// Builds the same criteria and makes the same DataPortal fetch as Fetch; the collection's
        /// key-based Add uses this method.
        /// </summary>
        public static OrderDetailColor Load(int vLineID ,int vProductID ,int vOrderID, int nLevel)
		{
	  Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetailColor), nLevel , "LineID", vLineID  , "ProductID", vProductID  , "OrderID", vOrderID );
			return (OrderDetailColor) CSLA.DataPortal.Fetch(_Criteria);
		}
		
		public static OrderDetailColors LoadList(CXFilters _Filters, int nLevel)
		{
			return OrderDetailColors.Fetch(_Filters, nLevel);
		}
		
		public static OrderDetailColors LoadListFromObj(OrderDetailColor obj, int nLevel)
		{
			return OrderDetailColors.Fetch(obj, nLevel);
		}
        
		/// <summary>
		/// Deletes by all three key values without loading the entry first.
		/// </summary>
		public static void Delete(int vLineID ,int vProductID ,int vOrderID, int nLevel)
		{
			Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetailColor), nLevel , "LineID", vLineID  , "ProductID", vProductID  , "OrderID", vOrderID );
			CSLA.DataPortal.Delete( _Criteria);
		}
		
		/// <summary>
		/// Level 0 and no key values; the new entry comes from DataPortal.Create.
		/// </summary>
		public static OrderDetailColor newOrderDetailColor()
		{
			Criteria _Criteria;
			_Criteria = new Criteria(typeof(OrderDetailColor), 0 );
			return (OrderDetailColor) CSLA.DataPortal.Create(_Criteria);
		}
		
		
		/// <summary>
		/// The where clause text is handed on unchanged to OrderDetailColors.Fetch.
		/// </summary>
		public static OrderDetailColors LoadListByWhereSQL(string strWhereClause, int nLevel) 
		{
			return OrderDetailColors.Fetch(strWhereClause, nLevel);
		}
		
		
		protected override void AddBusinessRules()
		{
			base.AddBusinessRules();
			
			this.BrokenRules.SetTargetObject(this);
			// Color is limited to 50 characters, matching the Size on its field mapping.
			this.BrokenRules.AddRule(new RuleHandler(ValidationRulesBase.rlMaxFieldLength), "Color", new MaxLengthArgs(@"Color", 50));
			
            
			// Unless rule checking is off, runs every rule once so a new entry starts with its
			// broken rules known.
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
		/// Uses the attached LookupObject when present, else a new Lookup, and asks for the list
		/// named GetColorList for Color.
		/// </summary>
		public virtual DataView GetColorLookupList(CXLookupCallTypeConstants callType)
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
			return GetPropertyLookupList(objLookup, "GetColorList", "Color" , callType);
		}
	}
}
