/*
 * Keeps an in-memory list of Supplier objects and loads it through the CSLA data portal by
 * filters, by where clause or by example object. Adding goes through AddtoList, which refuses an
 * item that Contains already finds. Removal and lookups by key compare SupplierID values, and the
 * deleted checks search deletedList instead of List. Loading by example skips the data portal for
 * a new object; otherwise MakeFilters turns the object into filters. The constructor turns on
 * removing, adding, editing, finding and sorting.
 */
using System;
using System.Collections.Generic;

using VelreLor.BusinessObject;
using VelreLor.BusinessObject.CustomAttribute;
using VelreLor.BusinessObject.Filters;

namespace NorthWind.BusinessObject
{
    [global::System.Serializable]
    public abstract class SuppliersBase_  :BusinessCollectionBaseDerived
    {
        #region Overriden properties
        /// <summary>
        /// Gets the Type of the BusinessCollection
        /// </summary>
        public override Type BusinessType
        {
            get { return typeof(Supplier); }
        }
        #endregion
        #region Index Operators
        /// <summary>
        /// To get the Instance of the BusinessObject from the BusinessCollection
        /// </summary>
        public virtual Supplier this[int index]
        {
            // Casts the stored item to Supplier. An out-of-range index throws, as does an item of
            // another type.
            get{return (Supplier)List[index];}
        }
        /// <summary>
        /// To Add the Instance of the BusinessObject from the BusinessCollection
        /// </summary>
        public virtual void Add(Supplier objBO)
        {
            this.AddtoList(objBO);
        }
        /// <summary>
        /// To Add the Instance of the BusinessObject from the BusinessCollection
        /// </summary>
        public virtual void Add(int vSupplierID)
        {
            // Loads the supplier with level 0 through Supplier.Load before adding it, so each call
            // makes a data portal fetch.
            this.AddtoList(Supplier.Load(vSupplierID, 0));
        }
        protected virtual void AddtoList(Supplier objBO)
        {
            // Duplicates are found by Contains, which uses each item's Equals. A second add of an
            // equal supplier throws an Exception with the message shown and leaves the list
            // unchanged.
            if (!(Contains(objBO)))
                List.Add(objBO);
            else
                throw new Exception("Supplier already assigned");
        }
        /// <summary>
        /// To Remove the Instance of the BusinessObject from the BusinessCollection
        /// </summary>
        public virtual void Remove(Supplier objBO)
        {
            List.Remove(objBO);
        }
        /// <summary>
        /// To Remove the Instance of the BusinessObject from the BusinessCollection
        /// </summary>
        public virtual void Remove(int vSupplierID)
        {
            foreach (Supplier item in List)
            {
                // Compares SupplierID with object.Equals on boxed ints, so the values compare as
                // numbers. An item whose key is unreadable reads as 0 and matches a request for 0.
                if (object.Equals(item.SupplierID, vSupplierID))
                {
                    Remove(item);
                    // Only the first match is removed, and the loop stops at once so it never
                    // continues over the list it just changed.
                    break;
                }
            }
        }
        /// <summary>
        /// To check whether the BusinessObject is present in the BusinessCollection
        /// </summary>
        public bool Contains(Supplier objBO)
        {
            foreach (Supplier obj in List)
            {
                if (obj.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// To check whether the BusinessObject is deleted
        /// </summary>
        public bool ContainsDeleted(Supplier objBO)
        {
            // Searches deletedList, not List, so it answers only for objects held there, never for
            // the live items.
            foreach (Supplier obj in this.deletedList)
            {
                if (obj.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// Note: Use this method only if WhereSQL or FilterProperties are used rather that FK 
        /// in XML based MetaData
        /// To check whether the BusinessObject is present in the BusinessCollection
        /// </summary>
        public bool Contains(int vSupplierID)
        {
            foreach (Supplier obj in List)
            {
                // Unlike Contains(Supplier), this matches on the key value alone, so two different
                // objects with SupplierID 7 both count as 7.
                if (object.Equals(obj.SupplierID, vSupplierID))
                {
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// Note: Use this method only if WhereSQL or FilterProperties are used rather that FK 
        /// in XML based MetaData
        /// To check whether the BusinessObject is deleted
        /// </summary>
        public bool ContainsDeleted(int vSupplierID)
        {
            foreach (Supplier obj in this.deletedList)
            {
                if (object.Equals(obj.SupplierID, vSupplierID))
                {
                    return true;
                }
            }
            return false;
        }
        #endregion
        protected SuppliersBase_() : base()
        {
            AllowRemove = true;
            AllowNew = true;
            AllowEdit = true;
            AllowFind = true;
            AllowSort= true;
        }
        /// <summary>
        /// To create New BusinessCollection
        /// </summary>
        internal static Suppliers newSuppliers()
        {
            // Returns an empty collection. Being internal, only this assembly can call it.
            return new Suppliers();
        }
        /// <summary>
        /// To load BusinessCollection based on BusinessFilters
        /// </summary>
        public static Suppliers Fetch(CXFilters _Filters, int nLevel)
        {
            return (Suppliers) CSLA.DataPortal.Fetch(new CriteriaForFilters(typeof(Suppliers), _Filters, nLevel));
        }
        /// <summary>
        /// To load BusinessCollection based on SQLWhereClause
        /// </summary>
        public static Suppliers Fetch(string strWhereClause, int nLevel)
        {
            return (Suppliers) CSLA.DataPortal.Fetch(new CriteriaForWhereClause(typeof(Suppliers), strWhereClause, nLevel));
        }
        /// <summary>
        /// To load BusinessCollection based on the values of the BusinessObject
        /// </summary>
        public static Suppliers Fetch(Supplier obj, int nLevel)
        {
            // A new object is returned alone in a fresh list without calling the data portal, and
            // its Add cannot hit the duplicate check.
            if (obj.IsNew)
            {
                Suppliers list = new Suppliers();
                list.Add(obj);
                return list;
            }
            // An existing object is turned into filters by MakeFilters and loaded through the
            // filter overload with the same level.
            return Fetch(MakeFilters(obj), nLevel);
        }
    }
}
#region Suppliers
namespace NorthWind.BusinessObject
{
    [global::System.Serializable]
    public class Suppliers  :SuppliersBase_    {
        public Suppliers():base()
        {
        }
    }
}
#endregion
