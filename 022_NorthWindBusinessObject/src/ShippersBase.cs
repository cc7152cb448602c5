/*
 * Provides the shipper collection: a typed indexer, add and remove by object or by ShipperID, and
 * membership checks in both the live list and the base class's deletedList. Every add goes through
 * AddtoList, which throws on a shipper already present. Static Fetch overloads run CSLA.DataPortal
 * with filter or where-clause criteria. The overload that takes a shipper wraps a new shipper
 * without a store call and otherwise loads by filters built from it.
 */
using System;
using CSLA;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;

namespace NorthWind.BusinessObject
{
	/// <summary>Shipper Item list base class</summary>
	/// <remarks>
	/// The elements of the collection are Shipper objects.
	/// </remarks>
	[Serializable]  
	public abstract class ShippersBase_ : VelreLor.BusinessObject.BusinessCollectionBaseDerived
	{
		public override Type BusinessType
		{
			get{return typeof(NorthWind.BusinessObject.Shipper);}
		}				

		public virtual NorthWind.BusinessObject.Shipper this[int index]
		{
			get 
			{
				// The cast throws InvalidCastException for a non-Shipper item, and an out-of-range
				// index throws from List.
				return (Shipper)this.List[index];
			}
		}


		/// <summary>Add an object to the collection.</summary>
		public virtual void Add (NorthWind.BusinessObject.Shipper objBO)
		{
			AddtoList(objBO);
		}

		/// <summary>Add an object to the collection.</summary>
		public virtual void Add (
			int vShipperID)
		{
			// Fetches the shipper at level 0 before the duplicate check, so a duplicate ID is
			// still loaded before AddtoList throws.
			this.AddtoList(
				NorthWind.BusinessObject.ShipperBase_.Load(
					vShipperID, 0));
		}


		/// <summary>Add an object to the collection.</summary>
		protected virtual void AddtoList (NorthWind.BusinessObject.Shipper objBO)
		{
			// A linear scan with Equals finds duplicates. Adding the same shipper twice throws a
			// plain Exception on the second add.
			if(!Contains(objBO))
			{
				List.Add(objBO);	
			}
			else
			{
				throw new Exception("Shipper already assigned");
			}		
		}


		/// <summary>Remove an object from the collection.</summary>
		public virtual void Remove (NorthWind.BusinessObject.Shipper objBO)
		{
			List.Remove(objBO);
		}

		/// <summary>Remove an object from the collection.</summary>
		public virtual void Remove (
			int vShipperID)
		{
			// Removes only the first shipper whose ShipperID matches. The break ends the loop once
			// the list has changed.
			foreach (NorthWind.BusinessObject.Shipper objBO in this.List)
			{
				if (
					object.Equals(objBO.ShipperID, vShipperID))
				{
					this.Remove(objBO);
					break;
				}
			}
		}				

		/// <summary>Determine if the object is contained in the collection</summary>
		public  bool Contains (NorthWind.BusinessObject.Shipper objBO)
		{
			foreach (NorthWind.BusinessObject.Shipper objBOItem in this.List)
			{
				if(objBOItem.Equals(objBO))
				{
					return true;
				}	
			}
			return false;
		}

		public  bool ContainsDeleted (NorthWind.BusinessObject.Shipper objBO)
		{
			// Looks in the base class's deletedList instead of the live list.
			foreach (NorthWind.BusinessObject.Shipper objBOItem in this.deletedList)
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
			int vShipperID)
		{
			// Compares keys through object.Equals on the boxed ints, so 5 matches only a shipper
			// whose ShipperID is 5.
			foreach (NorthWind.BusinessObject.Shipper objBO in this.List)
			{
				if (
					object.Equals(objBO.ShipperID, vShipperID))
				{
					return true;
				}
			}


			return false;
		}
        
		public  bool ContainsDeleted (
			int vShipperID)
		{
			foreach (NorthWind.BusinessObject.Shipper objBO in this.deletedList)
			{
				if (
					object.Equals(objBO.ShipperID, vShipperID))
				{
					return true;
				}
			}


			return false;
		}
		/// <summary>Constructor</summary>
		protected ShippersBase_()
		{
			// Enables add, edit, remove, find and sort for bound controls.
			AllowRemove = true;
			AllowNew = true;
			AllowEdit = true;
			AllowFind = true;
			AllowSort = true;
		}


		/// <summary>Create a new Shippers collection</summary>
		internal static NorthWind.BusinessObject.Shippers newShippers ()
		{			
			return (NorthWind.BusinessObject.Shippers)
				new NorthWind.BusinessObject.Shippers();
		}

		/// <summary>Generic Fetch method</summary>
		public static Shippers Fetch(
			CXFilters _Filters, int nLevel)
		{
			// The criteria carry the collection type, the filters and the level.
			return (NorthWind.BusinessObject.Shippers) 
				CSLA.DataPortal.Fetch(new CriteriaForFilters(typeof(NorthWind.BusinessObject.Shippers), _Filters, nLevel));
		}

		/// <summary>Assembly specific Fetch method</summary>
		public static Shippers Fetch(
			string strWhereClause, int nLevel)
		{
			return (NorthWind.BusinessObject.Shippers) 
				CSLA.DataPortal.Fetch(new CriteriaForWhereClause(typeof(NorthWind.BusinessObject.Shippers),strWhereClause, nLevel));
		}

		/// <summary>Assembly specific Fetch method</summary>
		/// <remarks>
		/// If the object passed in is new we just add it to a new collection. 
		/// If the object has been saved to the database we will set up the necessary filter 
		/// and do a load.  If any fields are added to the key for the table then 
		/// this code will need to be changed.
		/// </remarks>	
		public static Shippers Fetch(
			NorthWind.BusinessObject.Shipper obj, int nLevel)
		{
			// Is this a new object. If so just create a collection and add the object
			// to avoid an unnecessary trip to the database.
			if(obj.IsNew)
			{
				// A new shipper is wrapped in a fresh collection through Add, so no store call is
				// made.
				NorthWind.BusinessObject.Shippers 
					objList = 
					new NorthWind.BusinessObject.Shippers();
				objList.Add(obj);

				return objList;
			} 
			else 
			{
				// If this object is already saved, load it from the DB

				
				return NorthWind.BusinessObject.ShippersBase_.Fetch
					(MakeFilters(obj), nLevel);
			}		
		} // End of Fetch Method

	} // End of ShippersBase	


	/////////////////////////////////////////
	//  Shippers class Definition
	////////////////////////////////////////
	/// <summary>Shipper Item list collection class</summary>
	[Serializable]
	public class Shippers : ShippersBase_
	{
		public Shippers(){}

	}  // End of Shippers Class
}  // End of Namespace
