/*
 * Provides the product collection: a typed indexer over the base List, add and remove by object or
 * by ProductID, and membership checks in both the live list and the base class's deletedList.
 * Every add goes through AddtoList, which throws when the product is already present. The static
 * Fetch overloads run CSLA.DataPortal with filter or where-clause criteria. The overload that
 * takes a product skips the store for a new product and otherwise loads by filters built from it.
 */
using System;
using CSLA;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;

namespace NorthWind.BusinessObject
{
	/// <summary>Product Item list base class</summary>
	/// <remarks>
	/// The elements of the collection are Product objects.
	/// </remarks>
	[Serializable]  
	public abstract class ProductsBase_ : VelreLor.BusinessObject.BusinessCollectionBaseDerived
	{
		public override Type BusinessType
		{
			get{return typeof(NorthWind.BusinessObject.Product);}
		}				

		public virtual NorthWind.BusinessObject.Product this[int index]
		{
			get 
			{
				// The cast throws InvalidCastException if a non-Product item is in the list, and
				// an out-of-range index throws from List.
				return (Product)this.List[index];
			}
		}


		/// <summary>Add an object to the collection.</summary>
		public virtual void Add (NorthWind.BusinessObject.Product objBO)
		{
			AddtoList(objBO);
		}

		/// <summary>Add an object to the collection.</summary>
		public virtual void Add (
			int vProductID)
		{
			// Loads the product from the store at level 0 first, so a duplicate ID still causes a
			// fetch before AddtoList throws.
			this.AddtoList(
				NorthWind.BusinessObject.ProductBase_.Load(
					vProductID, 0));
		}


		/// <summary>Add an object to the collection.</summary>
		protected virtual void AddtoList (NorthWind.BusinessObject.Product objBO)
		{
			// Duplicates are found by a linear scan using Equals. A match throws a plain
			// Exception, so adding the same product twice fails on the second add.
			if(!Contains(objBO))
			{
				List.Add(objBO);	
			}
			else
			{
				throw new Exception("Product already assigned");
			}		
		}


		/// <summary>Remove an object from the collection.</summary>
		public virtual void Remove (NorthWind.BusinessObject.Product objBO)
		{
			List.Remove(objBO);
		}

		/// <summary>Remove an object from the collection.</summary>
		public virtual void Remove (
			int vProductID)
		{
			// Removes only the first item whose ProductID matches. The break ends the enumeration
			// right after the list changes.
			foreach (NorthWind.BusinessObject.Product objBO in this.List)
			{
				if (
					object.Equals(objBO.ProductID, vProductID))
				{
					this.Remove(objBO);
					break;
				}
			}
		}				

		/// <summary>Determine if the object is contained in the collection</summary>
		public  bool Contains (NorthWind.BusinessObject.Product objBO)
		{
			foreach (NorthWind.BusinessObject.Product objBOItem in this.List)
			{
				// An item matches when its Equals returns true for objBO.
				if(objBOItem.Equals(objBO))
				{
					return true;
				}	
			}
			return false;
		}

		public  bool ContainsDeleted (NorthWind.BusinessObject.Product objBO)
		{
			// Searches the base class's deletedList instead of the live list.
			foreach (NorthWind.BusinessObject.Product objBOItem in this.deletedList)
			{
				if(objBOItem.Equals(objBO))
				{
					return true;
				}	
			}
			return false;
		}
		/// <summary>Determine if the object is contained in the collection</summary>
		public  bool Contains (
			int vProductID)
		{
			foreach (NorthWind.BusinessObject.Product objBO in this.List)
			{
				if (
					object.Equals(objBO.ProductID, vProductID))
				{
					return true;
				}
			}


			return false;
		}
        
		public  bool ContainsDeleted (
			int vProductID)
		{
			foreach (NorthWind.BusinessObject.Product objBO in this.deletedList)
			{
				// Matches by key against deletedList and stops at the first hit.
				if (
					object.Equals(objBO.ProductID, vProductID))
				{
					return true;
				}
			}


			return false;
		}
		/// <summary>Constructor</summary>
		protected ProductsBase_()
		{
			// Turns on every editing flag so bound controls may add, edit, remove, find and sort.
			AllowRemove = true;
			AllowNew = true;
			AllowEdit = true;
			AllowFind = true;
			AllowSort = true;
		}


		/// <summary>Create a new Products collection</summary>
		internal static NorthWind.BusinessObject.Products newProducts ()
		{			
			return (NorthWind.BusinessObject.Products)
				new NorthWind.BusinessObject.Products();
		}

		/// <summary>Generic Fetch method</summary>
		public static Products Fetch(
			CXFilters _Filters, int nLevel)
		{
			// The criteria carry the collection type, the filters and the level.
			return (NorthWind.BusinessObject.Products) 
				CSLA.DataPortal.Fetch(new CriteriaForFilters(typeof(NorthWind.BusinessObject.Products), _Filters, nLevel));
		}

		/// <summary>Assembly specific Fetch method</summary>
		public static Products Fetch(
			string strWhereClause, int nLevel)
		{
			return (NorthWind.BusinessObject.Products) 
				CSLA.DataPortal.Fetch(new CriteriaForWhereClause(typeof(NorthWind.BusinessObject.Products),strWhereClause, nLevel));
		}

		/// <summary>Assembly specific Fetch method</summary>
		/// <remarks>
		/// If the object passed in is new we just add it to a new collection. 
		/// If the object has been saved to the database we will set up the necessary filter 
		/// and do a load.  If any fields are added to the key for the table then 
		/// this code will need to be changed.
		/// </remarks>	
		public static Products Fetch(
			NorthWind.BusinessObject.Product obj, int nLevel)
		{
			// Is this a new object. If so just create a collection and add the object
			// to avoid an unnecessary trip to the database.
			if(obj.IsNew)
			{
				// A new product is wrapped in a fresh collection through Add, so no store call is
				// made.
				NorthWind.BusinessObject.Products 
					objList = 
					new NorthWind.BusinessObject.Products();
				objList.Add(obj);

				return objList;
			} 
			else 
			{
				// If this object is already saved, load it from the DB

				
				return NorthWind.BusinessObject.ProductsBase_.Fetch
					(MakeFilters(obj), nLevel);
			}		
		} // End of Fetch Method

	} // End of ProductsBase	


	/////////////////////////////////////////
	//  Products class Definition
	////////////////////////////////////////
	/// <summary>Product Item list collection class</summary>
	[Serializable]
	public class Products : ProductsBase_
	{
		public Products(){}

	}  // End of Products Class
}  // End of Namespace
