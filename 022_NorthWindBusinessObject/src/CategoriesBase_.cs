/*
 * Keeps a typed list of Category objects on top of BusinessCollectionBaseDerived. Items are added
 * either as objects or by ID; an ID is first loaded through CategoryBase_.Load at level 0, and
 * both routes pass the same duplicate check. Removal and lookup work on the live List, and the
 * ContainsDeleted overloads search deletedList instead. The static Fetch overloads wrap filters or
 * a where clause in criteria, pass them to the CSLA DataPortal and cast the result to Categories.
 */
using System;
using System.ComponentModel;
using VelreLor.BusinessObject;
using VelreLor.BusinessObject.Filters;
using CSLA;
using static CSLA.BrokenRules;

namespace NorthWind.BusinessObject
{
    [Serializable]
    public abstract class CategoriesBase_ : BusinessCollectionBaseDerived
    {
        public override Type BusinessType { get { return typeof(Category); } }

        public virtual Category this[int index] { get { return (Category)List[index]; } }

        public virtual void Add(Category objBO)
        {
            AddtoList(objBO);
        }

        public virtual void Add(int vCategoryID)
        {
            // The category is fetched from the data portal before the duplicate check, so a
            // duplicate ID still costs one load before the exception.
            AddtoList(CategoryBase_.Load(vCategoryID, 0));
        }
        // ---------- Add ----------------------------------------------

        protected virtual void AddtoList(Category objBO)
        {
            // Duplicates are detected with Category.Equals, so the rule is only as strict as that
            // comparison, and callers must check Contains first if they want to avoid the
            // exception.
            if (!Contains(objBO)) {
                List.Add(objBO);
            } else {
                throw new Exception("Category already assigned");
            }
        }

        public virtual void Remove(Category objBO)
        {
            List.Remove(objBO);
        }

        // ---------- Remove ----------------------------------------

        public virtual void Remove(int vCategoryID)
        {
            foreach (Category oCategory in List)
            {
                // Object.Equals boxes both ints and compares their values, so this matches the
                // same way as the == test in Contains(int).
                if (Object.Equals(oCategory.CategoryID, vCategoryID))
                {
                    Remove(oCategory);
                    // Only the first match is removed, and the loop stops right after the list has
                    // changed under its enumerator.
                    break;
                }
            }
        }

        // ---------- Contains --------------------------
        public bool Contains(Category objBO)
        {
            foreach (Category oCategory in List)
            {
                if (oCategory.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        // ---------- ContainsDeleted --------------------

        public bool ContainsDeleted(Category objBO)
        {
            foreach (Category oCategory in deletedList)
            {
                if (oCategory.Equals(objBO))
                {
                    return true;
                }
            }
            return false;
        }

        // ---------- Contains--------------------------

        public bool Contains(int vCategoryID)
        {
            foreach (Category oCategory in List)
            {
                if (oCategory.CategoryID == vCategoryID)
                {
                    return true;
                }
            }
            return false;
        }

        // ---------- ContainsDeleted --------------------

        public bool ContainsDeleted(int vCategoryID)
        {
            foreach (Category oCategory in deletedList)
            {
                if (oCategory.CategoryID == vCategoryID)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The constructor is protected, so new collections come from newCategories or the Fetch
        /// paths, and every list operation is enabled for binding.
        /// </summary>
        protected CategoriesBase_()
        { /* require use of factory methods */
            AllowRemove = true;
            AllowNew = true;
            AllowEdit = true;
            AllowFind = true;
            AllowSort = true;
        }

        // ---------- newCollection ----------------------------

        internal static Categories newCategories()
        {
            return new Categories();
        }

        // ---------- Fetch ------------------------------------

        public static Categories Fetch(CXFilters _Filters, int nLevel)
        {
            return (Categories)CSLA.DataPortal.Fetch(new CriteriaForFilters(typeof(Categories), _Filters, nLevel));
        }

        // ---------- Fetch ------------------------------------

        public static Categories Fetch(string strWhereClause, int nLevel)
        {
            return (Categories)CSLA.DataPortal.Fetch(new CriteriaForWhereClause(typeof(Categories), strWhereClause, nLevel));
        }

        // ---------- Fetch ------------------------------------

        public static Categories Fetch(Category obj, int nLevel)
        {
            // A new object has no database row to query, so it is returned in a one-item
            // collection without a fetch. For example, a category from newCategory gives a
            // collection of one, while a loaded one gives whatever MakeFilters(obj) matches.
            if (obj.IsNew)
            {
                Categories colCategories = new Categories();
                colCategories.Add(obj);
                return colCategories;
            }
            else
            {
                return Fetch(MakeFilters(obj), nLevel);
            }
        }
    }
}
