using System;
using System.EnterpriseServices;
using System.Runtime.CompilerServices;
using System.Data;
using CSLA.Server;

namespace CSLA.Server.ServicedDataPortal
{
		
    /// <summary>
    /// The CSLA dataportal for use through enterprise services.
    /// </summary>
    [EventTrackingEnabled(true), Transaction(TransactionOption.Required)]
    public class DataPortal : ServicedComponent
    {
    
        /// <summary>
        /// Create a new instance of an object.
        /// </summary>
        /// <param name="Criteria">Criteria used by the object. Type Criteria(objType) is required.</param>
        /// <param name="context">Client or Server indicating the side of origin of this call.</param>
        /// <returns>Populated instance of the object.</returns>
        [AutoComplete(true)]
        public object Create(object Criteria, DataPortalContext context)
        {
            return new CSLA.Server.DataPortal().Create(Criteria, context);
        }
    
        /// <summary>
        /// Retrieve an existing object from the database.
        /// </summary>
        /// <param name="Criteria">Criteria used by the object. Type Criteria(objType) is required.</param>
        /// <param name="context">Client or Server indicating the side of origin of this call.</param>
        /// <returns>Populated instance of the object.</returns>
        [AutoComplete(true)]
        public object Fetch(object Criteria, DataPortalContext context)
        {
            return new CSLA.Server.DataPortal().Fetch(Criteria, context);
        }
    
        /// <summary>
        /// Save new, updated or deleted object.
        /// </summary>
        /// <param name="obj">Object to save.</param>
        /// <param name="context">Client or Server indicating the side of origin of this call.</param>
        /// <returns>Object as saved.</returns>
        [AutoComplete(true)]
        public object Update(object obj, DataPortalContext context)
        {
            return new CSLA.Server.DataPortal().Update(obj, context);
        }
    
        /// <summary>
        /// Delete instance of an object.
        /// </summary>
        /// <param name="Criteria">Criteria used by the object. Type Criteria(objType) is required.</param>
        /// <param name="context">Client or Server indicating the side of origin of this call.</param>
        [AutoComplete(true)]
        public void Delete(object Criteria, DataPortalContext context)
        {
            new CSLA.Server.DataPortal().Delete(Criteria, context);
        }
        
        // *******************************************************
        // The following are helper/utility routines
        // *******************************************************
        
    
        /// <summary>
        /// Retrieve a dataset based on the data source.
        /// </summary>
        /// <param name="TypetoCreate">Type to create</param>
        /// <param name="Filters">Filters passed to the filter method.</param>
        /// <param name="nLevel">Number of levels to pull in addtion to parent.</param>
        /// <param name="context">Server, or Client</param>
        /// <returns>A dataset</returns>
        [AutoComplete(true)]
        public DataSet FetchDataSet(System.Type TypetoCreate, object Filters, int nLevel, DataPortalContext context)
        {
            return new CSLA.Server.DataPortal().FetchDataSet(TypetoCreate, Filters, nLevel, context);
        }
    
        /// <summary>
        /// Retrieve a Collection or Array List based on the filters.
        /// </summary>
        [AutoComplete(true)]
        public object FetchList(System.Type TypetoCreate, object Fitlers, int nLevel, DataPortalContext context)
        {
            return new CSLA.Server.DataPortal().FetchList(TypetoCreate, Fitlers, nLevel, context);
        }
    
        /// <summary>
        /// Retrieve a list of objects based on a passed where clause.
        /// </summary>
        [AutoComplete(true)]
        public object FetchList2(System.Type TypetoCreate, string strWhereClause, int nLevel, DataPortalContext context)
        {
            return new CSLA.Server.DataPortal().FetchList2(TypetoCreate, strWhereClause, nLevel, context);
        }
    
        /// <summary>
        /// Load the related child collection of a business object.
        /// </summary>
        /// <param name="objBO">The busiess object containing the collection</param>
        /// <param name="PropertyName">Name of the property containing the collection in the object</param>
        /// <param name="nLevel">Number of levels to continue loading related objects</param>
        /// <param name="context">The client</param>
        /// <returns>A built collection</returns>
        [AutoComplete(true)]
        public object LoadRelatedChildren(object objBO, string PropertyName, int nLevel, DataPortalContext context)
        {
            return new CSLA.Server.DataPortal().LoadRelatedChildren(objBO, PropertyName, nLevel, context);
        }
    }
}
