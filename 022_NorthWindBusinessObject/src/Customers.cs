/*
 * Holds a list of Customer objects, with a typed indexer, adding and removing by object or by
 * CustomerID, and membership checks over both the live list and deletedList. Adding rejects an
 * object already in the list by throwing an Exception. Static Fetch overloads wrap filters or a
 * where clause in criteria for DataPortal. The overload taking a Customer returns a one-item list
 * without a query when that customer is new.
 */
using System;
using System.ComponentModel;



using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;
using CSLA;


namespace NorthWind.BusinessObject
{
    /// <summary>
    /// Title: CustomersBase_
    /// Description: Abstract Class - List of customers
    /// </summary>
    [Serializable()]
    public abstract class CustomersBase_ : BusinessCollectionBaseDerived
    {
        #region Properties Declaration

        /// <summary>
        /// Names Customer as the item type, pairing with Customer's BusinessCollectionType, which
        /// names this collection.
        /// </summary>
        public override System.Type BusinessType
        {
            get { return typeof(Customer); }
        }

        public virtual Customer this[int index]
        {
            // Casts the stored item; every shown path adds only Customer objects.
            get { return (Customer)(List[index]); }
        }

        #endregion Properties Declaration

        #region Method Declaration

        #region Item Methods

        public virtual void Add(Customer objBO)
        {
            AddtoList(objBO);
        }

        public virtual void Add(string vCustomerID)
        {
            // Loads the customer through the data portal at level 0 before adding it, so the same
            // duplicate check applies to it.
            AddtoList(CustomerBase_.Load(vCustomerID, 0));
        }

        protected virtual void AddtoList(Customer objBO)
        {
            // Contains compares by Equals, so a second add of a matching object throws "Customer
            // already assigned" instead of adding a duplicate.
            if (Contains(objBO) == false)
            {
                List.Add(objBO);
            }
            else
            {
                throw new Exception("Customer already assigned");
            }
        }

        public virtual void Remove(Customer objBO)
        {
            List.Remove(objBO);
        }

        public virtual void Remove(string vCustomerID)
        {
            foreach (Customer objCustomers in List)
            {
                if (object.Equals(objCustomers.CustomerID, vCustomerID))
                {
                    Remove(objCustomers);
                    // The break is required: removing from List while the foreach continues would
                    // invalidate the enumerator. Only the first customer with a matching ID is
                    // removed.
                    break;
                }
            }
        }

        public bool Contains(Customer objBO)
        {
            foreach (Customer objCustomers in List)
            {
                if (objCustomers.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        public bool ContainsDeleted(Customer objBO)
        {
            // Searches items already removed from the collection, held in deletedList, rather than
            // the live list.
            foreach (Customer objCustomers in deletedList)
            {
                if (objCustomers.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }


        public bool Contains(string vCustomerID)
        {
            foreach (Customer objCustomers in List)
            {
                if (object.Equals(objCustomers.CustomerID, vCustomerID))
                {
                    return true;
                }
            }
            return false;
        }

        public bool ContainsDeleted(string vCustomerID)
        {
            foreach (Customer objCustomers in deletedList)
            {
                if (object.Equals(objCustomers.CustomerID, vCustomerID))
                {
                    return true;
                }
            }
            return false;
        }






        #endregion Item Methods

        #region New

        protected CustomersBase_()
        {
            AllowRemove = true;
            AllowNew = true;
            AllowEdit = true;
            AllowFind = true;
            AllowSort = true;
        }

        #endregion New

        #region Factory Methods

        internal static Customers newCustomers()
        {
            return new Customers();
        }

        public static Customers Fetch(CXFilters _Filters, int nLevel)
        {
            return (Customers)DataPortal.Fetch(new CriteriaForFilters(typeof(Customers), _Filters, nLevel));
        }

        public static Customers Fetch(string strWhereClause, int nLevel)
        {
            return (Customers)DataPortal.Fetch(new CriteriaForWhereClause(typeof(Customers), strWhereClause, nLevel));
        }

        public static Customers Fetch(Customer obj, int nLevel)
        {
            // A new object has no stored row to query, so the method returns a fresh list
            // containing only obj instead of calling the data portal.
            if (obj.IsNew == true) // New Object, can't fetch
            {
                Customers mCol = new Customers();
                mCol.Add(obj);
                return mCol;
            }
            else
                return Fetch(MakeFilters(obj), nLevel);
        }

        #endregion Factory Methods

        #endregion Method Declaration
    }

    /// <summary>
    /// Title: Customers
    /// Description: List of customers
    /// </summary>
    [Serializable()]
    public class Customers : CustomersBase_
    {
        public Customers()
        {
        }
    }
}
