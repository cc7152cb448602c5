/*
 * Typed list of OrderDetailColor entries that refuses an entry it already holds and can find or
 * remove entries by their three key values. Static Fetch methods build filter or where-clause
 * criteria for DataPortal. A new entry is the exception: it is wrapped in a list of its own
 * without any fetch.
 */
using System;
using System.Data.SqlClient;
using CSLA;
using CSLA.Core;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;

namespace NorthWind.BusinessObject
{
  [Serializable()]
  abstract public class OrderDetailColorsBase_ : BusinessCollectionBaseDerived
  {
    public override System.Type BusinessType
    {
      get {return typeof(OrderDetailColor);}
    }
		
    public virtual OrderDetailColor this[int index] 
    {
      get {return (OrderDetailColor)(List[index]);}
    }

		public virtual void Add(OrderDetailColor objBO)
		{
			AddtoList(objBO);
		}
		
		public virtual void Add(int vLineID, int vProductID, int vOrderID)
		{
			// Loads the entry at level 0 first, so the duplicate check below runs against the
			// fetched object.
			AddtoList(OrderDetailColor.Load(vLineID, vProductID, vOrderID, 0));
		}
		
		protected virtual void AddtoList(OrderDetailColor objBO)
		{
			// Duplicates are judged with Equals against each held entry; a match throws instead of
			// adding the entry twice.
			if (! Contains(objBO))
			{
				List.Add(objBO);
			}
			else
			{
				throw new System.Exception("OrderDetailColor already assigned");
			}
		}

		public virtual void Remove(OrderDetailColor objBO)
		{
			List.Remove(objBO);
		}
		
		public virtual void Remove(int vLineID, int vProductID, int vOrderID)
		{
			foreach (NorthWind.BusinessObject.OrderDetailColor obj in List)
			{
				if (object.Equals(obj.LineID, vLineID) && object.Equals(obj.ProductID, vProductID) && object.Equals(obj.OrderID, vOrderID))
				{
					Remove(obj);
					// Stops after the first match, so at most one entry is removed and the loop
					// does not go on over the list it just changed.
					break;
				}
			}
		}
		
		public bool Contains(OrderDetailColor objBO)
		{
			foreach (NorthWind.BusinessObject.OrderDetailColor obj in List)
			{
				if (obj.Equals(objBO))
				{
					return true;
				}
			}
			return false;
		}
		
		public bool ContainsDeleted(OrderDetailColor objBO)
		{
			// Searches deletedList, the entries already removed, not the live list.
			foreach (NorthWind.BusinessObject.OrderDetailColor obj in deletedList)
			{
				if (obj.Equals(objBO))
				{
					return true;
				}
			}
			return false;
		}		
		
		public bool Contains(int vLineID, int vProductID, int vOrderID)
		{
			foreach (NorthWind.BusinessObject.OrderDetailColor obj in List)
			{
				if (object.Equals(obj.LineID, vLineID) && object.Equals(obj.ProductID, vProductID) && object.Equals(obj.OrderID, vOrderID))
				{
					return true;
				}
			}
			
			return false;
		}
		
		public bool ContainsDeleted(int vLineID, int vProductID, int vOrderID)
		{
			foreach (NorthWind.BusinessObject.OrderDetailColor obj in deletedList)
			{
				if (object.Equals(obj.LineID, vLineID) && object.Equals(obj.ProductID, vProductID) && object.Equals(obj.OrderID, vOrderID))
				{
					return true;
				}
			}
			
			return false;
		}


		// Constructor

		protected OrderDetailColorsBase_()
		{
			AllowRemove = true;
			AllowNew = true;
			AllowEdit = true;
			AllowFind = true;
			AllowSort = true;
		}	
		
		// Factory Method

		internal static OrderDetailColors newOrderDetailColors()
		{
			return new OrderDetailColors();
		}
		
		public static OrderDetailColors Fetch(CXFilters _Filters, int nLevel)
		{
			CriteriaForFilters _Criteria;
			_Criteria = new CriteriaForFilters(typeof(OrderDetailColors) , _Filters , nLevel );
			return (OrderDetailColors) CSLA.DataPortal.Fetch( _Criteria);
		}

		public static OrderDetailColors Fetch(string strWhereClause, int nLevel)
		{
			CriteriaForWhereClause _Criteria;
			_Criteria = new CriteriaForWhereClause(typeof(OrderDetailColors) , strWhereClause , nLevel );
			return (OrderDetailColors) CSLA.DataPortal.Fetch( _Criteria);
		}
		
		public static OrderDetailColors Fetch(OrderDetailColor obj, int nLevel)
		{
      // A new entry has nothing stored to fetch, so it is returned alone in a fresh list;
      // otherwise filters built from the entry drive the fetch.
      if (obj.IsNew)
      {
        OrderDetailColors objOrderDetailColors = new OrderDetailColors();
        objOrderDetailColors.Add(obj);
        return objOrderDetailColors;
      }
			return Fetch(MakeFilters(obj), nLevel);
		}
	}
}
