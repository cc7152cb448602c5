/*
 * Builds the lookup lists as DataSets. Each database-backed list pairs a protected virtual
 * property that returns its SQL text with a public method that passes that property's name, as a
 * string, to RunLookup as a text command. The field above each property carries an attribute whose
 * PropertyName repeats the same name. The compiler checks neither string, so renaming a property
 * means editing both strings by hand. The colour list needs no query: it is built in memory on the
 * first call and kept in its field.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Resources;

using VelreLor.BusinessObject;
using System.ComponentModel;

using CustomAttribute = VelreLor.BusinessObject.CustomAttribute;
using LookupLibLanguage = NorthWind.LibResourceManager; //Lib Language Resource

namespace NorthWind.BusinessObject
{
    /// <summary>
    /// Lookup Class providing the application's lookup lists.
    /// </summary>
    [Serializable]    
    public class LookupBaseDerived : LookupBase
    {            
        #region Lookup: 53
        /// <summary>
        /// No member of this class reads or assigns this field beyond its null start; the attribute
        /// ties it by name to GetCategoriesListSQLClause.
        /// </summary>
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="GetCategoriesListSQLClause")]
        protected DataSet mobjDSGetCategoriesList = null;            
        /// <summary>
        /// Virtual so a subclass can swap the query without touching GetCategoriesList; it yields
        /// two columns, id then name, sorted by name.
        /// </summary>
        protected virtual string GetCategoriesListSQLClause 
        {
            get
            {
                // The square brackets are needed because the aliases contain spaces and '#'; the
                // tabs inside the verbatim string are only whitespace in the SQL.
                return @"SELECT CategoryID AS [Category #],   	CategoryName AS [Product Category]   	FROM Categories ORDER BY CategoryName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet GetCategoriesList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    // The first argument is the property's name, not its value, so it must match
		    // GetCategoriesListSQLClause letter for letter; intCallType and prmValues pass through
		    // unchanged.
		    return RunLookup("GetCategoriesListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 58
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="GetProductListSQLClause")]
        protected DataSet mobjDSGetProductList = null;            
        protected virtual string GetProductListSQLClause 
        {
            get
            {
                // Ordering by ProductName gives an alphabetical list keyed by ProductID.
                return @"SELECT ProductID AS [Product #],  ProductName AS [Product NAME]  FROM Products ORDER BY ProductName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet GetProductList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    // Same pattern as GetCategoriesList, naming GetProductListSQLClause.
		    return RunLookup("GetProductListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 57
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="GetEmployeeListSQLClause")]
        protected DataSet mobjDSGetEmployeeList = null;            
        /// <summary>
        /// Builds one name column from LastName and FirstName and orders by that same expression
        /// rather than by a single column.
        /// </summary>
        protected virtual string GetEmployeeListSQLClause 
        {
            get
            {
                // Inside the verbatim string each doubled quote becomes one quote character, so
                // the SQL text holds ", " as a literal between the names.
                return @"SELECT EmployeeID AS [Employee ID],     LastName & "", "" & FirstName AS [Employee NAME]   FROM Employees ORDER BY LastName & "", "" & FirstName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet GetEmployeeList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    return RunLookup("GetEmployeeListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 59
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="GetCustomerListSQLClause")]
        protected DataSet mobjDSGetCustomerList = null;            
        protected virtual string GetCustomerListSQLClause 
        {
            get
            {
                // Keys come from CustomerID, while sorting and display use CompanyName.
                return @"SELECT CustomerID AS [Customer #],  CompanyName AS [Customer NAME]  FROM Customers ORDER BY CompanyName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet GetCustomerList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    // The name passed must match GetCustomerListSQLClause exactly.
		    return RunLookup("GetCustomerListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 56
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="GetSupplierListSQLClause")]
        protected DataSet mobjDSGetSupplierList = null;            
        protected virtual string GetSupplierListSQLClause 
        {
            get
            {
                // Supplier list, keyed by SupplierID and sorted by CompanyName.
                return @"SELECT SupplierID AS [Supplier #],  	CompanyName AS [Supplier NAME]   	FROM Suppliers ORDER BY CompanyName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet GetSupplierList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    return RunLookup("GetSupplierListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 60
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="GetShipperListSQLClause")]
        protected DataSet mobjDSGetShipperList = null;            
        protected virtual string GetShipperListSQLClause 
        {
            get
            {
                // The alias Shipper needs no brackets because it is one plain word.
                return @"SELECT ShipperID AS [Shipper #],  CompanyName AS Shipper  FROM Shippers ORDER BY CompanyName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet GetShipperList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    // Same pattern, naming GetShipperListSQLClause.
		    return RunLookup("GetShipperListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 151
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="GetColorListSQLClause")]
        protected DataSet mobjDSGetColorList = null;            
        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet GetColorList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
            // The null check builds the table once per instance. Later calls return the same
            // DataSet object, so a caller that edits it changes what every later caller gets, and
            // the captions keep the culture in effect at the first call. intCallType and prmValues
            // are ignored here.
            if(mobjDSGetColorList == null)  //Reload data only when needed 
            {
                mobjDSGetColorList = new DataSet();       
                System.Data.DataTable dtbl_GetColorList;
                System.Data.DataRow dtblrow_GetColorList;

                // The rows below write columns 0 and 1, so the table BuildStaticTable returns must
                // have at least two columns.
                dtbl_GetColorList = BuildStaticTable("GetColorList", "System.String");
                dtblrow_GetColorList = null;

                dtblrow_GetColorList = dtbl_GetColorList.NewRow();
                // Column 0 holds the fixed key, and column 1 holds the caption for that key.
                dtblrow_GetColorList[0] = "Red";
                // GetObject looks the key up for the current UI culture and returns null when the
                // resources lack that key.
                dtblrow_GetColorList[1] = LookupLibLanguage.gResourceManager.GetObject("ID_cap_GetColorList_Red_res");
                // Rows.Add appends, so the list keeps insertion order (Red, Green, Blue, Purple)
                // rather than being sorted.
                dtbl_GetColorList.Rows.Add(dtblrow_GetColorList);

                dtblrow_GetColorList = dtbl_GetColorList.NewRow();
                dtblrow_GetColorList[0] = "Green";
                dtblrow_GetColorList[1] = LookupLibLanguage.gResourceManager.GetObject("ID_cap_GetColorList_Green_res");
                dtbl_GetColorList.Rows.Add(dtblrow_GetColorList);

                dtblrow_GetColorList = dtbl_GetColorList.NewRow();
                dtblrow_GetColorList[0] = "Blue";
                dtblrow_GetColorList[1] = LookupLibLanguage.gResourceManager.GetObject("ID_cap_GetColorList_Blue_res");
                dtbl_GetColorList.Rows.Add(dtblrow_GetColorList);

                dtblrow_GetColorList = dtbl_GetColorList.NewRow();
                dtblrow_GetColorList[0] = "Purple";
                dtblrow_GetColorList[1] = LookupLibLanguage.gResourceManager.GetObject("ID_cap_GetColorList_Purple_res");
                dtbl_GetColorList.Rows.Add(dtblrow_GetColorList);

                // Added once, after all rows and inside the null check, so the DataSet never gets
                // a second copy of the table.
                mobjDSGetColorList.Tables.Add(dtbl_GetColorList);                        

            }
            return mobjDSGetColorList;           
        }         


        #endregion           
        #region Lookup: 168
        /// <summary>
        /// The field name differs from the property name; only the attribute's string links the
        /// two.
        /// </summary>
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="Order_GetEmployeeIDEmployeesListSQLClause")]
        protected DataSet mobjDSOrderEmployeeIDEmployeesList = null;            
        protected virtual string Order_GetEmployeeIDEmployeesListSQLClause 
        {
            get
            {
                // Returns three unaliased columns ordered by FirstName, unlike GetEmployeeList,
                // which joins the names into one column.
                return @"Select EmployeeID,FirstName,LastName FROM Employees ORDER BY FirstName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet Order_GetEmployeeIDEmployeesList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    // The name passed must match Order_GetEmployeeIDEmployeesListSQLClause exactly.
		    return RunLookup("Order_GetEmployeeIDEmployeesListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 169
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="Order_GetShipViaShippersListSQLClause")]
        protected DataSet mobjDSOrderShipViaShippersList = null;            
        protected virtual string Order_GetShipViaShippersListSQLClause 
        {
            get
            {
                // Reads the same table as GetShipperListSQLClause, but keeps the raw column names.
                return @"Select ShipperID,CompanyName FROM Shippers ORDER BY CompanyName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet Order_GetShipViaShippersList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    // Same pattern, naming Order_GetShipViaShippersListSQLClause.
		    return RunLookup("Order_GetShipViaShippersListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
        #region Lookup: 175
        [CustomAttribute.CXPropertyVarAttribute(PropertyName="OrderDetail_GetProductIDProductsListSQLClause")]
        protected DataSet mobjDSOrderDetailProductIDProductsList = null;            
        protected virtual string OrderDetail_GetProductIDProductsListSQLClause 
        {
            get
            {
                // Same rows and order as GetProductListSQLClause, but with unaliased column names.
                return @"Select ProductID,ProductName FROM Products ORDER BY ProductName";            
            }
        }        
               

        /// <summary>         
        /// <P>No Variables Defined.  Data is Static for Lookup.</P>
        /// </summary>
        /// <returns>DataSet</returns>
        public virtual DataSet OrderDetail_GetProductIDProductsList(CXLookupCallTypeConstants intCallType, object[] prmValues)       
        {
		    // The name passed must match OrderDetail_GetProductIDProductsListSQLClause exactly.
		    return RunLookup("OrderDetail_GetProductIDProductsListSQLClause",intCallType, CommandType.Text, prmValues);
        }         


        #endregion           
    }
    /// <summary>
    /// Adds no members; every list and query comes from LookupBaseDerived, so overrides belong
    /// there or in a further subclass.
    /// </summary>
    [Serializable]    
        public class Lookup : LookupBaseDerived
        {     
        
        
        
} //End of class
} //End of namespace
